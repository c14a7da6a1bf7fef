/*
 * Downloads the update archive in the background with WebClient from serverData.IndirizzoFile,
 * stores the bytes in serverData.Dati and reports through ProgressChanged. It needs VersioneServer
 * already set by ServerData.ControllaVersione, because IndirizzoFile builds the address from it.
 * The progress and completion handlers share ultimaPercentuale and finito under a lock on the
 * instance, so their events never overlap. A run ends with a Successo or Fallito event, or with no
 * event at all when it is cancelled.
 */
using System;
using System.Net;

namespace UpdateManager
{
    /// <summary>
    /// scarica in background il file compresso dell'ultima versione indicata da ServerData
    /// e lo consegna a ServerData; segnala avanzamento, successo o fallimento con ProgressChanged
    /// </summary>
    public class DownloaderFile
    {
        private readonly ServerData serverData;
        private WebClient client;
        /// <summary>
        /// -1 is never a real percentage, so the first report, even 0%, is passed on; after that a
        /// repeated percentage is dropped.
        /// </summary>
        private int ultimaPercentuale = -1;
        private bool finito;

        public DownloaderFile(ServerData serverData, string cartella)
        {
            this.serverData = serverData;
        }

        public byte[] SignedSHA1Hash { get; set; }

        public event ProgressChangedHandler ProgressChanged;

        public void Download()
        {
            client = new WebClient();
            // gli eventi del WebClient arrivano su thread diversi: dopo la fine nessun avanzamento
            client.DownloadProgressChanged += (s, e) =>
            {
                lock (this)
                {
                    if (!finito && e.ProgressPercentage != ultimaPercentuale)
                    {
                        ultimaPercentuale = e.ProgressPercentage;
                        ProgressChanged?.Invoke(e.ProgressPercentage, serverData.NomeFile, ProgressStatus.InCorso, null);
                    }
                }
            };
            client.DownloadDataCompleted += (s, e) => { lock (this) Finito(e); };
            client.DownloadDataAsync(serverData.IndirizzoFile);
        }

        private void Finito(DownloadDataCompletedEventArgs e)
        {
            finito = true;
            // A cancelled download raises no ProgressChanged, neither success nor failure.
            if (e.Cancelled)
            {
                return;
            }
            if (e.Error != null)
            {
                // On failure the percentage is -1 and the exception message takes the place of the
                // file name.
                ProgressChanged?.Invoke(-1, e.Error.Message, ProgressStatus.Fallito, e.Error);
                return;
            }
            // Dati is filled before Successo is raised, so a handler can call
            // ServerData.StreamToZip straight away on the ServerData it gets as payload.
            serverData.Dati = e.Result;
            ProgressChanged?.Invoke(100, serverData.NomeFile, ProgressStatus.Successo, serverData);
        }

        public void Cancel()
        {
            if (client != null)
            {
                client.CancelAsync();
            }
        }
    }
}
