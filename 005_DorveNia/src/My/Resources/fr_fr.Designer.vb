Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  Classe di risorse fortemente tipizzata per la ricerca di stringhe localizzate e così via.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class fr_fr
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Restituisce l'istanza di ResourceManager nella cache utilizzata da questa classe.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DorveNia.fr-fr", GetType(fr_fr).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Esegue l'override della proprietà CurrentUICulture del thread corrente per tutte le
        '''  ricerche di risorse eseguite utilizzando questa classe di risorse fortemente tipizzata.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuova versione software diponibile.
        '''</summary>
        Friend Shared ReadOnly Property aggiornamento_disponibile() As String
            Get
                Return ResourceManager.GetString("aggiornamento_disponibile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Annulla.
        '''</summary>
        Friend Shared ReadOnly Property Annulla() As String
            Get
                Return ResourceManager.GetString("Annulla", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attendere il riavvio del programma...
        '''</summary>
        Friend Shared ReadOnly Property attendere_riavvio() As String
            Get
                Return ResourceManager.GetString("attendere_riavvio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attenzione.
        '''</summary>
        Friend Shared ReadOnly Property Attenzione() As String
            Get
                Return ResourceManager.GetString("Attenzione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Azienda.
        '''</summary>
        Friend Shared ReadOnly Property Azienda() As String
            Get
                Return ResourceManager.GetString("Azienda", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice azienda non valido. Il codice deve essere alfanumerico o numerico.
        '''</summary>
        Friend Shared ReadOnly Property azz_nonumber() As String
            Get
                Return ResourceManager.GetString("azz_nonumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prefisso codice azienda ricarica refill non valido.
        '''</summary>
        Friend Shared ReadOnly Property azz_noprefix() As String
            Get
                Return ResourceManager.GetString("azz_noprefix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice azienda deve essere diverso dal codice ricerca remota.
        '''</summary>
        Friend Shared ReadOnly Property azz_uguale_ric() As String
            Get
                Return ResourceManager.GetString("azz_uguale_ric", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Annulla.
        '''</summary>
        Friend Shared ReadOnly Property btnAnnullaProfilo() As String
            Get
                Return ResourceManager.GetString("btnAnnullaProfilo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a OK.
        '''</summary>
        Friend Shared ReadOnly Property btnConfermaProfilo() As String
            Get
                Return ResourceManager.GetString("btnConfermaProfilo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Cambio gestore.
        '''</summary>
        Friend Shared ReadOnly Property Cambio_gestore() As String
            Get
                Return ResourceManager.GetString("Cambio_gestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Leggi Dati.
        '''</summary>
        Friend Shared ReadOnly Property carica() As String
            Get
                Return ResourceManager.GetString("carica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Utilizza Sistema di Deconto.
        '''</summary>
        Friend Shared ReadOnly Property chkAbilitaDeconto() As String
            Get
                Return ResourceManager.GetString("chkAbilitaDeconto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Clone Card.
        '''</summary>
        Friend Shared ReadOnly Property Clone_card_bi() As String
            Get
                Return ResourceManager.GetString("Clone_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Accedi.
        '''</summary>
        Friend Shared ReadOnly Property cmdAccedi() As String
            Get
                Return ResourceManager.GetString("cmdAccedi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Aggiorna versione.
        '''</summary>
        Friend Shared ReadOnly Property cmdAggiornaFW() As String
            Get
                Return ResourceManager.GetString("cmdAggiornaFW", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Azzera Contatori.
        '''</summary>
        Friend Shared ReadOnly Property cmdAzzeraContatori() As String
            Get
                Return ResourceManager.GetString("cmdAzzeraContatori", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Azzera Deconto.
        '''</summary>
        Friend Shared ReadOnly Property cmdAzzeraDeconto() As String
            Get
                Return ResourceManager.GetString("cmdAzzeraDeconto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Reimposta Valori Di Fabbrica.
        '''</summary>
        Friend Shared ReadOnly Property cmdHardReset() As String
            Get
                Return ResourceManager.GetString("cmdHardReset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Reimposta Gestore Fisso.
        '''</summary>
        Friend Shared ReadOnly Property cmdResetGestore() As String
            Get
                Return ResourceManager.GetString("cmdResetGestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice gestore non valido.
        '''</summary>
        Friend Shared ReadOnly Property codice_gestore_ko() As String
            Get
                Return ResourceManager.GetString("codice_gestore_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice gestore.
        '''</summary>
        Friend Shared ReadOnly Property CodiceGestore() As String
            Get
                Return ResourceManager.GetString("CodiceGestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Cognome.
        '''</summary>
        Friend Shared ReadOnly Property Cognome() As String
            Get
                Return ResourceManager.GetString("Cognome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Comando sconosciuto.
        '''</summary>
        Friend Shared ReadOnly Property comando_sconosciuto() As String
            Get
                Return ResourceManager.GetString("comando_sconosciuto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Conferma.
        '''</summary>
        Friend Shared ReadOnly Property conferma() As String
            Get
                Return ResourceManager.GetString("conferma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Eliminare la configurazione %1%?.
        '''</summary>
        Friend Shared ReadOnly Property conferma_elimin_conf() As String
            Get
                Return ResourceManager.GetString("conferma_elimin_conf", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Confermare Reimposta Valori di Fabbrica.
        '''</summary>
        Friend Shared ReadOnly Property conferma_reset() As String
            Get
                Return ResourceManager.GetString("conferma_reset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Confermare il cambio codice gestore.
        '''</summary>
        Friend Shared ReadOnly Property confermacodicegestore() As String
            Get
                Return ResourceManager.GetString("confermacodicegestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valori errati o mancanti. Correggere i parametri e ripetere.
        '''</summary>
        Friend Shared ReadOnly Property corregere_parametri() As String
            Get
                Return ResourceManager.GetString("corregere_parametri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Attivazione sconto non impostato.
        '''</summary>
        Friend Shared ReadOnly Property cut_notset() As String
            Get
                Return ResourceManager.GetString("cut_notset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scheda validata.
        '''</summary>
        Friend Shared ReadOnly Property device_gestiti() As String
            Get
                Return ResourceManager.GetString("device_gestiti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuova versione iFW disponibile.
        '''</summary>
        Friend Shared ReadOnly Property diponibile_fw() As String
            Get
                Return ResourceManager.GetString("diponibile_fw", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dispositivo non valido.
        '''</summary>
        Friend Shared ReadOnly Property dispositivo_nonvalido() As String
            Get
                Return ResourceManager.GetString("dispositivo_nonvalido", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica connessione dispositivo.
        '''</summary>
        Friend Shared ReadOnly Property dispositivo_riavvio() As String
            Get
                Return ResourceManager.GetString("dispositivo_riavvio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore.
        '''</summary>
        Friend Shared ReadOnly Property Errore() As String
            Get
                Return ResourceManager.GetString("Errore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile comunicare col device.
        '''</summary>
        Friend Shared ReadOnly Property errore_comunicazione_d() As String
            Get
                Return ResourceManager.GetString("errore_comunicazione_d", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore trasmissione.
        '''</summary>
        Friend Shared ReadOnly Property errore_trasmissione() As String
            Get
                Return ResourceManager.GetString("errore_trasmissione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esci.
        '''</summary>
        Friend Shared ReadOnly Property Esci() As String
            Get
                Return ResourceManager.GetString("Esci", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esegui.
        '''</summary>
        Friend Shared ReadOnly Property esegui() As String
            Get
                Return ResourceManager.GetString("esegui", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Errore di esportazione.
        '''</summary>
        Friend Shared ReadOnly Property esportazione_ko() As String
            Get
                Return ResourceManager.GetString("esportazione_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esportazione eseguita.
        '''</summary>
        Friend Shared ReadOnly Property esportazione_ok() As String
            Get
                Return ResourceManager.GetString("esportazione_ok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione del Firmware del device non compatibile (%1%).
        '''</summary>
        Friend Shared ReadOnly Property fw_noncompatibile() As String
            Get
                Return ResourceManager.GetString("fw_noncompatibile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il software gestionale non è compatibile con la versione del firmware del device.
        '''Sarà necessario aggiornare il fw del device alla versione compatibile %1%.
        '''.
        '''</summary>
        Friend Shared ReadOnly Property fw_noncompatibile_aggiornamento() As String
            Get
                Return ResourceManager.GetString("fw_noncompatibile_aggiornamento", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il file selezionato non è valido.
        '''</summary>
        Friend Shared ReadOnly Property fwfile_notvalid() As String
            Get
                Return ResourceManager.GetString("fwfile_notvalid", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il file di firmware non è compatibile con il modello selezionato.
        '''</summary>
        Friend Shared ReadOnly Property fwmodel_non_compatibile() As String
            Get
                Return ResourceManager.GetString("fwmodel_non_compatibile", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice gestore.
        '''</summary>
        Friend Shared ReadOnly Property gestore() As String
            Get
                Return ResourceManager.GetString("gestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice gestore errato, confermare l&apos;eliminazione della configurazione sulla MDBUSB?.
        '''</summary>
        Friend Shared ReadOnly Property gestore_errato() As String
            Get
                Return ResourceManager.GetString("gestore_errato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Gestore non valido.
        '''</summary>
        Friend Shared ReadOnly Property gestore_ko() As String
            Get
                Return ResourceManager.GetString("gestore_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il codice gestore impostato non coincide con quello memorizzato sulla MDBUSB. Premere la pulsante VERIFICA per identificare il corretto codice gestore.
        '''</summary>
        Friend Shared ReadOnly Property gestore_non_coincide() As String
            Get
                Return ResourceManager.GetString("gestore_non_coincide", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Setup.
        '''</summary>
        Friend Shared ReadOnly Property grpConfigurazione() As String
            Get
                Return ResourceManager.GetString("grpConfigurazione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametri di deconto.
        '''</summary>
        Friend Shared ReadOnly Property grpDeconto() As String
            Get
                Return ResourceManager.GetString("grpDeconto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Informazioni device.
        '''</summary>
        Friend Shared ReadOnly Property grpInfodevice() As String
            Get
                Return ResourceManager.GetString("grpInfodevice", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Informazioni utente.
        '''</summary>
        Friend Shared ReadOnly Property grpInfoUtente() As String
            Get
                Return ResourceManager.GetString("grpInfoUtente", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Configurazione.
        '''</summary>
        Friend Shared ReadOnly Property grpModalita() As String
            Get
                Return ResourceManager.GetString("grpModalita", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Parametri.
        '''</summary>
        Friend Shared ReadOnly Property grpParametri() As String
            Get
                Return ResourceManager.GetString("grpParametri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Modalità di accesso al server.
        '''</summary>
        Friend Shared ReadOnly Property grpServerLogin() As String
            Get
                Return ResourceManager.GetString("grpServerLogin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Impossibile programmare il dispositivo.
        '''</summary>
        Friend Shared ReadOnly Property impossibile_programmare() As String
            Get
                Return ResourceManager.GetString("impossibile_programmare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Informazione.
        '''</summary>
        Friend Shared ReadOnly Property Informazione() As String
            Get
                Return ResourceManager.GetString("Informazione", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nome profilo non inserito.
        '''</summary>
        Friend Shared ReadOnly Property inserire_nome_profilo() As String
            Get
                Return ResourceManager.GetString("inserire_nome_profilo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Invio in corso.
        '''</summary>
        Friend Shared ReadOnly Property invio_in_corso() As String
            Get
                Return ResourceManager.GetString("invio_in_corso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Verifica.
        '''</summary>
        Friend Shared ReadOnly Property Label13() As String
            Get
                Return ResourceManager.GetString("Label13", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Cambio.
        '''</summary>
        Friend Shared ReadOnly Property Label14() As String
            Get
                Return ResourceManager.GetString("Label14", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Leggi dati.
        '''</summary>
        Friend Shared ReadOnly Property Label15() As String
            Get
                Return ResourceManager.GetString("Label15", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Reset.
        '''</summary>
        Friend Shared ReadOnly Property Label16() As String
            Get
                Return ResourceManager.GetString("Label16", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Check firmw. lettore.
        '''</summary>
        Friend Shared ReadOnly Property Label18() As String
            Get
                Return ResourceManager.GetString("Label18", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Utilizza il numero di telefono indicato in fase di iscrizione.
        '''</summary>
        Friend Shared ReadOnly Property Label1Telefono() As String
            Get
                Return ResourceManager.GetString("Label1Telefono", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Programma.
        '''</summary>
        Friend Shared ReadOnly Property Label2() As String
            Get
                Return ResourceManager.GetString("Label2", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Versione.
        '''</summary>
        Friend Shared ReadOnly Property Label24() As String
            Get
                Return ResourceManager.GetString("Label24", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Descrizione profilo:.
        '''</summary>
        Friend Shared ReadOnly Property lblDescrizioneProfilo() As String
            Get
                Return ResourceManager.GetString("lblDescrizioneProfilo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nome profilo:.
        '''</summary>
        Friend Shared ReadOnly Property lblNomeProfilo() As String
            Get
                Return ResourceManager.GetString("lblNomeProfilo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esegui.
        '''</summary>
        Friend Shared ReadOnly Property Leggi() As String
            Get
                Return ResourceManager.GetString("Leggi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettura in corso.
        '''</summary>
        Friend Shared ReadOnly Property lettura_in_corso() As String
            Get
                Return ResourceManager.GetString("lettura_in_corso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice macchina non valido, verificare di inserire 16 caratteri alfanumerico o esadecimali.
        '''</summary>
        Friend Shared ReadOnly Property limit_codice_macchina() As String
            Get
                Return ResourceManager.GetString("limit_codice_macchina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lingua.
        '''</summary>
        Friend Shared ReadOnly Property Lingua() As String
            Get
                Return ResourceManager.GetString("Lingua", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Annullare l&apos;operazione in corso..
        '''</summary>
        Friend Shared ReadOnly Property lo_faccio_web() As String
            Get
                Return ResourceManager.GetString("lo_faccio_web", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a I campi con * sono obbligatori, compilali e richiedi nuovamente.
        '''</summary>
        Friend Shared ReadOnly Property lo_faccio_web_clienti() As String
            Get
                Return ResourceManager.GetString("lo_faccio_web_clienti", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Si è verificato un errore. Correggere i dati e riprovare oppure contattare il nostro servizio clienti al numero %1%.
        '''</summary>
        Friend Shared ReadOnly Property lo_faccio_web_correggere() As String
            Get
                Return ResourceManager.GetString("lo_faccio_web_correggere", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Programma di gestione impostazioni configuratore Value Card.
        '''</summary>
        Friend Shared ReadOnly Property Main_title() As String
            Get
                Return ResourceManager.GetString("Main_title", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Monouso.
        '''</summary>
        Friend Shared ReadOnly Property Monouso_card_bi() As String
            Get
                Return ResourceManager.GetString("Monouso_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Dati non presenti per la trasmissione.
        '''</summary>
        Friend Shared ReadOnly Property no_data_x_write() As String
            Get
                Return ResourceManager.GetString("no_data_x_write", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nome.
        '''</summary>
        Friend Shared ReadOnly Property Nome() As String
            Get
                Return ResourceManager.GetString("Nome", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Non effettuare disconnessioni durante la trasmissione USB.
        '''</summary>
        Friend Shared ReadOnly Property non_disconnettere_usb() As String
            Get
                Return ResourceManager.GetString("non_disconnettere_usb", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Il Telefono è già associato ad un cliente.
        '''</summary>
        Friend Shared ReadOnly Property numero_gia_associato() As String
            Get
                Return ResourceManager.GetString("numero_gia_associato", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Numero telefono non valido.
        '''</summary>
        Friend Shared ReadOnly Property numero_ko() As String
            Get
                Return ResourceManager.GetString("numero_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuovo Codice Gestore non valido.
        '''</summary>
        Friend Shared ReadOnly Property nuovo_gestore_ko() As String
            Get
                Return ResourceManager.GetString("nuovo_gestore_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Nuovo Codice Gestore.
        '''</summary>
        Friend Shared ReadOnly Property NuovoCodiceGestore() As String
            Get
                Return ResourceManager.GetString("NuovoCodiceGestore", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Ok.
        '''</summary>
        Friend Shared ReadOnly Property ok() As String
            Get
                Return ResourceManager.GetString("ok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Operatore.
        '''</summary>
        Friend Shared ReadOnly Property Operatore_card_bi() As String
            Get
                Return ResourceManager.GetString("Operatore_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Operazione eseguita con successo.
        '''</summary>
        Friend Shared ReadOnly Property operazione_ok() As String
            Get
                Return ResourceManager.GetString("operazione_ok", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Password non corretta, riprovare.
        '''</summary>
        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Postpagata.
        '''</summary>
        Friend Shared ReadOnly Property Postpagata_card_bi() As String
            Get
                Return ResourceManager.GetString("Postpagata_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prepagata.
        '''</summary>
        Friend Shared ReadOnly Property Prepagata_card_bi() As String
            Get
                Return ResourceManager.GetString("Prepagata_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Programma.
        '''</summary>
        Friend Shared ReadOnly Property Programma() As String
            Get
                Return ResourceManager.GetString("Programma", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Installazione client connesso alla rete.
        '''</summary>
        Friend Shared ReadOnly Property rdoClient() As String
            Get
                Return ResourceManager.GetString("rdoClient", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Installazione server senza connessione di rete.
        '''</summary>
        Friend Shared ReadOnly Property rdoServer() As String
            Get
                Return ResourceManager.GetString("rdoServer", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Lettore.
        '''</summary>
        Friend Shared ReadOnly Property Reader_card_bi() As String
            Get
                Return ResourceManager.GetString("Reader_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice ricarica non valido. Il codice deve essere alfanumerico o numerico.
        '''</summary>
        Friend Shared ReadOnly Property ricarica_nonumber() As String
            Get
                Return ResourceManager.GetString("ricarica_nonumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prefisso codice azienda per la ricerca remota non valido.
        '''</summary>
        Friend Shared ReadOnly Property ricarica_noprefix() As String
            Get
                Return ResourceManager.GetString("ricarica_noprefix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Riprovare.
        '''</summary>
        Friend Shared ReadOnly Property Riprovare() As String
            Get
                Return ResourceManager.GetString("Riprovare", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Selezionare il numero del cliente o utilizzare il codice web indicato nella brochure clienti..
        '''</summary>
        Friend Shared ReadOnly Property scegli_numero_o_web() As String
            Get
                Return ResourceManager.GetString("scegli_numero_o_web", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Scrittura in corso.
        '''</summary>
        Friend Shared ReadOnly Property scrittura_in_corso() As String
            Get
                Return ResourceManager.GetString("scrittura_in_corso", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a SECONDI CREDITO AGGIUNTIVI.
        '''</summary>
        Friend Shared ReadOnly Property secondi() As String
            Get
                Return ResourceManager.GetString("secondi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Server non disponibile nel momento.
        '''</summary>
        Friend Shared ReadOnly Property server_ko() As String
            Get
                Return ResourceManager.GetString("server_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Portale nuvola non disponibile.
        '''</summary>
        Friend Shared ReadOnly Property server_noportal() As String
            Get
                Return ResourceManager.GetString("server_noportal", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Servizio temporaneamente non disponibile. Preghiamo riprovare più tardi.
        '''</summary>
        Friend Shared ReadOnly Property servizio_ko() As String
            Get
                Return ResourceManager.GetString("servizio_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Setup.
        '''</summary>
        Friend Shared ReadOnly Property Setup_card_bi() As String
            Get
                Return ResourceManager.GetString("Setup_card_bi", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Solo Numeri.
        '''</summary>
        Friend Shared ReadOnly Property solo_numeri() As String
            Get
                Return ResourceManager.GetString("solo_numeri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Soluzioni.
        '''</summary>
        Friend Shared ReadOnly Property Soluzioni() As String
            Get
                Return ResourceManager.GetString("Soluzioni", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice sottogestore non valido. Il codice deve essere alfanumerico o numerico.
        '''</summary>
        Friend Shared ReadOnly Property sotto_nonumber() As String
            Get
                Return ResourceManager.GetString("sotto_nonumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prefisso codice sotto gestore non valido.
        '''</summary>
        Friend Shared ReadOnly Property sotto_noprefix() As String
            Get
                Return ResourceManager.GetString("sotto_noprefix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Codice statistica non valido. Il codice deve essere alfanumerico o numerico.
        '''</summary>
        Friend Shared ReadOnly Property stat_nonumber() As String
            Get
                Return ResourceManager.GetString("stat_nonumber", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Prefisso codice statistica non valido.
        '''</summary>
        Friend Shared ReadOnly Property stat_noprefix() As String
            Get
                Return ResourceManager.GetString("stat_noprefix", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a numero di telefono indicato in fase di registrazione del telefonino. Deve essere completo: %1% seguito dal #.
        '''</summary>
        Friend Shared ReadOnly Property Telefono_explain() As String
            Get
                Return ResourceManager.GetString("Telefono_explain", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Telefono utilizzato.
        '''</summary>
        Friend Shared ReadOnly Property TelefonoSIM() As String
            Get
                Return ResourceManager.GetString("TelefonoSIM", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Configurazione GSM Card.
        '''</summary>
        Friend Shared ReadOnly Property Titolo_tree() As String
            Get
                Return ResourceManager.GetString("Titolo_tree", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Seleziona..
        '''</summary>
        Friend Shared ReadOnly Property TitoloAvvio() As String
            Get
                Return ResourceManager.GetString("TitoloAvvio", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Apri.
        '''</summary>
        Friend Shared ReadOnly Property toolTipApri() As String
            Get
                Return ResourceManager.GetString("toolTipApri", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Elimina.
        '''</summary>
        Friend Shared ReadOnly Property toolTipElimina() As String
            Get
                Return ResourceManager.GetString("toolTipElimina", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Esporta.
        '''</summary>
        Friend Shared ReadOnly Property toolTipEsporta() As String
            Get
                Return ResourceManager.GetString("toolTipEsporta", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Salva.
        '''</summary>
        Friend Shared ReadOnly Property toolTipSalva() As String
            Get
                Return ResourceManager.GetString("toolTipSalva", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a User non valido o password non valida.
        '''</summary>
        Friend Shared ReadOnly Property user_pass_ko() As String
            Get
                Return ResourceManager.GetString("user_pass_ko", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Username.
        '''</summary>
        Friend Shared ReadOnly Property username() As String
            Get
                Return ResourceManager.GetString("username", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Valori di fabbrica reset impostazioni valide.
        '''</summary>
        Friend Shared ReadOnly Property valori_fabbrica() As String
            Get
                Return ResourceManager.GetString("valori_fabbrica", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Verificare la connessione Internet.
        '''</summary>
        Friend Shared ReadOnly Property verificare_internet() As String
            Get
                Return ResourceManager.GetString("verificare_internet", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Correggere i minuti: il minuto di rilevazione della macchina non può essere uguale alla somma dei due minuti di trasmissione-ricezione commerciali.
        '''</summary>
        Friend Shared ReadOnly Property volere_minuto() As String
            Get
                Return ResourceManager.GetString("volere_minuto", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi aggiornare il firmware?.
        '''</summary>
        Friend Shared ReadOnly Property vuoi_aggiornare_fw() As String
            Get
                Return ResourceManager.GetString("vuoi_aggiornare_fw", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Cerca una stringa localizzata simile a Vuoi continuare?.
        '''</summary>
        Friend Shared ReadOnly Property vuoi_continuare() As String
            Get
                Return ResourceManager.GetString("vuoi_continuare", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
