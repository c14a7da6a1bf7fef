// STAND-IN for the maker's update web service (update.asmx), which can't be had here.
// Listens on 127.0.0.1 only. It reads its folder at every request:
//   <cartella>/<applicazione>/<versione>/<NomeFile>.zip   (applicazione = Updater.IdApplicazione name)
// and answers (the protocol UpdateManager's ServerData speaks):
//   GET /update.asmx                                   200, one line "app versione nomefile" per application
//   GET /update.asmx/Versione?idapp=<app>&...          200 "versione\r\nnomefile" of the highest version, 404 if none
//   GET /update.asmx/Scarica?idapp=<app>&versione=<v>  200 the zip of that version, 404 if none
// Usage: UpdateServer.exe [porta (8790)] [cartella (aggiornamenti beside the exe)]
using System;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;

namespace UpdateServer
{
    static class Program
    {
        static string cartella;

        static void Main(string[] args)
        {
            int porta = args.Length > 0 ? int.Parse(args[0]) : 8790;
            cartella = Path.GetFullPath(args.Length > 1 ? args[1] : Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "aggiornamenti"));
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + porta + "/");
            listener.Start();
            Console.WriteLine("UpdateServer (stand-in) su http://127.0.0.1:" + porta + "/update.asmx, cartella " + cartella);
            while (true)
            {
                var ctx = listener.GetContext();
                try
                {
                    Rispondi(ctx);
                }
                catch (Exception ex)
                {
                    Console.WriteLine(ex.Message);
                }
                finally
                {
                    ctx.Response.Close();
                }
            }
        }

        static void Rispondi(HttpListenerContext ctx)
        {
            var percorso = ctx.Request.Url.AbsolutePath.TrimEnd('/');
            var app = ctx.Request.QueryString["idapp"] ?? "";
            Console.WriteLine(DateTime.Now.ToString("HH:mm:ss") + " " + ctx.Request.Url.PathAndQuery);
            byte[] corpo = null;
            if (percorso.Equals("/update.asmx", StringComparison.OrdinalIgnoreCase))
            {
                var righe = Directory.Exists(cartella)
                    ? Directory.GetDirectories(cartella).Select(d => Path.GetFileName(d) + " " + string.Join(" ", Ultima(Path.GetFileName(d)) ?? new string[0]))
                    : Enumerable.Empty<string>();
                corpo = Encoding.UTF8.GetBytes(string.Join("\r\n", righe));
            }
            else if (percorso.Equals("/update.asmx/Versione", StringComparison.OrdinalIgnoreCase))
            {
                var ultima = Ultima(app);
                if (ultima != null)
                {
                    corpo = Encoding.UTF8.GetBytes(ultima[0] + "\r\n" + ultima[1]);
                }
            }
            else if (percorso.Equals("/update.asmx/Scarica", StringComparison.OrdinalIgnoreCase))
            {
                var zip = Zip(app, ctx.Request.QueryString["versione"] ?? "");
                if (zip != null)
                {
                    corpo = File.ReadAllBytes(zip);
                    ctx.Response.ContentType = "application/zip";
                }
            }
            if (corpo == null)
            {
                ctx.Response.StatusCode = 404;
                return;
            }
            ctx.Response.ContentLength64 = corpo.Length;
            ctx.Response.OutputStream.Write(corpo, 0, corpo.Length);
        }

        /// <summary>versione piu' alta (con un zip) dell'applicazione e nome del file, o null</summary>
        static string[] Ultima(string app)
        {
            var dir = Path.Combine(cartella, Path.GetFileName(app));
            if (app == "" || !Directory.Exists(dir))
            {
                return null;
            }
            return Directory.GetDirectories(dir)
                .Select(d => Path.GetFileName(d))
                .Where(v => Version.TryParse(v, out _) && Zip(app, v) != null)
                .OrderByDescending(v => Version.Parse(v))
                .Select(v => new[] { v, Path.GetFileNameWithoutExtension(Zip(app, v)) })
                .FirstOrDefault();
        }

        static string Zip(string app, string versione)
        {
            var dir = Path.Combine(cartella, Path.GetFileName(app), Path.GetFileName(versione));
            return app == "" || versione == "" || !Directory.Exists(dir) ? null : Directory.GetFiles(dir, "*.zip").FirstOrDefault();
        }
    }
}
