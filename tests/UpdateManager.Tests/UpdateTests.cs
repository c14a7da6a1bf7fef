/*
 * Runs the update client end to end against a local update server process, and adds two plain
 * checks: version comparison, and the message passed between updater processes. The static
 * constructor must run first. It points the client's config at port 8791 and moves the user
 * profile under a temp folder, so the server started by the full update test and the client driven
 * by Aggiorna meet there. Aggiorna is the shared driver: it starts a check and collects progress
 * texts until one begins with the awaited prefix.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Threading;
using Ionic.Zip;
using Updater;
using Xunit;

namespace UpdateManager.Tests
{
    public class UpdateTests
    {
        static readonly string bin = AppDomain.CurrentDomain.BaseDirectory;
        static readonly string tmp = Path.Combine(Path.GetTempPath(), "UpdateManager.Tests");

        static UpdateTests()
        {
            // UpdateManager (accanto ai test) parla con lo stand-in sulla porta 8791; %USERPROFILE%\um in tmp
            var config = Path.Combine(bin, "UpdateManager.exe.config");
            // The replacement is idempotent: once 8790 is gone from the file, later runs leave the
            // file unchanged.
            File.WriteAllText(config, File.ReadAllText(config).Replace("127.0.0.1:8790", "127.0.0.1:8791"));
            Environment.SetEnvironmentVariable("USERPROFILE", tmp);
        }

        /// <summary>
        /// The rows fix the rules: parts compare as numbers (10 beats 9), missing trailing parts
        /// count as zero, and a null installed version ranks below any server version.
        /// </summary>
        [Theory]
        [InlineData("1.0.0.0", "1.0.0.0", 0)]
        [InlineData("1.0.0.0", "1.0.0.1", -1)]
        [InlineData("1.10", "1.9", 1)]
        [InlineData("1.2", "1.2.0.0", 0)]
        [InlineData(null, "1.0.0.0", -1)]
        public void Compare_ConfrontaLeVersioniComeNumeri(string installata, string server, int atteso)
        {
            Assert.Equal(atteso, Tool.VersionTools.Compare(installata, server));
        }

        [Fact]
        public void InterUpdaterDati_PassaIntattoSullaPipe()
        {
            // The object is serialized and parsed back. Comando is never set, so Normale is the
            // value it holds without assignment, and both extra strings must survive in order.
            var dati = InterUpdaterDati.ByteToArray(new InterUpdaterDati(Risposte.Fallito, UpdateFasi.ScaricaAggiornamenti, "DownloadFallito", "DownloadFallitoRiprovare") { ClienteWebID = 2, ProcessoID = 77, Progresso = 40 }.ArrayToByte());
            Assert.Equal(new object[] { UpdateComandi.Normale, Risposte.Fallito, UpdateFasi.ScaricaAggiornamenti, 2, 77, 40, "DownloadFallito", "DownloadFallitoRiprovare" },
                new object[] { dati.Comando, dati.Risposta, dati.UpdateFasi, dati.ClienteWebID, dati.ProcessoID, dati.Progresso, dati.ExtraData[0], dati.ExtraData[1] });
        }

        [Fact]
        public void Aggiornamento_ControllaScaricaDecomprimeEAvviaIlSetup()
        {
            var cartella = Path.Combine(tmp, "server", "DorveNia", "9.9.0.0");
            Directory.CreateDirectory(cartella);
            using (var zip = new ZipFile())
            {
                zip.AddEntry("DorveNiaSetup.exe", File.ReadAllBytes(Path.Combine(bin, "Setup.exe")));
                zip.Save(Path.Combine(cartella, "DorveNiaSetup.zip"));
            }
            // Removing um first means any setup.log found later can only come from this run.
            if (Directory.Exists(Path.Combine(tmp, "um"))) Directory.Delete(Path.Combine(tmp, "um"), true);
            var setupLog = Path.Combine(tmp, "um", "setup.log");
            using (var server = Process.Start(new ProcessStartInfo(Path.Combine(bin, "UpdateServer.exe"), "8791 \"" + Path.Combine(tmp, "server") + "\"") { UseShellExecute = false }))
            {
                try
                {
                    // Waits up to 30 s (300 × 100 ms) for the server to answer before the client
                    // starts.
                    for (int i = 0; i < 300 && !Risponde(); i++) Thread.Sleep(100);
                    var testi = Aggiorna("Installazione avviata");
                    // Percentage texts are dropped and repeats merged, so only the order of the
                    // phases is compared.
                    Assert.Equal(new[] { "Controllo aggiornamenti...", "Download aggiornamento", "Decompressione aggiornamento...", "Avvio installazione...", "Installazione avviata" }, testi.Where(t => !t.EndsWith("%")).Distinct());
                    Assert.Contains("Download aggiornamento 100%", testi);
                    // setup.log appearing under um within 10 s is taken as proof that the setup
                    // was launched.
                    for (int i = 0; i < 100 && !File.Exists(setupLog); i++) Thread.Sleep(100);
                    Assert.True(File.Exists(setupLog));
                }
                finally
                {
                    // Killing the server in finally frees port 8791, and the no-server test relies
                    // on nothing listening there.
                    server.Kill();
                }
            }
        }

        [Fact]
        public void Aggiornamento_SenzaServer_ConnessioneAssente()
        {
            Assert.Equal("Connessione assente - controllo aggiornamenti non effettuato", Aggiorna("Connessione assente").Last());
        }

        static bool Risponde()
        {
            // Any WebException, such as a refused connection, counts as not answering.
            try { using (System.Net.WebRequest.Create("http://127.0.0.1:8791/update.asmx").GetResponse()) return true; }
            catch (System.Net.WebException) { return false; }
        }

        /// <summary>un controllo di InterUpdater come lo fa DorveNia: i testi di stato fino a quello atteso</summary>
        static List<string> Aggiorna(string fine)
        {
            var testi = new List<string>();
            var updater = new InterUpdater(null, IdApplicazione.DorveNia, "Updater.dll", "DorveNia", "UpdateManagerTests", "it-it") { IdGestoreWeb = 2 };
            updater.ProgressChanged += (s, t) => { lock (testi) testi.Add(t); };
            updater.ForzaRicontrolloUpdate();
            // Polls a snapshot every 100 ms for up to 60 s. The extra 500 ms afterwards lets
            // trailing texts arrive, and the copy is taken under the same lock the handler uses.
            for (int i = 0; i < 600 && !testi.ToArray().Any(t => t.StartsWith(fine)); i++) Thread.Sleep(100);
            Thread.Sleep(500);
            lock (testi) return testi.ToList();
        }
    }
}
