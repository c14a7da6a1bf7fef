/*
 * Runs the update steps for one managed program, either in the background for a calling program or
 * as a visible manual wizard. The constructor reads startup arguments, finds the installed exe
 * version, prepares a hidden temp folder and a registry install path, then starts a pipe server.
 * Each pipe message is decoded and dispatched to CheckForUpdate, DownloadUpdate, EstraiUpdate or
 * InstallaUpdate. Every result goes back to the caller as a progress, success or failure message.
 * The fields faseDiUpdate (phase last requested) and statoAttuale (local progress) are shared by
 * all steps, and each step refuses to start when statoAttuale shows it or a later step already
 * under way. In background mode each step waits for the next pipe command; in manual mode each
 * success chains straight into the next step and the Next button resumes from statoAttuale.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Net;
using System.Runtime.InteropServices;
using System.Threading;
using System.Windows.Forms;
using Ionic.Zip;
using log4net;
using Microsoft.Win32;

namespace UpdateManager
{
    public partial class frmMain : System.Windows.Forms.Form
    {
        #region Logging

        /// <summary>
        /// One static logger for the form; every call goes through logga, which also swallows
        /// logging failures.
        /// </summary>
        protected static readonly ILog logger = LogManager.GetLogger("frmMain");

        #endregion

        #region properties e campi di classe

        /// <summary>
        /// Downloader for the current package, rebuilt by each BeginDownload; OnClosing and
        /// AnnullaStep cancel it while a download runs, and ShowProgress receives its events.
        /// </summary>
        private DownloaderFile downloader;
        private List<System.IO.FileInfo> files;
        private IntPtr mainHandle;
        private string baseDirectory;   //program files dell'updateManager
        private string tempDirectory;   //cartella temporanea
        /// <summary>
        /// Created in the constructor from the installed version; InterrogaServer and BeginDownload
        /// query it per package, and the IdClienteWeb command stores the client id on it.
        /// </summary>
        private ServerData serverData;  //info di applicazioni che il manager gestisce
        private PipeServer pipeServer;
        /// <summary>
        /// Phase set by the latest pipe message or by the manual chain; ShowProgress sends no
        /// progress messages while it is Installa, and AnnullaStep cancels the download only while
        /// it is ScaricaAggiornamenti.
        /// </summary>
        private Updater.UpdateFasi faseDiUpdate;
        /// <summary>
        /// Local progress of the work; success moves it forward, while failures, AnnullaStep and
        /// CancellaUpdate reset it to Niente so a new check can start.
        /// </summary>
        private StatoAttuale statoAttuale;
        /// <summary>
        /// Set only when the server answers for the chosen package; if it stays null or blank,
        /// CheckForUpdate replies that there is no update.
        /// </summary>
        private string programmaSuServerVersion;
        /// <summary>
        /// Version of the managed exe, read from the updater's own folder or, as a fallback, from
        /// the registry install path; it stays null when neither file exists.
        /// </summary>
        private string programmaInstalledVersion;
        //buffers
        private readonly Stack<string> bufferScritturaLI = new Stack<string>(1);
        /// <summary>
        /// Holds scrivi lines that could not be marshalled to the UI thread; the next successful
        /// scriviTh flushes them in arrival order before its own line.
        /// </summary>
        private readonly Queue<string> bufferScritturaFI = new Queue<string>(1);

        #region informazioni aggiornamento

        /// <summary>
        /// Read from the running executable's file version on every access, not cached.
        /// </summary>
        private string UpdateManagerVersion { get { return System.Diagnostics.FileVersionInfo.GetVersionInfo(Application.ExecutablePath).FileVersion; } }
        /// <summary>
        /// Built by InterrogaServer as the server file name plus ".exe", for example "Setup"
        /// becomes "Setup.exe"; CheckForUpdate looks for it in tempDirectory and InstallaUpdate
        /// starts it from there.
        /// </summary>
        private string NomeFileExeForUpdate { get; set; }
        #endregion

        #region flags di stato
        /// <summary>
        /// When true, DownloadUpdate fetches the UpdateManager package instead of the one in
        /// IdApplicazione.
        /// </summary>
        private bool SelfUpdate;
        /// <summary>
        /// Set by frmMain_Load when the server cannot be reached; CheckForUpdate then returns at
        /// once without sending any reply.
        /// </summary>
        private bool offLine;
        /// <summary>
        /// Package asked of the server: a default value, the idapp= argument, or one of the four
        /// type buttons.
        /// </summary>
        private Updater.IdApplicazione IdApplicazione;
        #endregion

        #endregion
        #region costrutture

        /// <summary>
        /// Steps run in a fixed order: arguments, visibility mode, installed version, temp folder,
        /// registry path, registry fallback, pipe server. Each step catches its own errors so later
        /// steps still run; only an error outside those blocks reaches the outer catch and stops
        /// the rest, pipe start included.
        /// </summary>
        public frmMain(String[] args)
        {
            try
            {
                // Builds the controls that scrivi writes to; until the form has a window handle,
                // Invoke inside scrivi fails and lines go to the queue instead.
                InitializeComponent();
                // Defaults used when no argument overrides them.
                IdApplicazione = Updater.IdApplicazione.iVending;
                nomeFileExe = "iVending.exe";
                nomeProgramma = "iVending";
                nomeCartellaDestinazione = "iVending";
                bool exeTrovato;
                #region parsing argomenti di avvio
                // Each argument is matched by substring and its value taken after a fixed prefix
                // length, so "exe=App.exe" gives Substring(4) = "App.exe" and "idapp=3" gives
                // package 3; one argument that contains several keys enters several branches.
                foreach (var item in args)
                {
                    scrivi(item);
                    if (item.Contains("idapp"))
                    {
                        // A value that is not an integer makes int.Parse throw, which the outer
                        // catch turns into a message box and the pipe server is not started.
                        IdApplicazione = (Updater.IdApplicazione)int.Parse(item.Substring("idapp=".Length));
                    }
                    if (item.Contains("exe"))
                    {
                        nomeFileExe = item.Substring("exe=".Length);
                    }
                    if (item.Contains("nome"))
                    {
                        nomeProgramma = item.Substring("nome=".Length);
                    }
                    if (item.Contains("dirProg"))
                    {
                        nomeCartellaDestinazione = item.Substring("dirProg=".Length);
                    }
                    // Only the exact lowercase text "vis=true" makes the form visible.
                    if (item.Contains("vis") && item.Substring("vis=".Length) == "true")
                    {
                        abilitaForm = true;
                    }
                }
                #endregion

                // chiamatoDaProgramma starts true; a start with no arguments, or with vis=true,
                // switches to manual visible mode.
                if (args.Length == 0)
                {
                    chiamatoDaProgramma = false;
                }
                if (abilitaForm)
                {
                    chiamatoDaProgramma = false;
                }
                logga(LoggerTipo.Debug, "Start");
                scrivi("StartupPath " + Application.StartupPath);
                scrivi("ExecutablePath " + Application.ExecutablePath);

                exeTrovato = false;
                try
                {
                    // The managed exe is first looked for next to the updater itself.
                    exeTrovato = File.Exists(Path.Combine(Application.StartupPath, nomeFileExe));
                    if (exeTrovato)
                    {
                        programmaInstalledVersion = FileVersionInfo.GetVersionInfo(Path.Combine(Application.StartupPath, nomeFileExe)).FileVersion;
                        logga(LoggerTipo.Info, "Versione " + nomeProgramma + ": " + programmaInstalledVersion);
                        scrivi("Versione " + nomeProgramma + ": " + programmaInstalledVersion);
                        // serverData is built only once, so the registry fallback below keeps this
                        // instance when the exe was found here.
                        if (serverData == null)
                        {
                            serverData = new ServerData(programmaInstalledVersion);
                        }
                    }
                    else
                    {
                        logga(LoggerTipo.Debug, "File exe non trovato");
                    }
                }
                catch (Exception ex)
                {
                    logga(LoggerTipo.Error, ex.Message, ex);
                    scrivi(ex.Message);
                    exeTrovato = false;
                }

                baseDirectory = AppDomain.CurrentDomain.BaseDirectory;
                try
                {
                    logga(LoggerTipo.Debug, "Controllo cartella temporanea " + tempDirectory);
                    // tempDirectory is always null at this point in the constructor;
                    // CreateTempDirectory returns null on failure, leaving it null.
                    if (tempDirectory == null)
                    {
                        tempDirectory = CreateTempDirectory();
                    }
                    logga(LoggerTipo.Debug, "Fine Controllo cartella temporanea " + tempDirectory);
                }
                catch (Exception ex)
                {
                    logga(LoggerTipo.Error, "Error  frmMain" + ex.Message, ex);
                    scrivi(ex.Message);
                }

                try
                {
                    logga(LoggerTipo.Info, "Lettura chiave registro: Path");
                    // Reads the install path from HKLM\SOFTWARE\<nomeCartellaDestinazione>; when
                    // missing, a default under Program Files (x86) is written and read back to
                    // confirm it was stored.
                    string percorsoRegistro = ReadRegEdit("Path");
                    if (!string.IsNullOrWhiteSpace(percorsoRegistro))
                    {
                        logga(LoggerTipo.Info, "Path: " + percorsoRegistro);
                        scrivi("Registro Path " + percorsoRegistro);
                    }
                    else
                    {
                        logga(LoggerTipo.Info, "Chiave di registro Path non trovata!!!");
                        scrivi("Chiave di registro Path non trovata!!!");
                        string percorsoInstallazione = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFilesX86), nomeCartellaDestinazione);
                        scrivi("Creazione e scrittura nuova chiave Path per installazione in " + percorsoInstallazione + " ...");
                        scrivi(percorsoInstallazione);
                        logga(LoggerTipo.Info, "Scrivi chiave registro: Path");
                        WriteRegEdit("Path", percorsoInstallazione);
                        percorsoRegistro = ReadRegEdit("Path");
                        scrivi("Registro Path " + ReadRegEdit("Path"));
                        // An empty read-back after writing means the value was not stored, for
                        // example without rights on HKLM; this is only reported and start-up
                        // continues.
                        if (string.IsNullOrWhiteSpace(percorsoRegistro))
                        {
                            scrivi("Scrittura fallita in: HKLM\\SOFTWARE\\" + nomeCartellaDestinazione + " - Chiave: Path='C:\\%Programmi%\\" + nomeCartellaDestinazione + "'");
                        }
                    }
                }
                catch (Exception ex)
                {
                    logga(LoggerTipo.Error, ex.Message, ex);
                    scrivi(ex.Message);
                }

                // Fallback when the exe is not beside the updater: the version comes from the
                // registry path instead, and exeTrovato becomes true once this block runs without
                // exception, whether or not the file existed there.
                if (!exeTrovato)
                {
                    logga(LoggerTipo.Info, "File Exe non trovato");
                    try
                    {
                        string percorsoReg = ReadRegEdit("Path");
                        if (percorsoReg != null && File.Exists(Path.Combine(percorsoReg, nomeFileExe)))
                        {
                            programmaInstalledVersion = FileVersionInfo.GetVersionInfo(Path.Combine(ReadRegEdit("Path"), nomeFileExe)).FileVersion;
                        }
                        scrivi("Versione " + nomeProgramma + " con Path in reg: " + programmaInstalledVersion);
                        logga(LoggerTipo.Info, "Versione " + nomeProgramma + " con Path in reg: " + programmaInstalledVersion);
                        if (serverData == null)
                        {
                            serverData = new ServerData(programmaInstalledVersion);
                        }
                        exeTrovato = true;
                    }
                    catch (Exception ex)
                    {
                        logga(LoggerTipo.Error, ex.Message, ex);
                        scrivi(ex.Message);
                        exeTrovato = false;
                    }
                }

                scrivi("frmMain pre StartPipe");
                // Started last so that every field is set before the first message is handled.
                StartPipeServer();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        #endregion
        #region logging
        /// <summary>
        /// sceglie tra il tipo di messaggio da visualizzare nell'implementazione di Logger
        /// </summary>
        /// <param name="tipoLog">Tipo di log</param>
        /// <param name="mex">messaggio</param>
        /// <param name="ex">ex</param>
        public void logga(LoggerTipo tipoLog, string mex, Exception ex = null)
        {
            // Selects the log level; an unknown LoggerTipo writes nothing, ex is used only for
            // Error, and any logging exception is dropped.
            try
            {
                switch (tipoLog)
                {
                    case LoggerTipo.Info:
                        logger.Info(mex);

                        break;
                    case LoggerTipo.Debug:
                        logger.Debug(mex);

                        break;
                    case LoggerTipo.Error:
                        logger.Error(mex, ex);

                        break;
                }
            }
            catch (Exception)
            {
            }

        }
        #endregion
        #region evento scatenati dalla finestra stessa

        /// <summary>
        /// Issues one request to the configured UpdateServerUrl, or to the built-in address when
        /// the setting is missing; any exception from GetResponse, including an HTTP error status,
        /// counts as offline. A malformed URL throws before the try and reaches the caller.
        /// </summary>
        public static bool IsConnected()
        {
            WebRequest webRequest;
            webRequest = WebRequest.Create(new Uri(System.Configuration.ConfigurationManager.AppSettings["UpdateServerUrl"] ?? "http://updateservices.example/update.asmx"));
            try
            {
                webRequest.GetResponse().Close();
                webRequest = null;
                return true;
            }
            catch
            {
                webRequest = null;
                return false;
            }
        }

        /// <summary>
        /// Cancels a running download before the form closes and clears the field; Cancel is reset
        /// to false so earlier requests do not block the close before base raises the Closing
        /// event.
        /// </summary>
        protected override void OnClosing(System.ComponentModel.CancelEventArgs e)
        {
            logga(LoggerTipo.Debug, "onClosing, pre cancellazione downloader se presente");
            if (downloader != null)
            {
                downloader.Cancel();
            }
            downloader = null;
            logga(LoggerTipo.Debug, "onClosing, post cancellazione downloader se presente");
            e.Cancel = false;
            base.OnClosing(e);
        }

        protected override void OnClosed(EventArgs e)
        {
            logga(LoggerTipo.Debug, "onClosed");
            base.OnClosed(e);
        }
        #endregion

        #region comandi alla pipe

        /// <summary>
        /// Calls ExitThread and then Exit, each in its own try, so a failure in the first does not
        /// skip the second.
        /// </summary>
        private void TerminaProcesso()
        {
            logga(LoggerTipo.Debug, "TerminaProcesso");

            try
            {
                logga(LoggerTipo.Debug, "pre ExitThread");
                System.Windows.Forms.Application.ExitThread();
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "Error in ClientDisconnected per Application.ExitThread() " + ex.Message, ex);
            }
            try
            {
                logga(LoggerTipo.Debug, "pre Exit");
                System.Windows.Forms.Application.Exit();
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "Error in ClientDisconnected per Application.Exit() " + ex.Message, ex);
            }
        }

        /// <summary>
        /// Opens HKLM\SOFTWARE\&lt;nomeCartellaDestinazione&gt; read-only and returns null when the
        /// key is missing; the value name is upper-cased, so "Path" reads "PATH". A non-string
        /// value makes the cast throw, which returns null; OpenSubKey errors are not caught here.
        /// </summary>
        public string ReadRegEdit(string KeyName)
        {
            RegistryKey rk = Registry.LocalMachine;
            logga(LoggerTipo.Info, "ReadRegEdit: Apri dir chiave");
            RegistryKey sk1 = rk.OpenSubKey("SOFTWARE\\" + nomeCartellaDestinazione);
            if (sk1 == null)
                return null;
            else
            {
                try
                {
                    logga(LoggerTipo.Info, "ReadRegEdit: Leggi chiave");
                    return (string)sk1.GetValue(KeyName.ToUpper());
                }
                catch (Exception ex)
                {
                    logga(LoggerTipo.Error, ex.Message, ex);
                    return null;
                }
            }
        }

        /// <summary>
        /// CreateSubKey opens the key or creates it, then the upper-cased value is set; any failure
        /// returns false, and the constructor reads the value back instead of using this result.
        /// </summary>
        public bool WriteRegEdit(string KeyName, string Value)
        {
            try
            {
                logga(LoggerTipo.Info, "WriteRegEdit: Apri dir chiave");
                RegistryKey rk = Registry.LocalMachine.CreateSubKey("SOFTWARE\\" + nomeCartellaDestinazione, RegistryKeyPermissionCheck.ReadWriteSubTree);
                logga(LoggerTipo.Info, "ReadRegEdit: Scrivi chiave");
                rk.SetValue(KeyName.ToUpper(), Value);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
        #endregion

        #region fasi update
        /// <summary>
        /// Gate checks first: offline, a download phase already requested, or statoAttuale past the
        /// check all return without further work. The server is then asked, and the outcome picks
        /// one of three paths: no update, installer already downloaded, or update available.
        /// </summary>
        private void CheckForUpdate()
        {
            logga(LoggerTipo.Info, "CheckForUpdate1: " + IdApplicazione);
            scrivi("Check For Update in fase " + faseDiUpdate);
            if (offLine)
            {
                return;
            }
            if (faseDiUpdate == Updater.UpdateFasi.ScaricaAggiornamenti)
            {
                return;
            }

            logga(LoggerTipo.Debug, "CheckForUpdate2: " + IdApplicazione + " Fase Update: " + faseDiUpdate);

            if (statoAttuale == StatoAttuale.FineControllandoAggiornamenti || statoAttuale == StatoAttuale.Scaricamento || statoAttuale == StatoAttuale.FineScaricamento || statoAttuale == StatoAttuale.Decomprimendo || statoAttuale == StatoAttuale.FineDecomprimendo || statoAttuale == StatoAttuale.Installazione || statoAttuale == StatoAttuale.FineInstallazione)
            {
                scrivi("CheckForUpdate ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                logga(LoggerTipo.Debug, "CheckForUpdate ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                return;
            }
            statoAttuale = StatoAttuale.ControllandoAggiornamenti;
            logga(LoggerTipo.Debug, "CheckForUpdate3: statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);

            this.InterrogaServer();

            if (string.IsNullOrWhiteSpace(this.programmaSuServerVersion))
            {
                logga(LoggerTipo.Debug, "CheckForUpdate ,invio messaggio fine-successo ControllaAggiornamenti");
                SendSuccess(Updater.UpdateFasi.ControllaAggiornamenti, "Nessunaggiornamento", "Versioneattualmenteaggiornata");
                // Leaves statoAttuale at ControllandoAggiornamenti so a later check is not refused
                // by the guard above.
                statoAttuale = StatoAttuale.ControllandoAggiornamenti;
                return;
            }

            // A Compare result above -1 is taken as the installed version being up to date.
            if (UpdateManager.Tool.VersionTools.Compare(programmaInstalledVersion, programmaSuServerVersion) > -1)
            {
                logga(LoggerTipo.Debug, "Versione Aggiornata, invia messaggio successo-ControllaAggiornamenti con info allegate");
                scrivi("Versione Attualmente Aggiornata");

                SendSuccess(Updater.UpdateFasi.ControllaAggiornamenti, "Nessunaggiornamento", "Versioneattualmenteaggiornata");
                // In manual mode with "Ignora N° Versione" ticked, this branch does not return and
                // the code goes on to install or download the server version anyway.
                if (!chiamatoDaProgramma && !ignoraVersioneCheckBox.Checked)
                {
                    MessageBox.Show("Versione Aggiornata", "Upgrade", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                    Close();
                    return;
                }
                try
                {

                    // In background mode an up-to-date program leaves nothing to keep, so the temp
                    // folder is deleted and the check ends.
                    if (chiamatoDaProgramma)
                    {
                        logga(LoggerTipo.Debug, "Rimozione in corso temp directory " + tempDirectory);
                        RemoveTempDirectory();
                        return;
                    }
                }
                catch (Exception exz)
                {
                    logga(LoggerTipo.Error, "RemoveDirectory " + exz.Message, exz);
                }
            }
            // An installer left in tempDirectory by an earlier run is reused and the download is
            // skipped; manual mode goes straight to installing it.
            if (this.NomeFileExeForUpdate != null && File.Exists(Path.Combine(tempDirectory, this.NomeFileExeForUpdate)))
            {
                logga(LoggerTipo.Debug, "File Exe gia' presente, manda fase IniziaDecompressione");
                scrivi("Aggiornamento Conservato Per Installazione");
                SendSuccess(Updater.UpdateFasi.IniziaDecompressione);
                if (!chiamatoDaProgramma)
                {
                    faseDiUpdate = Updater.UpdateFasi.Installa;
                    InstallaUpdate();
                }
                return;
            }
            // Manual mode chains into the download; background mode falls through and waits for a
            // ScaricaAggiornamenti command.
            if (!chiamatoDaProgramma)
            {
                scrivi("Aggiornamento Disponibile: Inizio");
                faseDiUpdate = Updater.UpdateFasi.ScaricaAggiornamenti;
                DownloadUpdate();
                return;
            }
            logga(LoggerTipo.Debug, "CheckForUpdate ,invio messaggio successo ControllaAggiornamenti");
            SendSuccess(Updater.UpdateFasi.ControllaAggiornamenti);
            // FineControllandoAggiornamenti makes the Next button start the download, and blocks
            // repeat checks until a reset.
            statoAttuale = StatoAttuale.FineControllandoAggiornamenti;
        }

        /// <summary>
        /// Chooses the package to download; no signed hash is passed, so the downloader gets null.
        /// </summary>
        private void DownloadUpdate()
        {
            if (SelfUpdate)
            {
                scrivi("Download Update: UpdaterManager");
                logga(LoggerTipo.Debug, "Donwload Update UpdaterManager - faseAttuale=" + faseDiUpdate);
                BeginDownload(Updater.IdApplicazione.UpdateManager, null);
                return;
            }
            scrivi("Download Update: " + IdApplicazione);
            logga(LoggerTipo.Debug, "Donwload Update " + IdApplicazione + " - faseAttuale=" + faseDiUpdate);
            BeginDownload(IdApplicazione, null);
        }

        /// <summary>
        /// Refuses to start while a download or any later step is under way; from Niente,
        /// ControllandoAggiornamenti or FineControllandoAggiornamenti it proceeds.
        /// </summary>
        private void BeginDownload(Updater.IdApplicazione idApp, byte[] signedSHA1Hash)
        {
            if (statoAttuale == StatoAttuale.Scaricamento || statoAttuale == StatoAttuale.FineScaricamento || statoAttuale == StatoAttuale.Decomprimendo || statoAttuale == StatoAttuale.FineDecomprimendo || statoAttuale == StatoAttuale.Installazione || statoAttuale == StatoAttuale.FineInstallazione)
            {
                scrivi("BeginDownload ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                logga(LoggerTipo.Debug, "BeginDownload ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                return;
            }
            statoAttuale = StatoAttuale.Scaricamento;
            scrivi("BeginDownload - faseAttuale=" + faseDiUpdate);
            logga(LoggerTipo.Debug, "BeginDownload - faseAttuale=" + faseDiUpdate);


            if (downloader != null)
            {
                // Detaches ShowProgress from the previous downloader so its late events are not
                // handled twice.
                downloader.ProgressChanged -= new ProgressChangedHandler(ShowProgress);
            }

            // Queries the server for idApp again so serverData, which the downloader is built
            // from, matches the package being fetched; in InterrogaServer the same call fills
            // VersioneServer and NomeFile.
            serverData.ControllaVersione(idApp);

            downloader = new DownloaderFile(serverData, tempDirectory)
            {
                SignedSHA1Hash = signedSHA1Hash
            };

            downloader.ProgressChanged += new ProgressChangedHandler(ShowProgress);

            logga(LoggerTipo.Debug, "Inizio Download - faseAttuale=" + faseDiUpdate);

            try
            {
                if (!chiamatoDaProgramma)
                {
                    statoAttuale = StatoAttuale.Scaricamento;
                }
                // Results normally arrive through ShowProgress; an exception thrown here sets
                // statoAttuale to FineScaricamento and sends no failure message.
                downloader.Download();
            }
            catch (Exception ex)
            {
                scrivi("BeginDownload - Errore Download " + ex.Message + " - statoAttuale=" + statoAttuale);
                logga(LoggerTipo.Error, "BeginDownload - Errore Download " + ex.Message + " - statoAttuale=" + statoAttuale, ex);
                statoAttuale = StatoAttuale.FineScaricamento;
            }
        }

        /// <summary>
        /// Refuses while extraction or installation is under way or done; otherwise statoAttuale
        /// moves to Decomprimendo.
        /// </summary>
        private void EstraiUpdate()
        {
            if (statoAttuale == StatoAttuale.Decomprimendo || statoAttuale == StatoAttuale.FineDecomprimendo || statoAttuale == StatoAttuale.Installazione || statoAttuale == StatoAttuale.FineInstallazione)
            {
                scrivi("EstraiUpdate ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                logga(LoggerTipo.Debug, "EstraiUpdate ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                return;
            }

            statoAttuale = StatoAttuale.Decomprimendo;
            // Writes the downloaded data to a zip file in tempDirectory and returns its path;
            // errors here are not caught inside this method.
            var file = serverData.StreamToZip(tempDirectory);
            scrivi("Inizio estrazione file zip " + file + " - fase=" + faseDiUpdate + " statoAttuale=" + statoAttuale);

            logga(LoggerTipo.Debug, "Inizio estrazione file zip " + file + " - fase=" + faseDiUpdate + " statoAttuale=" + statoAttuale);
            try
            {
                using (var zip = ZipFile.Read(file))
                {
                    // Flattening puts every file straight into tempDirectory, for example an entry
                    // "bin/setup.exe" becomes tempDirectory\setup.exe, where InstallaUpdate looks
                    // for the installer; files with the same name overwrite one another.
                    zip.FlattenFoldersOnExtract = true;

                    foreach (var e in zip)
                    {
                        if (!e.IsDirectory)
                        {
                            e.Extract(tempDirectory, ExtractExistingFileAction.OverwriteSilently);
                        }
                    }
                    logga(LoggerTipo.Info, "Decompressione effettuata successo : ");
                    statoAttuale = StatoAttuale.FineDecomprimendo;
                    SendSuccess(Updater.UpdateFasi.IniziaDecompressione);
                    // Manual mode chains into installing, which ends the application from inside
                    // this using block.
                    if (!chiamatoDaProgramma)
                    {
                        faseDiUpdate = Updater.UpdateFasi.Installa;
                        InstallaUpdate();
                    }
                    scrivi("Decompressione effettuata con successo");
                }
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "Errore in EstraiUpdate " + faseDiUpdate + " " + ex.Message, ex);
                statoAttuale = StatoAttuale.Niente; // nothing to install: the next step checks again, as after a failed download
                SendFailed(ex.Message, "ErroreEstrazioneFileCompresso", Updater.UpdateFasi.IniziaDecompressione);
            }
        }

        /// <summary>
        /// Refuses a second install; statoAttuale is set before Start, so if Start throws the state
        /// stays Installazione and later install requests are refused until AnnullaStep or
        /// CancellaUpdate resets it.
        /// </summary>
        private void InstallaUpdate()
        {
            if (statoAttuale == StatoAttuale.Installazione || statoAttuale == StatoAttuale.FineInstallazione)
            {
                logga(LoggerTipo.Debug, "InstallaUpdate ANNULLATO - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                return;
            }
            statoAttuale = StatoAttuale.Installazione;
            logga(LoggerTipo.Debug, "InstallaUpdate() tempdir=" + tempDirectory + " NomeFileExeForUpdate=" + this.NomeFileExeForUpdate);
            var exeName = Path.Combine(tempDirectory, this.NomeFileExeForUpdate);

            // The installer runs with no arguments from tempDirectory; Dispose only releases this
            // process object, and the installer keeps running.
            var up = new System.Diagnostics.Process
            {
                StartInfo =
                {
                    FileName = exeName,
                    Arguments = "",
                    WindowStyle = ProcessWindowStyle.Normal
                }
            };
            up.Start();
            up.Dispose();

            // The caller is told the install started, then the updater exits so it does not stay
            // running beside the installer.
            SendSuccess(Updater.UpdateFasi.Installa);
            statoAttuale = StatoAttuale.FineInstallazione;
            Application.Exit();
        }
        #endregion


        #region lavorazione dei messaggi tramite pipe, azioni dell'updater

        /// <summary>
        /// inizializza la pipe
        /// </summary>
        public void StartPipeServer()
        {
            try
            {
                logga(LoggerTipo.Debug, "Start Pipe");
                // The pipe name is derived from this executable's path, so a client that knows the
                // path can compute the same name.
                var pipeName = Updater.InterUpdaterDati.PipenameFromFilename(Application.ExecutablePath);
                pipeServer = new PipeServer();
                // Handlers are attached before Start so no early message or disconnect is missed.
                pipeServer.MessageReceived += new PipeServer.MessageReceivedHandler(RiceviMessaggio);
                pipeServer.ClientDisconnected += new PipeServer.ClientDisconnectedHandler(ClientDisconnected);
                if (chiamatoDaProgramma) frmMain_Load(this, EventArgs.Empty); // nascosto il form non si carica: controllo connessione prima di ascoltare
                pipeServer.Start(pipeName);
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, ex.Message, ex);
            }
        }

        /// <summary>
        /// evento di disconnessione del client
        /// </summary>
        private void ClientDisconnected()
        {


            // When the calling program disconnects, the current step is cancelled and the updater
            // exits; AnnullaStep is skipped on a disposed form because it touches controls.
            logga(LoggerTipo.Debug, "Client Disconnesso");

            try
            {
                if (this.IsDisposed)
                {
                    return;
                }
                this.AnnullaStep();
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "Errore in ClientDisconnesso - AnnullaStep non riuscito", ex);
            }
            scrivi("Client disconnesso");
            TerminaProcesso();


        }

        /// <summary>
        /// segnala al programma un errore nella ricezione dei messaggi
        /// </summary>
        private void ClientErrorClose()
        {
            // Tells the caller that message handling failed and that it should repeat the update
            // check.
            logger.Warn("ClientErrorClose");
            SendFailed("Disconnesso",
                           "Riprovarecontrolloaggiornamento",
                           Updater.UpdateFasi.ControllaAggiornamenti);
        }

        /// <summary>
        /// Ricevi Aggiornamento stato
        /// </summary>
        /// <param name="message">dato ricevuto</param>
        private void RiceviMessaggio(byte[] message)
        {
            // Decodes the message and handles its command first: a process-id request is answered
            // with this process id, Cancella resets the state, IdClienteWeb stores the client id;
            // Normale and NewUpdateManagerProcess are only logged and then go on to the phase
            // dispatch.
            try
            {
                logga(LoggerTipo.Debug, "Inizio RiceviMessaggio()");
                scrivi("ricevi mex - ");
                Updater.InterUpdaterDati data = Updater.InterUpdaterDati.ByteToArray(message);
                if (data.Comando == Updater.UpdateComandi.GetUpdateMangerProcessID)
                {

                    scrivi(" COMANDO : richiesta ID->");
                    this.MandaMessaggio(new Updater.InterUpdaterDati(Updater.UpdateComandi.GetUpdateMangerProcessID) { ProcessoID = Process.GetCurrentProcess().Id });
                    logga(LoggerTipo.Debug, "Fine RiceviMessaggio()");
                    return;
                }
                if (data.Comando == Updater.UpdateComandi.Normale)
                {
                    scrivi(" COMANDO : aggiorna step");
                }
                else if (data.Comando == Updater.UpdateComandi.NewUpdateManagerProcess)
                {
                    scrivi(" COMANDO : NewUpdateManagerProcess");
                }
                else if (data.Comando == Updater.UpdateComandi.Cancella)
                {
                    logga(LoggerTipo.Debug, "Comando Ricevuto Cancella");
                    CancellaUpdate(true);
                    logga(LoggerTipo.Debug, "Fine RiceviMessaggio()");
                    return;
                }
                else if (data.Comando == Updater.UpdateComandi.IdClienteWeb)
                {
                    logga(LoggerTipo.Debug, "IdClienteWeb " + data.ClienteWebID + " in fase " + data.UpdateFasi);
                    this.serverData.IdClienteServer = data.ClienteWebID;
                    scrivi(" COMANDO : IdClienteWeb " + data.ClienteWebID);
                    return;
                }

                Updater.UpdateFasi step = data.UpdateFasi;
                scrivi(" FASE : " + step);

                ElaboraMessaggiIngresso(data);

                logga(LoggerTipo.Debug, "Dopo ElaboraMessaggiIngresso, Situazione: step:" + step + " faseUpdate:" + faseDiUpdate + " - data.risposta: " + data.Risposta);


            }
            catch (Exception ex)
            {
                // Any decoding or dispatch error sends a failure reply and resets the state as if
                // cancelled.
                logga(LoggerTipo.Error, "[RiceviMessaggio] " + ex.Message, ex);
                ClientErrorClose();
                CancellaUpdate(true);
            }
            logga(LoggerTipo.Debug, "Attesa per altro Messaggio");
        }


        /// <summary>
        /// termina le operazioni nel caso il manager venga chiuso
        /// </summary>
        /// <param name="p"></param>
        private void CancellaUpdate(bool p)
        {
            // Setting the phase to Installa stops ShowProgress from forwarding progress, and
            // Niente stops a late download success from being reported; for example, a download
            // still running after Cancella finishes silently.
            logga(LoggerTipo.Debug, "Cencella Update");
            if (faseDiUpdate != Updater.UpdateFasi.Installa)
            {
                faseDiUpdate = Updater.UpdateFasi.Installa;
            }
            statoAttuale = StatoAttuale.Niente;

            scrivi("kill");
        }

        /// <summary>
        /// evento attivato quando riceve qualche comando, in base a quello visuale la giusta fasedi lavoro
        /// </summary>
        /// <param name="data">oggetto di lavoro con le info di fase </param>
        private void ElaboraMessaggiIngresso(Updater.InterUpdaterDati data)
        {
            try
            {
                // The phase is stored before the dispatch, with a forced re-check stored as a
                // normal check, so the guards in CheckForUpdate and ShowProgress see the new
                // phase.
                faseDiUpdate = (data.UpdateFasi == Updater.UpdateFasi.ForzaRicontrollaAggiornamenti) ? Updater.UpdateFasi.ControllaAggiornamenti : data.UpdateFasi;
                switch (data.UpdateFasi)
                {
                    case Updater.UpdateFasi.ControllaAggiornamenti:
                        scrivi("Ricevuto: Controllo Aggiornamento");
                        logga(LoggerTipo.Debug, "Fase ricevuta -> Controllo Aggiornamento - statoAttuale=" + statoAttuale);
                        CheckForUpdate();
                        break;
                    case Updater.UpdateFasi.ForzaRicontrollaAggiornamenti:
                        scrivi("Ricevuto: Forza Ricontrollo Aggiornamento");
                        logga(LoggerTipo.Debug, "Fase ricevuta -> Forza Ricontrollo Aggiornamento - statoAttuale=" + statoAttuale);
                        CheckForUpdate();
                        break;
                    case Updater.UpdateFasi.ScaricaAggiornamenti:
                        scrivi("Ricevuto: Scarica Aggiornamenti");
                        logga(LoggerTipo.Debug, "Fase ricevuta -> Scarica Aggiornamenti - statoAttuale=" + statoAttuale);
                        DownloadUpdate();
                        break;
                    case Updater.UpdateFasi.IniziaDecompressione:
                        scrivi("Ricevuto: Inizia Decompressione");
                        logga(LoggerTipo.Debug, "Fase ricevuta -> Inizia Decompressione - statoAttuale=" + statoAttuale);
                        EstraiUpdate();
                        break;
                    case Updater.UpdateFasi.Installa:
                        scrivi("Ricevuto: Installa");
                        logga(LoggerTipo.Debug, "Fase ricevuta -> Installa - statoAttuale=" + statoAttuale);
                        InstallaUpdate();
                        break;
                    // Sends the received data back unchanged.
                    case Updater.UpdateFasi.RichiediInfo:
                        logga(LoggerTipo.Debug, "Fase ricevuta -> RichiediInfo - statoAttuale=" + statoAttuale);
                        MandaMessaggio(data);
                        break;
                    // Unknown phases are ignored; the phase stored above still changes.
                    default:
                        break;
                }
            }
            catch (Exception ex)
            {
                // Exceptions here are only logged, with no reply to the caller.
                logga(LoggerTipo.Error, ex.Message, ex);
            }

        }

        /// <summary>
        /// cerca il processo in esecuzione del programma gestito
        /// </summary>
        private Process GetSelfProcess()
        {
            // A bare exe name resolves against the current directory, so the match below needs the
            // process to run from that folder; processes are found by name, then by full path
            // ignoring case.
            var fileExe = new FileInfo(nomeFileExe);
            foreach (var processo in Process.GetProcessesByName(Path.GetFileNameWithoutExtension(fileExe.Name)))
            {
                try
                {
                    // Reading MainModule can throw for processes this one cannot inspect; those
                    // are skipped, and null is returned when nothing matches.
                    if (processo.MainModule != null && string.Equals(processo.MainModule.FileName, fileExe.FullName, StringComparison.OrdinalIgnoreCase))
                    {
                        return processo;
                    }
                }
                catch
                {
                }
            }
            return null;
        }

        #endregion

        #region privati

        /// <summary>
        /// Mostra il progresso
        /// </summary>
        /// <param name="percentDone">progresso monitorabile</param>
        /// <param name="extraStatus">messaggio passato</param>
        /// <param name="status">tipo di stato</param>
        /// <param name="payload">classe di partenza</param>
        private void ShowProgress(int percentDone, string extraStatus, ProgressStatus status, object payload)
        {
            // Downloader callback: the percentage drives the progress bar and progress messages,
            // and a final status ends the download step.
            scrivi("ShowProgress Downlaod ,stato attuale: " + statoAttuale + "-Parametri:  Status " + status + ", extraStatus" + extraStatus);
            logga(LoggerTipo.Debug, "ShowProgress Downlaod cambiato, IsDisposed=" + this.IsDisposed + ", Status " + status + ", extraStatus" + extraStatus);

            if (this.IsDisposed)
            {
                return;
            }

            // Only 0 to 100 is shown; for example 50 sets the bar to 50 and sends Attendere with
            // the current phase, while -1 changes nothing.
            if (percentDone > -1 && percentDone < 101)
            {
                logga(LoggerTipo.Debug, "Visualizza Progresso: " + percentDone);
                scrivi("Visualizza Progresso: " + percentDone);
                this.Progress = percentDone;
                if (faseDiUpdate != Updater.UpdateFasi.Installa)
                {
                    SendProgress(percentDone, faseDiUpdate);
                }

            }
            // A failure counts only while downloading; payload is read as the Exception, the state
            // goes back to Niente and the caller is told to retry.
            if (status == ProgressStatus.Fallito)
            {
                if (statoAttuale == StatoAttuale.Scaricamento)
                {
                    logga(LoggerTipo.Debug, "ScaricaAggiornamenti Fallito " + ((Exception)payload).Message + " , invia messaggio Fallito");
                    scrivi("Download Fallito: " + ((Exception)payload).Message);
                    statoAttuale = StatoAttuale.Niente;
                    SendFailed("DownloadFallito", "DownloadFallitoRiprovare", Updater.UpdateFasi.ScaricaAggiornamenti);
                }
            }
            // A success counts only while downloading, so events that arrive after a cancel or
            // reset are ignored; manual mode then chains into extraction.
            if (status == ProgressStatus.Successo)
            {
                if (statoAttuale == StatoAttuale.Scaricamento)
                {

                    logga(LoggerTipo.Debug, "Download Completato Con Successo, invia messaggio ScaricaAggiornamenti");
                    scrivi("Download Completato Con Successo");
                    statoAttuale = StatoAttuale.FineScaricamento;
                    SendSuccess(Updater.UpdateFasi.ScaricaAggiornamenti);
                    if (!chiamatoDaProgramma)
                    {
                        logga(LoggerTipo.Debug, "File Scaricati: Inizia decompressione");
                        scrivi("File Scaricati: Inizia decompressione");
                        faseDiUpdate = Updater.UpdateFasi.IniziaDecompressione;
                        EstraiUpdate();
                    }
                }
            }
        }

        /// <summary>
        /// manda SendProgress
        /// </summary>
        /// <param name="progress">stato di progresso</param>
        /// <param name="step">ascia da eseguire</param>
        private void SendProgress(int progress, Updater.UpdateFasi step)
        {

            // Progress is sent with the Attendere answer, the phase and the percentage.
            MandaMessaggio(new Updater.InterUpdaterDati(Updater.Risposte.Attendere, step, progress));
        }

        /// <summary>
        /// manda SendSuccess
        /// </summary>
        /// <param name="step">ascia da eseguire</param>
        private void SendSuccess(Updater.UpdateFasi step, string info1, string info2)
        {
            // Success reply with two text fields, such as the "no update" reason.
            MandaMessaggio(new Updater.InterUpdaterDati(Updater.Risposte.Successo, step, info1, info2));
        }
        /// <summary>
        /// manda SendSuccess
        /// </summary>
        /// <param name="step">ascia da eseguire</param>
        private void SendSuccess(Updater.UpdateFasi step)
        {
            // Success reply carrying only the phase.
            MandaMessaggio(new Updater.InterUpdaterDati(Updater.Risposte.Successo, step));
        }
        /// <summary>
        /// manda al programma un messaggio di errore
        /// </summary>
        /// <param name="messageTitle">titolo</param>
        /// <param name="messageBody">corpo</param>
        /// <param name="step">ausiliaria</param>
        private void SendFailed(string messageTitle, string messageBody, Updater.UpdateFasi step)
        {
            // Failure reply carrying a title and a body text for the phase that failed.
            MandaMessaggio(new Updater.InterUpdaterDati(Updater.Risposte.Fallito, step, messageTitle, messageBody));
        }



        #region privati gestione cartella temporanea, bottoni e messaggi all'updater
        /// <summary>
        /// definizione di callBack effettaurà una chiamata al metodo scriviTh
        /// </summary>
        /// <param name="t">stringa per la scrittura nichiata</param>
        private delegate void scriviThD(String t);

        /// <summary>
        /// metodo di scrittura debug ereditato dalla versione cosole
        /// </summary>
        /// <param name="t">stringa di scrittura</param>
        private void scrivi(string t)
        {
            // Invoke runs scriviTh on the UI thread and waits; it throws until the form has a
            // window handle or after disposal, so lines written meanwhile wait in the queue.
            try
            {
                Invoke(new scriviThD(this.scriviTh), new object[] { t });
            }
            catch (Exception)
            {
                bufferScritturaFI.Enqueue(t);
            }
        }

        /// <summary>
        /// metodo chiamato dall'elaboratore eventi dello stack per scrivere nella finestra visualizzata
        /// </summary>
        /// <param name="t"></param>
        private void scriviTh(String t)
        {
            // Queued lines are written first so the text box keeps the order in which lines were
            // produced; only t is passed on to the logger.
            if (bufferScritturaFI.Count > 0)
            {
                while (bufferScritturaFI.Count > 0)
                {
                    textBox1.AppendText(bufferScritturaFI.Dequeue() + Environment.NewLine);
                }
            }
            textBox1.AppendText(t + Environment.NewLine);
            logga(LoggerTipo.Debug, t);
        }

        /// <summary>
        /// invia un messaggio alla pipe
        /// </summary>
        /// <param name="data">oggetto trasmissibile dalla classe Updater</param>
        private void MandaMessaggio(Updater.InterUpdaterDati data)
        {
            // With no client connected the method waits 500 ms once, then sends anyway; the send
            // is not repeated.
            if (this.pipeServer.TotalConnectedClients == 0)
            {
                Thread.Sleep(500);
            }
            this.pipeServer.SendMessage(data.ArrayToByte());
        }

        /// <summary>
        /// metodo per la creazione di una cartella temporanea
        /// </summary>
        /// <returns></returns>
        private string CreateTempDirectory()
        {
            // Uses a fixed folder "um" under the user profile, marked hidden and system only when
            // first created; an existing folder is reused with its contents, which lets
            // CheckForUpdate find an installer from an earlier run. Any error, such as USERPROFILE
            // being unset, returns null.
            string newDir = "um";            
            try
            {
                var tempPath = Path.Combine(Environment.GetEnvironmentVariable("USERPROFILE"), newDir);
                if (!Directory.Exists(tempPath))
                {
                    Directory.CreateDirectory(tempPath);
                    File.SetAttributes(tempPath, FileAttributes.Hidden | FileAttributes.System);
                    scrivi("CartellaTemp Creata : " + tempPath);
                }
                else
                {
                    scrivi("CartellaTemp Esistente : " + tempPath);
                }

                return tempPath;
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "Errore in CreateTempDirectory() - " + ex.Message, ex);
                return null;
            }
        }

        /// <summary>
        /// metodo per l'eliminazione della cartella temporanea
        /// </summary>
        private void RemoveTempDirectory()
        {
            // Directory.Exists returns false for a null path, so a missing temp folder does
            // nothing; the delete is recursive and its errors are only logged.
            if (!Directory.Exists(tempDirectory)) return;
            try
            {
                Directory.Delete(tempDirectory, true);
                scrivi("CartellaTemp Rimossa : " + tempDirectory);
                logga(LoggerTipo.Debug, "Cartella Rimossa " + tempDirectory);
            }
            catch (Exception ex)
            {
                logga(LoggerTipo.Error, "[RemoveTempDirectory] " + ex.Message, ex);
            }
        }
        #endregion

        /// <summary>
        /// metodo scatenato al click del bottone cancella
        /// </summary>
        private void btnCancel_Click(object sender, EventArgs e)
        {
            // Shares the cancel logic used on client disconnect.
            AnnullaStep();
        }

        /// <summary>
        /// ripristino della finestra a quando è stata attivata
        /// </summary>
        private void AnnullaStep()
        {
            // Cancels the downloader only in the download phase, then resets phase and state so
            // the next step is a fresh check; the type buttons are re-enabled only when Alt+F
            // turned them on.
            logga(LoggerTipo.Debug, "Annulla Step, fase attuale  " + faseDiUpdate);
            scrivi("Annulla Fase Attuale: " + faseDiUpdate);

            if (faseDiUpdate == Updater.UpdateFasi.ScaricaAggiornamenti)
            {
                if (downloader != null)
                {
                    downloader.Cancel();
                }
            }
            faseDiUpdate = Updater.UpdateFasi.ControllaAggiornamenti;
            statoAttuale = StatoAttuale.Niente;
            scrivi("Annullato!!");
            if (abilitaCambioTipo)
            {
                compactButton.Enabled = true;
                expressButton.Enabled = true;
                expresseStoreButton.Enabled = true;
                compactStoreButton.Enabled = true; 
            }
        }

        /// <summary>
        /// metodo scatenato al click del tasto successivo
        /// </summary>
        private void btnNext_Click(object sender, EventArgs e)
        {
            // The type buttons are disabled while a step runs, and statoAttuale picks the step;
            // running or finished states such as Scaricamento or FineInstallazione match no case
            // and do nothing.
            compactButton.Enabled = false;
            expressButton.Enabled = false;
            expresseStoreButton.Enabled = false;
            compactStoreButton.Enabled = false;
            btnNext.Enabled = false;
            scrivi("Stato attuale " + statoAttuale + " in fase:" + this.faseDiUpdate);
            switch (statoAttuale)
            {
                case StatoAttuale.ControllandoAggiornamenti:
                    CheckForUpdate();
                    break;

                case StatoAttuale.FineControllandoAggiornamenti:
                    DownloadUpdate();
                    break;
                case StatoAttuale.FineScaricamento:
                    EstraiUpdate();
                    break;
                case StatoAttuale.FineDecomprimendo:
                    InstallaUpdate();
                    break;
                case StatoAttuale.Niente:
                    CheckForUpdate();
                    break;
            }
            // Next is re-enabled when the step method returns, even though a download or install
            // may still be going on.
            btnNext.Enabled = true;
        }

        private void expressButton_Click(object sender, EventArgs e)
        {
            // Only changes the package and re-queries the server; statoAttuale is untouched, and
            // the next check queries the server again for this package.
            IdApplicazione = Updater.IdApplicazione.iVengingExpress;
            InterrogaServer();
        }
        private void InterrogaServer()
        {
            // On a true answer the server version and installer name are copied from serverData;
            // on false or on an exception the earlier values are kept.
            try
            {
                scrivi("Richiesta Aggiornamenti " + IdApplicazione);
                if (serverData.ControllaVersione(IdApplicazione))
                {
                    this.programmaSuServerVersion = serverData.VersioneServer;
                    scrivi("Versione " + nomeProgramma + " Server " + programmaSuServerVersion);
                    logga(LoggerTipo.Debug, "InterrogaServer -" + nomeProgramma + " Locale: " + programmaInstalledVersion + " - Versione " + nomeProgramma + " Server " + programmaSuServerVersion + " Tool.Compare=" + UpdateManager.Tool.VersionTools.Compare(programmaInstalledVersion, programmaSuServerVersion));
                    this.NomeFileExeForUpdate = this.serverData.NomeFile + ".exe";
                }
                else
                {
                    scrivi("Nessuna versione presente sul server!");
                }
            }
            catch (Exception)
            {
                scrivi("CheckForUpdate ANNULLATO - ControllaVersione fallito - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
                logga(LoggerTipo.Debug, "CheckForUpdate ANNULLATO - ControllaVersione fallito - statoAttuale=" + statoAttuale + " faseAttuale=" + faseDiUpdate);
            }
        }

        private void compactButton_Click(object sender, EventArgs e)
        {
            // Each type button selects one package and re-queries the server the same way.
            IdApplicazione = Updater.IdApplicazione.iVending;
            InterrogaServer();
            
        }

        private void expresseStoreButton_Click(object sender, EventArgs e)
        {
            IdApplicazione = Updater.IdApplicazione.iVendingStoreExpress;
            InterrogaServer();
        }

        private void compactStoreButton_Click(object sender, EventArgs e)
        {
            IdApplicazione = Updater.IdApplicazione.iVendingStore;
            InterrogaServer();
        }

        private void frmMain_KeyDown(object sender, KeyEventArgs e)
        {
            // KeyPreview lets the form see Alt+F before the focused control; each press toggles
            // abilitaCambioTipo and sets the four type buttons' Enabled to match.
            if (e.Alt && e.KeyCode == Keys.F)
            {
                if (abilitaCambioTipo == false)
                {
                    abilitaCambioTipo = true;
                }
                else
                {
                    abilitaCambioTipo = false;
                }
                scrivi("Aiblitato Cambio Tipo " + abilitaCambioTipo);
                compactButton.Enabled = abilitaCambioTipo;
                expressButton.Enabled = abilitaCambioTipo;
                expresseStoreButton.Enabled = abilitaCambioTipo;
                compactStoreButton.Enabled = abilitaCambioTipo; 
            }
        }
        #endregion

        #region private - funzioni di supporto diverse

        /// <summary>
        /// Clamps before assigning because ProgressBar.Value throws outside its 0..100 range; for
        /// example 150 is stored and shown as 100, and -5 as 0.
        /// </summary>
        public int Progress
        {
            get { return this.progresso; }
            set
            {
                this.progresso = value;
                if (progressBar1 != null)
                {
                    if (progresso > 100)
                    {
                        this.progresso = 100;

                    }
                    else if (progresso < 0)
                    {
                        this.progresso = 0;
                    }
                    progressBar1.Value = this.progresso;
                }
            }
        }
        #endregion

        /// <summary>
        /// Background mode is the default; the constructor clears it for a start without arguments
        /// or with vis=true.
        /// </summary>
        private bool chiamatoDaProgramma = true;
        /// <summary>
        /// While in background mode every attempt to show the form, including the first one from
        /// the message loop, is turned into hiding it.
        /// </summary>
        protected override void SetVisibleCore(bool value)
        {
            if (this.chiamatoDaProgramma)
            {
                value = false;
            }
            base.SetVisibleCore(value);
        }

        private void frmMain_Load(object sender, EventArgs e)
        {
            // Sets offLine when the server cannot be reached, and in background mode reports the
            // failed check to the caller; manual mode then shows the form.
            try
            {
                if (!IsConnected())
                {
                    offLine = true;
                    logga(LoggerTipo.Debug, "Offline");
                    scrivi("OffLine - non è possibile collegarsi al server");
                    if (this.chiamatoDaProgramma)
                    {
                        scrivi("SendFailed avviato");
                        SendFailed("ConnessioneAssente", "ControlloAggNonEffettuato", Updater.UpdateFasi.ControllaAggiornamenti);
                    }

                }
                else
                {
                    scrivi("Connesso sistemi services");
                }
                if (!chiamatoDaProgramma)
                {
                    // Called directly because base.SetVisibleCore bypasses the override and shows
                    // the form.
                    this.SetVisibleCore(true);
                    scrivi("Versione " + nomeProgramma + " non avviato: " + programmaInstalledVersion);
                    logga(LoggerTipo.Info, "Versione " + nomeProgramma + " non avviato: " + programmaInstalledVersion);
                }
            }
            catch (Exception em)
            {
                MessageBox.Show(em.Message);
                logga(LoggerTipo.Error, "mainLoad " + em.Message, em);
            }
        }

        private void up_ProgressChanged(object sender, Updater.InterUpdaterDati dati)
        {
            // Shows the phase, the answer and the first two ExtraData entries in a message box.
            MessageBox.Show("variazione: " + dati.UpdateFasi + " " + dati.Risposta + " " + dati.ExtraData[0] + dati.ExtraData[1]);
        }
        /// <summary>
        /// Exe name of the managed program, from the exe= argument; used for the version lookup and
        /// the process search.
        /// </summary>
        private string nomeFileExe;
        private string nomeProgramma;
        /// <summary>
        /// Used both as the registry subkey under HKLM\SOFTWARE and as the default install folder
        /// under Program Files (x86).
        /// </summary>
        private string nomeCartellaDestinazione;
        /// <summary>
        /// Toggled by Alt+F; decides whether AnnullaStep re-enables the type buttons.
        /// </summary>
        private bool abilitaCambioTipo = false;

        /// <summary>
        /// Set by vis=true; makes the constructor switch to manual visible mode.
        /// </summary>
        private bool abilitaForm = false;
        /// <summary>
        /// Backing value for Progress, kept within 0 to 100 once the progress bar exists.
        /// </summary>
        private int progresso = 0;


        /// <summary>
        /// Imports the Windows InternetGetConnectedState function from wininet.dll.
        /// </summary>
        [DllImport("wininet.dll", EntryPoint = "InternetGetConnectedState")]
        private extern static bool InternetGetConnectedState(out int Description, int ReservedValue);
        public static bool IsConnectedToInternet()
        {
            int description;
            // Returns whether Windows reports a connection; the flags in description are
            // discarded.
            return InternetGetConnectedState(out description, 0);
        }
    }
}
