' Holds one user record as plain properties with no behaviour: identity, company link, personal
' details, login fields, account state and permission flags. Each property starts at an empty or
' zero default, so the string properties never read as Nothing until something assigns them.
Imports UtilityJson
Public Class utente_db

    Public Property IdUtente As Integer = 0
    ''' <summary>
    ''' Assigning Nothing to a value type gives its default, so Guid starts as Guid.Empty and the
    ''' Date properties start at the Date default rather than a null.
    ''' </summary>
    Public Property Guid As Guid = Nothing
    Public Property IdAzienda As Integer = 0
    Public Property Nome As String = ""
    Public Property Cognome As String = ""
    Public Property DataNascita As Date = Nothing
    Public Property Indirizzo As String = ""
    Public Property Citta As String = ""
    Public Property Provincia As String = ""
    Public Property Cap As String = ""
    Public Property Qualifica As String = ""
    Public Property UserName As String = ""
    Public Property password As String = ""
    Public Property EMail As String = ""
    Public Property Eliminato As Boolean = False
    Public Property Expirtime As Integer = 0
    Public Property Lastlogin As String = ""
    Public Property Scadenza As String = ""
    Public Property DSNToUse As String = ""
    Public Property ManageUsers As Boolean = False
    Public Property NumModalitaDA As Integer = 0
    Public Property ScadenzaModDA As Date = Nothing
    Public Property RegisterId As String = ""
    Public Property Enabled As Boolean = False
    Public Property Culture As String = ""
    Public Property InvioUltimoriepilogoGiornaliero As Date = Nothing
    Public Property DBVersion As Integer = 0
    Public Property AccessLevel As Integer = 0

    Public Property admin As Boolean = False
    Public Property isARD As Boolean = False
    Public Property jsAdmin As Boolean = False
    Public Property NomeAzienda As String = ""

End Class
