using System;
using System.Configuration;
using System.IO;
using System.Net;

namespace UpdateManager
{
    /// <summary>
    /// dati dell'aggiornamento sul server: ultima versione di un'applicazione, nome del suo
    /// setup e, dopo il download, il file compresso che lo contiene.
    /// Il server e' l'indirizzo "UpdateServerUrl" del file di configurazione:
    ///   GET {url}/Versione?idapp=..&amp;cliente=..&amp;versione=..  -> "versione\r\nnomefile" (404: nessuna)
    ///   GET {url}/Scarica?idapp=..&amp;cliente=..&amp;versione=..   -> il file zip con nomefile.exe
    /// </summary>
    public class ServerData
    {
        private readonly string versioneInstallata;
        private Updater.IdApplicazione idApp;

        public ServerData(string versioneInstallata)
        {
            this.versioneInstallata = versioneInstallata;
        }

        public int IdClienteServer { get; set; }
        public string VersioneServer { get; private set; }
        /// <summary>nome (senza estensione) del setup nel file compresso</summary>
        public string NomeFile { get; private set; }

        /// <summary>contenuto del file compresso scaricato da DownloaderFile</summary>
        internal byte[] Dati { get; set; }

        internal static string Indirizzo
        {
            get { return ConfigurationManager.AppSettings["UpdateServerUrl"] ?? "http://updateservices.example/update.asmx"; }
        }

        internal Uri IndirizzoFile
        {
            get { return new Uri(Indirizzo + "/Scarica" + Parametri() + "&versione=" + Uri.EscapeDataString(VersioneServer)); }
        }

        private string Parametri()
        {
            return "?idapp=" + idApp + "&cliente=" + IdClienteServer;
        }

        /// <summary>chiede al server l'ultima versione; false se non ne ha (errori di rete: eccezione)</summary>
        public bool ControllaVersione(Updater.IdApplicazione idApp)
        {
            this.idApp = idApp;
            VersioneServer = null;
            NomeFile = null;
            var richiesta = WebRequest.Create(new Uri(Indirizzo + "/Versione" + Parametri() + "&versione=" + Uri.EscapeDataString(versioneInstallata ?? "")));
            try
            {
                using (var risposta = richiesta.GetResponse())
                using (var lettore = new StreamReader(risposta.GetResponseStream()))
                {
                    VersioneServer = lettore.ReadLine();
                    NomeFile = lettore.ReadLine();
                    return true;
                }
            }
            catch (WebException ex) when ((ex.Response as HttpWebResponse)?.StatusCode == HttpStatusCode.NotFound)
            {
                return false;
            }
        }

        /// <summary>scrive il file compresso scaricato nella cartella e ne da' il percorso</summary>
        public string StreamToZip(string cartella)
        {
            var file = Path.Combine(cartella, NomeFile + ".zip");
            File.WriteAllBytes(file, Dati);
            return file;
        }
    }
}
