/*
 * Runs one update session for the program that creates it. It starts UpdateManager.exe with the
 * application's arguments, connects to its named pipe and exchanges length-prefixed
 * InterUpdaterDati messages, one phase request at a time. A Successo reply with no text keys moves
 * the session on through check, download, unpacking and install. Attendere replies carry progress,
 * and Fallito, or Successo with keys, ends the session. Status text is translated by Testi for the
 * given culture and raised through ProgressChanged, while warnings and exceptions go to the two
 * log events. The inCorso flag keeps to one session at a time.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.IO.Pipes;
using System.Threading;
using System.Windows.Forms;

namespace Updater
{
    /// <summary>
    /// aggiornamento del programma che lo crea: avvia UpdateManager.exe (nella cartella del
    /// programma), gli chiede sulla pipe una fase dopo l'altra (controllo, download,
    /// decompressione, installazione) e riporta lo stato come testo nella lingua data.
    /// </summary>
    public class InterUpdater
    {
        public delegate void ProgressChangedHandler(object sender, string progress);
        public delegate void LogChangedWarnHandler(string mex, object sender);
        public delegate void LogChangedErrorHandler(Exception mex, object sender);

        /// <summary>testo dello stato dell'aggiornamento (sollevato da un thread secondario)</summary>
        public event ProgressChangedHandler ProgressChanged;
        public event LogChangedWarnHandler LogChangedWarn;
        public event LogChangedErrorHandler LogChangedError;

        /// <summary>id del gestore (cliente) sul server degli aggiornamenti</summary>
        public int IdGestoreWeb { get; set; }

        private readonly IdApplicazione idApp;
        private readonly string exe;
        private readonly string nome;
        private readonly string dirProg;
        private readonly string culture;
        private readonly string updateManagerExe;
        /// <summary>
        /// 0 when idle, 1 while a session thread runs; changed only with Interlocked, so two quick
        /// calls cannot both start a session.
        /// </summary>
        private int inCorso;

        public InterUpdater(Form owner, IdApplicazione idApp, string exe, string nome, string dirProg, string culture)
        {
            this.idApp = idApp;
            this.exe = exe;
            this.nome = nome;
            this.dirProg = dirProg;
            this.culture = culture;
            // UpdateManager.exe sta accanto al programma che si aggiorna
            updateManagerExe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateManager.exe");
        }

        /// <summary>
        /// avvia un controllo (e, se c'e' una versione nuova, download, decompressione e avvio
        /// del setup) in un thread secondario; non fa nulla se uno e' gia' in corso
        /// </summary>
        public void ForzaRicontrolloUpdate()
        {
            // Atomically turns inCorso from 0 to 1; if it was already 1, another session owns it
            // and this call returns.
            if (Interlocked.CompareExchange(ref inCorso, 1, 0) != 0)
            {
                return;
            }
            new Thread(Sessione) { IsBackground = true, Name = "InterUpdater" }.Start();
        }

        private void Sessione()
        {
            try
            {
                Stato("ControlloAggiornamenti");
                if (!File.Exists(updateManagerExe))
                {
                    Avviso("UpdateManager non trovato: " + updateManagerExe);
                    Stato("UpdateManagerNonTrovato");
                    return;
                }
                // nome and dirProg are quoted so that values with spaces stay one argument each;
                // idApp travels as its number, e.g. UpdateManager as idapp=4.
                var avvio = new ProcessStartInfo(updateManagerExe,
                    "idapp=" + (int)idApp + " exe=" + exe + " \"nome=" + nome + "\" \"dirProg=" + dirProg + "\"")
                {
                    UseShellExecute = false
                };
                // Only the Process object is released; UpdateManager keeps running and is reached
                // through the pipe.
                Process.Start(avvio).Dispose();

                // The pipe name comes from the full path of UpdateManager.exe, so each installed
                // copy has its own pipe.
                using (var pipe = new NamedPipeClientStream(".", InterUpdaterDati.PipenameFromFilename(updateManagerExe), PipeDirection.InOut))
                {
                    // Waits up to 30 seconds for the newly started process to open its pipe; a
                    // timeout ends in AggiornamentoNonRiuscito below.
                    pipe.Connect(30000);
                    // The client id goes first, as an IdClienteWeb command, and then the request
                    // to force a new check.
                    Invia(pipe, new InterUpdaterDati(UpdateComandi.IdClienteWeb) { ClienteWebID = IdGestoreWeb, UpdateFasi = UpdateFasi.ForzaRicontrollaAggiornamenti });
                    Invia(pipe, new InterUpdaterDati(Risposte.Attendere, UpdateFasi.ForzaRicontrollaAggiornamenti));
                    while (true)
                    {
                        var dati = Ricevi(pipe);
                        if (dati == null)
                        {
                            Avviso("UpdateManager disconnesso");
                            Stato("Disconnesso");
                            return;
                        }
                        // Phase replies travel as Normale; any other command is skipped.
                        if (dati.Comando != UpdateComandi.Normale)
                        {
                            continue;
                        }
                        if (dati.Risposta == Risposte.Attendere)
                        {
                            // Example: Attendere for ScaricaAggiornamenti with Progresso 42 and
                            // culture en-us shows "Downloading update 42%"; a phase with no text
                            // in Testi shows its own name.
                            Stato(dati.UpdateFasi.ToString(), " " + dati.Progresso + "%");
                            continue;
                        }
                        if (dati.Risposta == Risposte.Fallito)
                        {
                            Avviso(dati.UpdateFasi + ": " + dati.ExtraData[0] + " " + dati.ExtraData[1]);
                            // Both keys are translated; a key with no text, such as an exception
                            // message, is shown as it is.
                            ProgressChanged?.Invoke(this, Testi.Dai(culture, dati.ExtraData[0]) + " - " + Testi.Dai(culture, dati.ExtraData[1]));
                            return;
                        }
                        // Successo: con le chiavi allegate la sessione e' finita (nessun aggiornamento)
                        if (!string.IsNullOrEmpty(dati.ExtraData[0]))
                        {
                            ProgressChanged?.Invoke(this, Testi.Dai(culture, dati.ExtraData[0]) + ": " + Testi.Dai(culture, dati.ExtraData[1]));
                            return;
                        }
                        // Reached only on Successo with an empty first key: the phase is done and
                        // the next one is requested.
                        UpdateFasi prossima;
                        switch (dati.UpdateFasi)
                        {
                            case UpdateFasi.ControllaAggiornamenti:
                            case UpdateFasi.ForzaRicontrollaAggiornamenti:
                                prossima = UpdateFasi.ScaricaAggiornamenti;
                                break;
                            case UpdateFasi.ScaricaAggiornamenti:
                                prossima = UpdateFasi.IniziaDecompressione;
                                break;
                            case UpdateFasi.IniziaDecompressione:
                                prossima = UpdateFasi.Installa;
                                break;
                            case UpdateFasi.Installa:
                                Stato("InstallazioneAvviata");
                                return;
                            // Replies for other phases, such as RichiediInfo, leave the session
                            // where it is.
                            default:
                                continue;
                        }
                        Stato(prossima.ToString());
                        Invia(pipe, new InterUpdaterDati(Risposte.Attendere, prossima));
                    }
                }
            }
            catch (Exception ex)
            {
                // Any exception, including a connect timeout or a broken pipe, is logged and
                // reported as a failed update.
                LogChangedError?.Invoke(ex, this);
                Stato("AggiornamentoNonRiuscito");
            }
            finally
            {
                // Runs on every exit path, so a later ForzaRicontrolloUpdate can start a new
                // session.
                Interlocked.Exchange(ref inCorso, 0);
            }
        }

        private void Stato(string chiave, string extra = "")
        {
            ProgressChanged?.Invoke(this, Testi.Dai(culture, chiave) + extra);
        }

        private void Avviso(string mex)
        {
            LogChangedWarn?.Invoke(mex, this);
        }

        // la pipe e' in modalita' byte: ogni messaggio e' preceduto dalla sua lunghezza
        private static void Invia(Stream pipe, InterUpdaterDati dati)
        {
            var corpo = dati.ArrayToByte();
            var buffer = new byte[4 + corpo.Length];
            BitConverter.GetBytes(corpo.Length).CopyTo(buffer, 0);
            corpo.CopyTo(buffer, 4);
            pipe.Write(buffer, 0, buffer.Length);
            pipe.Flush();
        }

        private static InterUpdaterDati Ricevi(Stream pipe)
        {
            // null when the pipe closes before a whole frame arrives, which Sessione treats as a
            // disconnection.
            var lunghezza = Leggi(pipe, 4);
            if (lunghezza == null)
            {
                return null;
            }
            var corpo = Leggi(pipe, BitConverter.ToInt32(lunghezza, 0));
            return corpo == null ? null : InterUpdaterDati.ByteToArray(corpo);
        }

        private static byte[] Leggi(Stream pipe, int quanti)
        {
            var buffer = new byte[quanti];
            int letti = 0;
            while (letti < quanti)
            {
                // Read may return fewer bytes than asked, so it loops; a 0 means UpdateManager
                // closed its end.
                int n = pipe.Read(buffer, letti, quanti - letti);
                if (n == 0)
                {
                    return null;
                }
                letti += n;
            }
            return buffer;
        }
    }
}
