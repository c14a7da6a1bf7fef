namespace Updater
{
    /// <summary>applicazioni gestite: il numero passa a UpdateManager come argomento idapp=</summary>
    public enum IdApplicazione
    {
        iVending = 0,
        iVengingExpress = 1,
        iVendingStoreExpress = 2,
        iVendingStore = 3,
        UpdateManager = 4,
        DorveNia = 5
    }

    /// <summary>fasi di un aggiornamento, nell'ordine in cui il programma le chiede</summary>
    public enum UpdateFasi
    {
        ControllaAggiornamenti = 0,
        ForzaRicontrollaAggiornamenti = 1,
        ScaricaAggiornamenti = 2,
        IniziaDecompressione = 3,
        Installa = 4,
        RichiediInfo = 5
    }

    public enum UpdateComandi
    {
        Normale = 0,
        GetUpdateMangerProcessID = 1,
        NewUpdateManagerProcess = 2,
        Cancella = 3,
        IdClienteWeb = 4
    }

    public enum Risposte
    {
        Attendere = 0,
        Successo = 1,
        Fallito = 2
    }
}
