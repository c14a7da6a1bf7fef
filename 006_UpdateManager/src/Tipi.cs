/*
 * Shared enums for the update steps and logging, and the delegate DownloaderFile uses to report
 * download progress.
 */
namespace UpdateManager
{
    /// <summary>a che punto e' l'aggiornamento</summary>
    public enum StatoAttuale
    {
        Niente,
        ControllandoAggiornamenti,
        FineControllandoAggiornamenti,
        Scaricamento,
        FineScaricamento,
        Decomprimendo,
        FineDecomprimendo,
        Installazione,
        FineInstallazione
    }

    public enum LoggerTipo
    {
        Info,
        Debug,
        Error
    }

    /// <summary>
    /// DownloaderFile raises InCorso with the percentage and file name, Successo with 100 and the
    /// ServerData as payload, and Fallito with -1 and the error message.
    /// </summary>
    public enum ProgressStatus
    {
        InCorso,
        Successo,
        Fallito
    }

    /// <summary>avanzamento del download; payload: l'eccezione se Fallito</summary>
    public delegate void ProgressChangedHandler(int percentDone, string extraStatus, ProgressStatus status, object payload);
}
