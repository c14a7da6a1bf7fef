' Defines the SOAP payload types and async completion arguments for an XML web service client.
' ServiceAuthHeader carries credentials in the SOAP header. The profilo, device, SVdevice and
' utente classes map public properties to XML elements in one fixed namespace through
' XmlSerializer. Each *CompletedEventArgs class receives the raw response values as an Object
' array from its Friend constructor, and exposes them as typed properties by position after
' checking for failure or cancellation. Every class is Partial, so members added in another
' partial declaration merge with these. Option Strict Off permits implicit narrowing and late
' binding throughout.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace widuserver
    
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://alsadex.it/"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://alsadex.it/", IsNullable:=false)>  _
    Partial Public Class ServiceAuthHeader
        Inherits System.Web.Services.Protocols.SoapHeader
        
        ''' <summary>
        ''' Backing store for the username property. XmlSerializer reads and writes the public
        ''' property, not this private field, so the element on the wire is named "username". The
        ''' Serializable attribute makes runtime (field-based) serialization use this field name
        ''' instead, so renaming it breaks that form of persisted data but not the XML.
        ''' </summary>
        Private usernameField As String
        
        ''' <summary>
        ''' Holds the password exactly as assigned; it is emitted as the text of the password
        ''' element inside the SOAP header. A Nothing value makes XmlSerializer omit the element
        ''' rather than send an empty one.
        ''' </summary>
        Private passwordField As String
        
        ''' <summary>
        ''' Catch-all for attributes on the header element that match no declared member. Because
        ''' the property carries XmlAnyAttribute, unknown attributes received on the header are kept
        ''' here and written back out on the next serialization. The field stays Nothing when there
        ''' were none.
        ''' </summary>
        Private anyAttrField() As System.Xml.XmlAttribute
        
        '''<remarks/>
        Public Property username() As String
            Get
                ' Plain pass-through with no trimming or validation, so the service receives
                ' exactly what the caller stored.
                Return Me.usernameField
            End Get
            Set
                ' Assigning Nothing is allowed; the header is then serialized without a username
                ' element.
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property password() As String
            Get
                ' Returns the stored reference unchanged; no copy or masking happens.
                Return Me.passwordField
            End Get
            Set
                ' No length or format check is made here; any string, including an empty one, is
                ' passed to the service as given.
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAnyAttributeAttribute()>  _
        Public Property AnyAttr() As System.Xml.XmlAttribute()
            Get
                ' Returns the live array, not a copy, so editing its elements changes what will be
                ' serialized.
                Return Me.anyAttrField
            End Get
            Set
                ' Replacing the array drops any attributes kept from a previous deserialization;
                ' setting Nothing removes them all from the output.
                Me.anyAttrField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://alsadex.it/")>  _
    Partial Public Class profilo
        
        ''' <summary>
        ''' Value-type fields in this class have no matching *Specified flag, so XmlSerializer
        ''' always writes them. An unset Boolean therefore goes out as false, and the receiver
        ''' cannot tell it apart from an explicit false.
        ''' </summary>
        Private abilitaStatisticheField As Boolean
        
        ''' <summary>
        ''' Integer fields default to 0 and are always serialized. On deserialization, a missing
        ''' element leaves the value at 0 rather than raising an error.
        ''' </summary>
        Private costo_statisticheField As Integer
        
        ''' <summary>
        ''' Held as a whole number; any fractional amount must already be scaled or rounded by
        ''' whoever fills it.
        ''' </summary>
        Private costo_serviziField As Integer
        
        ''' <summary>
        ''' Same rule as the other Integer fields: an absent element reads back as 0, and an unset
        ''' one is sent as 0.
        ''' </summary>
        Private costo_mensileField As Integer
        
        ''' <summary>
        ''' Ordine is a String here, not a number, so any sorting by it compares text; for example
        ''' "10" sorts before "9".
        ''' </summary>
        Private ordineField As String
        
        ''' <summary>
        ''' String fields are reference types, so a Nothing value is left out of the XML entirely,
        ''' and an absent element reads back as Nothing.
        ''' </summary>
        Private descrizioneField As String
        
        ''' <summary>
        ''' Nome is serialized under the property name, because no XmlElement attribute renames it;
        ''' renaming the property changes the wire contract.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' Integer identifier that defaults to 0. A profilo received without this element looks
        ''' identical to one whose id really is 0.
        ''' </summary>
        Private idProfiloField As Integer
        
        '''<remarks/>
        Public Property AbilitaStatistiche() As Boolean
            Get
                ' No derived logic; the getter returns exactly what the serializer or caller last
                ' stored.
                Return Me.abilitaStatisticheField
            End Get
            Set
                ' Setter performs no range or consistency check against the cost fields.
                Me.abilitaStatisticheField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Costo_statistiche() As Integer
            Get
                ' Returned as stored; negative values pass through unchanged.
                Return Me.costo_statisticheField
            End Get
            Set
                Me.costo_statisticheField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Costo_servizi() As Integer
            Get
                Return Me.costo_serviziField
            End Get
            Set
                Me.costo_serviziField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Costo_mensile() As Integer
            Get
                Return Me.costo_mensileField
            End Get
            Set
                Me.costo_mensileField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Ordine() As String
            Get
                Return Me.ordineField
            End Get
            Set
                Me.ordineField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdProfilo() As Integer
            Get
                ' Plain accessor; the same identifier also appears as device.IdProfilo, and
                ' nothing here keeps the two in sync.
                Return Me.idProfiloField
            End Get
            Set
                Me.idProfiloField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://alsadex.it/"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(SVdevice))>  _
    Partial Public Class device
        
        ''' <summary>
        ''' The XmlInclude on device tells XmlSerializer about SVdevice, so an SVdevice placed where
        ''' a device is declared is written with an xsi:type marker and read back as SVdevice rather
        ''' than being cut down to device.
        ''' </summary>
        Private iMEIField As String
        
        ''' <summary>
        ''' Stored as text, so leading zeros and non-digit characters survive a round trip
        ''' unchanged.
        ''' </summary>
        Private iMSIField As String
        
        Private prefissoSIMField As String
        
        ''' <summary>
        ''' Integer identifiers in device default to 0 and are always emitted, because no *Specified
        ''' companion exists.
        ''' </summary>
        Private idPrefissoSIMField As Integer
        
        ''' <summary>
        ''' Declared Integer here, while utente.IdUtente is a String; passing a value between the
        ''' two needs an explicit parse or format.
        ''' </summary>
        Private idUtenteField As Integer
        
        ''' <summary>
        ''' Date fields default to DateTime.MinValue when never set or absent from the response, and
        ''' are always written. An unset date is therefore sent as the minimum date, not omitted.
        ''' </summary>
        Private dataUltimaRicaricaField As Date
        
        ''' <summary>
        ''' Same Date rule: check for DateTime.MinValue before treating the value as a real
        ''' deadline.
        ''' </summary>
        Private prossimaScadenzaRTUField As Date
        
        Private prossimaScadenzaWEBField As Date
        
        ''' <summary>
        ''' Boolean flags follow the always-serialized rule, so false is sent even when the caller
        ''' never assigned it.
        ''' </summary>
        Private simIntegrataField As Boolean
        
        Private modelloField As String
        
        ''' <summary>
        ''' Plain text carried alongside IdProfilo; nothing in this class derives one from the
        ''' other.
        ''' </summary>
        Private descrizioneProfiloField As String
        
        ''' <summary>
        ''' Defaults to 0 when absent, like the other Integer identifiers.
        ''' </summary>
        Private idLocazioneField As Integer
        
        Private idProfiloField As Integer
        
        Private idDispositivoField As Integer
        
        Private idAziendaField As Integer
        
        Private idProprietarioField As Integer
        
        ''' <summary>
        ''' Text that accompanies the blocked state; no rule here ties it to Bloccato or DataBlocco.
        ''' </summary>
        Private notaBloccoField As String
        
        ''' <summary>
        ''' An unset block date serializes as DateTime.MinValue even when Bloccato is false.
        ''' </summary>
        Private dataBloccoField As Date
        
        Private dataProduzioneField As Date
        
        Private dataAttivazioneField As Date
        
        ''' <summary>
        ''' Independent of DataBlocco and NotaBlocco; setting it does not update either.
        ''' </summary>
        Private bloccatoField As Boolean
        
        ''' <summary>
        ''' Always serialized; false is indistinguishable from "not provided".
        ''' </summary>
        Private attivoWebField As Boolean
        
        Private datavenditaField As Date
        
        Private telefonoSimField As String
        
        Private idSimField As Integer
        
        Private versioneSWField As String
        
        Private versioneFWField As String
        
        Private codiceDeviceField As String
        
        ''' <summary>
        ''' Last base member. When an SVdevice is serialized, every device element is written before
        ''' any SVdevice element, so the order of the base properties affects the subclass payload
        ''' too.
        ''' </summary>
        Private serialeField As String
        
        '''<remarks/>
        Public Property IMEI() As String
            Get
                ' Element name on the wire is "IMEI", taken from the property name.
                Return Me.iMEIField
            End Get
            Set
                ' No format or length validation; the service receives the string exactly as set.
                Me.iMEIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IMSI() As String
            Get
                Return Me.iMSIField
            End Get
            Set
                Me.iMSIField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoSIM() As String
            Get
                Return Me.prefissoSIMField
            End Get
            Set
                Me.prefissoSIMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdPrefissoSIM() As Integer
            Get
                Return Me.idPrefissoSIMField
            End Get
            Set
                Me.idPrefissoSIMField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdUtente() As Integer
            Get
                Return Me.idUtenteField
            End Get
            Set
                Me.idUtenteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataUltimaRicarica() As Date
            Get
                ' Returns DateTime.MinValue if the response carried no such element.
                Return Me.dataUltimaRicaricaField
            End Get
            Set
                Me.dataUltimaRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProssimaScadenzaRTU() As Date
            Get
                Return Me.prossimaScadenzaRTUField
            End Get
            Set
                Me.prossimaScadenzaRTUField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ProssimaScadenzaWEB() As Date
            Get
                Return Me.prossimaScadenzaWEBField
            End Get
            Set
                Me.prossimaScadenzaWEBField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property SimIntegrata() As Boolean
            Get
                Return Me.simIntegrataField
            End Get
            Set
                Me.simIntegrataField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Modello() As String
            Get
                Return Me.modelloField
            End Get
            Set
                Me.modelloField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DescrizioneProfilo() As String
            Get
                Return Me.descrizioneProfiloField
            End Get
            Set
                Me.descrizioneProfiloField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdLocazione() As Integer
            Get
                Return Me.idLocazioneField
            End Get
            Set
                Me.idLocazioneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdProfilo() As Integer
            Get
                ' Plain accessor with no lookup into profilo; resolving the profile is up to the
                ' caller.
                Return Me.idProfiloField
            End Get
            Set
                Me.idProfiloField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdDispositivo() As Integer
            Get
                Return Me.idDispositivoField
            End Get
            Set
                Me.idDispositivoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdAzienda() As Integer
            Get
                Return Me.idAziendaField
            End Get
            Set
                Me.idAziendaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdProprietario() As Integer
            Get
                Return Me.idProprietarioField
            End Get
            Set
                Me.idProprietarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NotaBlocco() As String
            Get
                Return Me.notaBloccoField
            End Get
            Set
                Me.notaBloccoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataBlocco() As Date
            Get
                Return Me.dataBloccoField
            End Get
            Set
                Me.dataBloccoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataProduzione() As Date
            Get
                Return Me.dataProduzioneField
            End Get
            Set
                Me.dataProduzioneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataAttivazione() As Date
            Get
                Return Me.dataAttivazioneField
            End Get
            Set
                Me.dataAttivazioneField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Bloccato() As Boolean
            Get
                ' Reflects only the stored flag; it is not computed from DataBlocco.
                Return Me.bloccatoField
            End Get
            Set
                Me.bloccatoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AttivoWeb() As Boolean
            Get
                Return Me.attivoWebField
            End Get
            Set
                Me.attivoWebField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Datavendita() As Date
            Get
                Return Me.datavenditaField
            End Get
            Set
                Me.datavenditaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TelefonoSim() As String
            Get
                Return Me.telefonoSimField
            End Get
            Set
                Me.telefonoSimField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdSim() As Integer
            Get
                Return Me.idSimField
            End Get
            Set
                Me.idSimField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VersioneSW() As String
            Get
                Return Me.versioneSWField
            End Get
            Set
                Me.versioneSWField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property VersioneFW() As String
            Get
                Return Me.versioneFWField
            End Get
            Set
                Me.versioneFWField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceDevice() As String
            Get
                Return Me.codiceDeviceField
            End Get
            Set
                Me.codiceDeviceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Seriale() As String
            Get
                ' Final base property; its element precedes all SVdevice-specific elements in
                ' serialized output.
                Return Me.serialeField
            End Get
            Set
                Me.serialeField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://alsadex.it/")>  _
    Partial Public Class SVdevice
        Inherits device
        
        ''' <summary>
        ''' Extends device, so an SVdevice carries every device element plus these. The subclass
        ''' elements follow the base ones in the XML sequence.
        ''' </summary>
        Private numeroRicaricaField As String
        
        Private prefissoRicaricaField As String
        
        ''' <summary>
        ''' The *_Server number and prefix fields come in pairs with the same suffix; nothing in the
        ''' class forces both halves of a pair to be set together.
        ''' </summary>
        Private numeroRicarica5_ServerField As String
        
        Private prefissoRicarica5_ServerField As String
        
        Private numeroRicarica10_ServerField As String
        
        Private prefissoRicarica10_ServerField As String
        
        Private numeroRicarica50_ServerField As String
        
        Private prefissoRicarica50_ServerField As String
        
        Private numeroRicarica100_ServerField As String
        
        Private prefissoRicarica100_ServerField As String
        
        Private numeroAzzeraField As String
        
        Private prefissoAzzeraField As String
        
        Private numeroAckField As String
        
        Private prefissoAckField As String
        
        Private numeroStatField As String
        
        Private prefissoStatField As String
        
        Private numeroSottoscortaField As String
        
        Private prefissoSottoscortaField As String
        
        ''' <summary>
        ''' Integer settings default to 0 and are always sent, so a partially filled SVdevice passed
        ''' to a set call transmits 0 for every untouched setting.
        ''' </summary>
        Private codiceGestoreField As Integer
        
        ''' <summary>
        ''' Whole-number duration with no unit conversion here; the value is passed as stored.
        ''' </summary>
        Private durataAntibumpField As Integer
        
        Private durataCUTField As Integer
        
        Private valoreRicaricaField As Integer
        
        Private valoreSottoscortaField As Integer
        
        ''' <summary>
        ''' Enable flags are plain Booleans with no dependency checks, for example EnableStat may be
        ''' true while NumeroStat is Nothing.
        ''' </summary>
        Private enableStatField As Boolean
        
        Private enableServerField As Boolean
        
        Private enableDecontoField As Boolean
        
        Private enableSottoscortaField As Boolean
        
        Private enableCUTField As Boolean
        
        ''' <summary>
        ''' Always serialized; an SVdevice built from scratch sends false for it unless set.
        ''' </summary>
        Private hardResetField As Boolean
        
        Private azzeraDecontoField As Boolean
        
        Private azzeraContatoriField As Boolean
        
        ''' <summary>
        ''' Counter-like Integer fields default to 0 and carry no overflow or negative-value guard.
        ''' </summary>
        Private decontoField As Integer
        
        Private erogazioniField As Integer
        
        ''' <summary>
        ''' Stored as received; nothing here increments or resets it.
        ''' </summary>
        Private azzeramentiField As Integer
        
        '''<remarks/>
        Public Property NumeroRicarica() As String
            Get
                ' Element name "NumeroRicarica" also exists on utente; the two classes hold
                ' separate copies with no link between them.
                Return Me.numeroRicaricaField
            End Get
            Set
                ' Any string is accepted, including Nothing, which drops the element from the
                ' output.
                Me.numeroRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica() As String
            Get
                Return Me.prefissoRicaricaField
            End Get
            Set
                Me.prefissoRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica5_Server() As String
            Get
                Return Me.numeroRicarica5_ServerField
            End Get
            Set
                Me.numeroRicarica5_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica5_Server() As String
            Get
                Return Me.prefissoRicarica5_ServerField
            End Get
            Set
                Me.prefissoRicarica5_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica10_Server() As String
            Get
                Return Me.numeroRicarica10_ServerField
            End Get
            Set
                Me.numeroRicarica10_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica10_Server() As String
            Get
                Return Me.prefissoRicarica10_ServerField
            End Get
            Set
                Me.prefissoRicarica10_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica50_Server() As String
            Get
                Return Me.numeroRicarica50_ServerField
            End Get
            Set
                Me.numeroRicarica50_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica50_Server() As String
            Get
                Return Me.prefissoRicarica50_ServerField
            End Get
            Set
                Me.prefissoRicarica50_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica100_Server() As String
            Get
                Return Me.numeroRicarica100_ServerField
            End Get
            Set
                Me.numeroRicarica100_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica100_Server() As String
            Get
                Return Me.prefissoRicarica100_ServerField
            End Get
            Set
                Me.prefissoRicarica100_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroAzzera() As String
            Get
                Return Me.numeroAzzeraField
            End Get
            Set
                Me.numeroAzzeraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoAzzera() As String
            Get
                Return Me.prefissoAzzeraField
            End Get
            Set
                Me.prefissoAzzeraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroAck() As String
            Get
                Return Me.numeroAckField
            End Get
            Set
                Me.numeroAckField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoAck() As String
            Get
                Return Me.prefissoAckField
            End Get
            Set
                Me.prefissoAckField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroStat() As String
            Get
                Return Me.numeroStatField
            End Get
            Set
                Me.numeroStatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoStat() As String
            Get
                Return Me.prefissoStatField
            End Get
            Set
                Me.prefissoStatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroSottoscorta() As String
            Get
                Return Me.numeroSottoscortaField
            End Get
            Set
                Me.numeroSottoscortaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoSottoscorta() As String
            Get
                Return Me.prefissoSottoscortaField
            End Get
            Set
                Me.prefissoSottoscortaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property CodiceGestore() As Integer
            Get
                ' Integer code with no mapping in this class; it is sent as the stored number.
                Return Me.codiceGestoreField
            End Get
            Set
                Me.codiceGestoreField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DurataAntibump() As Integer
            Get
                Return Me.durataAntibumpField
            End Get
            Set
                Me.durataAntibumpField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DurataCUT() As Integer
            Get
                Return Me.durataCUTField
            End Get
            Set
                Me.durataCUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreRicarica() As Integer
            Get
                Return Me.valoreRicaricaField
            End Get
            Set
                Me.valoreRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ValoreSottoscorta() As Integer
            Get
                Return Me.valoreSottoscortaField
            End Get
            Set
                Me.valoreSottoscortaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnableStat() As Boolean
            Get
                Return Me.enableStatField
            End Get
            Set
                Me.enableStatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnableServer() As Boolean
            Get
                Return Me.enableServerField
            End Get
            Set
                Me.enableServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnableDeconto() As Boolean
            Get
                Return Me.enableDecontoField
            End Get
            Set
                Me.enableDecontoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnableSottoscorta() As Boolean
            Get
                Return Me.enableSottoscortaField
            End Get
            Set
                Me.enableSottoscortaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property EnableCUT() As Boolean
            Get
                Return Me.enableCUTField
            End Get
            Set
                Me.enableCUTField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property HardReset() As Boolean
            Get
                Return Me.hardResetField
            End Get
            Set
                Me.hardResetField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AzzeraDeconto() As Boolean
            Get
                Return Me.azzeraDecontoField
            End Get
            Set
                Me.azzeraDecontoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property AzzeraContatori() As Boolean
            Get
                Return Me.azzeraContatoriField
            End Get
            Set
                Me.azzeraContatoriField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Deconto() As Integer
            Get
                ' Returned as stored; AzzeraDeconto does not zero this value locally.
                Return Me.decontoField
            End Get
            Set
                Me.decontoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Erogazioni() As Integer
            Get
                Return Me.erogazioniField
            End Get
            Set
                Me.erogazioniField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Azzeramenti() As Integer
            Get
                Return Me.azzeramentiField
            End Get
            Set
                Me.azzeramentiField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://alsadex.it/")>  _
    Partial Public Class utente
        
        ''' <summary>
        ''' Fields mirror many of the SVdevice number and prefix pairs, declared here in a different
        ''' order (prefix before number for the *_Server pairs). That order fixes the XML sequence
        ''' for utente independently of SVdevice.
        ''' </summary>
        Private numeroDeviceField As Integer
        
        ''' <summary>
        ''' Separate from SVdevice.NumeroRicarica; copying between the two is the caller's job.
        ''' </summary>
        Private numeroRicaricaField As String
        
        Private prefissoRicaricaField As String
        
        Private prefissoRicarica5_ServerField As String
        
        Private numeroRicarica5_ServerField As String
        
        Private prefissoRicarica10_ServerField As String
        
        Private numeroRicarica10_ServerField As String
        
        Private prefissoRicarica50_ServerField As String
        
        Private numeroRicarica50_ServerField As String
        
        Private prefissoRicarica100_ServerField As String
        
        Private numeroRicarica100_ServerField As String
        
        ''' <summary>
        ''' SMS pair exists only on utente, not on SVdevice.
        ''' </summary>
        Private numeroSMSField As String
        
        Private prefissoSMSField As String
        
        Private prefissoAzzeraField As String
        
        Private numeroAzzeraField As String
        
        Private prefissoAckField As String
        
        Private numeroAckField As String
        
        Private prefissoStatField As String
        
        Private numeroStatField As String
        
        ''' <summary>
        ''' Plain string passed through unchanged; nothing here opens or checks it.
        ''' </summary>
        Private dSNToUseField As String
        
        ''' <summary>
        ''' Defaults to DateTime.MinValue when absent, unlike DataScadenza below, which is a String.
        ''' </summary>
        Private dataCreazioneAziendaField As Date
        
        ''' <summary>
        ''' Integer that defaults to 0 when absent; whoever uses it must decide how to treat 0.
        ''' </summary>
        Private timeOutWaitACK_secField As Integer
        
        ''' <summary>
        ''' Permission-style flags are plain Booleans, always serialized; false both for "denied"
        ''' and "not provided".
        ''' </summary>
        Private rootField As Boolean
        
        Private usaPrefissoServiziServerField As Boolean
        
        Private gestisceAziendeField As Boolean
        
        Private manageUsersField As Boolean
        
        Private nomeAziendaField As String
        
        ''' <summary>
        ''' Double, so decimal amounts are held in binary floating point. For example 0.1 + 0.2 does
        ''' not compare equal to 0.3, so compare with a tolerance or round before display.
        ''' </summary>
        Private creditoField As Double
        
        ''' <summary>
        ''' Held as a String, not a Date, so no parsing or format check happens; comparing two of
        ''' these compares text, not dates.
        ''' </summary>
        Private dataScadenzaField As String
        
        ''' <summary>
        ''' Password travels in the utente body as the text of its element, separately from the one
        ''' in ServiceAuthHeader; nothing keeps them consistent.
        ''' </summary>
        Private passwordField As String
        
        Private usernameField As String
        
        Private nomeField As String
        
        Private cognomeField As String
        
        ''' <summary>
        ''' IdUtente, IdAzienda and IdProprietario are Strings here but Integer on device. An empty
        ''' or non-numeric value is legal in this class and fails only when someone converts it.
        ''' </summary>
        Private idUtenteField As String
        
        ''' <summary>
        ''' Same String-versus-Integer mismatch as IdUtente; parse before comparing with
        ''' device.IdAzienda.
        ''' </summary>
        Private idAziendaField As String
        
        Private idProprietarioField As String
        
        Private emailField As String
        
        ''' <summary>
        ''' Kept as text, so any expiry arithmetic needs the caller to parse it first.
        ''' </summary>
        Private expirTimeField As String
        
        Private qualificaField As String
        
        '''<remarks/>
        Public Property NumeroDevice() As Integer
            Get
                ' Integer that defaults to 0 when absent; nothing here counts actual devices.
                Return Me.numeroDeviceField
            End Get
            Set
                Me.numeroDeviceField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica() As String
            Get
                Return Me.numeroRicaricaField
            End Get
            Set
                Me.numeroRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica() As String
            Get
                Return Me.prefissoRicaricaField
            End Get
            Set
                Me.prefissoRicaricaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica5_Server() As String
            Get
                Return Me.prefissoRicarica5_ServerField
            End Get
            Set
                Me.prefissoRicarica5_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica5_Server() As String
            Get
                Return Me.numeroRicarica5_ServerField
            End Get
            Set
                Me.numeroRicarica5_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica10_Server() As String
            Get
                Return Me.prefissoRicarica10_ServerField
            End Get
            Set
                Me.prefissoRicarica10_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica10_Server() As String
            Get
                Return Me.numeroRicarica10_ServerField
            End Get
            Set
                Me.numeroRicarica10_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica50_Server() As String
            Get
                Return Me.prefissoRicarica50_ServerField
            End Get
            Set
                Me.prefissoRicarica50_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica50_Server() As String
            Get
                Return Me.numeroRicarica50_ServerField
            End Get
            Set
                Me.numeroRicarica50_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoRicarica100_Server() As String
            Get
                Return Me.prefissoRicarica100_ServerField
            End Get
            Set
                Me.prefissoRicarica100_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroRicarica100_Server() As String
            Get
                Return Me.numeroRicarica100_ServerField
            End Get
            Set
                Me.numeroRicarica100_ServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroSMS() As String
            Get
                Return Me.numeroSMSField
            End Get
            Set
                Me.numeroSMSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoSMS() As String
            Get
                Return Me.prefissoSMSField
            End Get
            Set
                Me.prefissoSMSField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoAzzera() As String
            Get
                Return Me.prefissoAzzeraField
            End Get
            Set
                Me.prefissoAzzeraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroAzzera() As String
            Get
                Return Me.numeroAzzeraField
            End Get
            Set
                Me.numeroAzzeraField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoAck() As String
            Get
                Return Me.prefissoAckField
            End Get
            Set
                Me.prefissoAckField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroAck() As String
            Get
                Return Me.numeroAckField
            End Get
            Set
                Me.numeroAckField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property PrefissoStat() As String
            Get
                Return Me.prefissoStatField
            End Get
            Set
                Me.prefissoStatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NumeroStat() As String
            Get
                Return Me.numeroStatField
            End Get
            Set
                Me.numeroStatField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DSNToUse() As String
            Get
                Return Me.dSNToUseField
            End Get
            Set
                Me.dSNToUseField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataCreazioneAzienda() As Date
            Get
                Return Me.dataCreazioneAziendaField
            End Get
            Set
                Me.dataCreazioneAziendaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property TimeOutWaitACK_sec() As Integer
            Get
                Return Me.timeOutWaitACK_secField
            End Get
            Set
                Me.timeOutWaitACK_secField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Root() As Boolean
            Get
                Return Me.rootField
            End Get
            Set
                Me.rootField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property UsaPrefissoServiziServer() As Boolean
            Get
                Return Me.usaPrefissoServiziServerField
            End Get
            Set
                Me.usaPrefissoServiziServerField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property GestisceAziende() As Boolean
            Get
                Return Me.gestisceAziendeField
            End Get
            Set
                Me.gestisceAziendeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ManageUsers() As Boolean
            Get
                Return Me.manageUsersField
            End Get
            Set
                Me.manageUsersField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property NomeAzienda() As String
            Get
                Return Me.nomeAziendaField
            End Get
            Set
                Me.nomeAziendaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Credito() As Double
            Get
                ' Returned as the raw Double; no rounding is applied.
                Return Me.creditoField
            End Get
            Set
                Me.creditoField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property DataScadenza() As String
            Get
                ' Returns the text exactly as received, possibly Nothing.
                Return Me.dataScadenzaField
            End Get
            Set
                Me.dataScadenzaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Password() As String
            Get
                ' Plain getter; returns whatever the service sent back in this element.
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Username() As String
            Get
                Return Me.usernameField
            End Get
            Set
                Me.usernameField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set
                Me.cognomeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdUtente() As String
            Get
                ' Returns a String that may be Nothing or empty.
                Return Me.idUtenteField
            End Get
            Set
                Me.idUtenteField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdAzienda() As String
            Get
                Return Me.idAziendaField
            End Get
            Set
                Me.idAziendaField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property IdProprietario() As String
            Get
                Return Me.idProprietarioField
            End Get
            Set
                Me.idProprietarioField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ExpirTime() As String
            Get
                Return Me.expirTimeField
            End Get
            Set
                Me.expirTimeField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Qualifica() As String
            Get
                Return Me.qualificaField
            End Get
            Set
                Me.qualificaField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class ExistPhoneNumberCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Raw response values in the order the operation returns them: index 0 is the Boolean
        ''' result, index 1 the phone-number detail. Every typed property below reads from this
        ''' array by position.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in the same assembly can build these arguments. The exception,
        ''' cancelled flag and user state go to AsyncCompletedEventArgs, which stores them for
        ''' Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Must run first so that RaiseExceptionIfNecessary later sees the recorded Error and
            ' Cancelled values.
            MyBase.New(exception, cancelled, userState)
            ' Stores the caller's array reference itself, not a copy; later changes to that array
            ' show through the properties.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                ' Throws before touching the results when the call failed or was cancelled. If
                ' Error is set the exception arrives wrapped in a TargetInvocationException; if
                ' Cancelled, an InvalidOperationException. A failed call therefore never yields a
                ' default False here.
                Me.RaiseExceptionIfNecessary
                ' CType on a Nothing element gives False in Visual Basic, so a missing value reads
                ' as False rather than raising an exception.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property DeviceInUso() As String
            Get
                ' Same failure check as Result; reading either property after an error throws.
                Me.RaiseExceptionIfNecessary
                ' Second position in the results array. A Nothing entry returns Nothing, and an
                ' array shorter than two elements raises IndexOutOfRangeException.
                Return CType(Me.results(1),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetLatestFwVersionListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the single response value; only index 0 is read.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' Passes failure and cancellation state to the base class before the results are
            ' stored.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing entry casts to Nothing, so callers must null-check the DataSet before
                ' reading its tables.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetLatestFwCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single-element results array; index 0 holds the DataSet.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Same pattern as the previous DataSet result: throw on error or cancellation,
                ' otherwise cast position 0.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class LoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 carries the utente returned by the login operation.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As utente
            Get
                Me.RaiseExceptionIfNecessary
                ' Cast of position 0 to utente; a Nothing entry returns Nothing, so a completed
                ' login without an error can still yield no user object.
                Return CType(Me.results(0),utente)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetDeviceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Two values: index 0 is the Boolean outcome, index 1 the device object.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing at index 0 reads as False through CType.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property device() As device
            Get
                Me.RaiseExceptionIfNecessary
                ' Declared as device; if index 1 actually holds an SVdevice (possible through the
                ' XmlInclude on device), the cast still succeeds and the caller can test for the
                ' subclass with TypeOf.
                Return CType(Me.results(1),device)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetSVDeviceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same two-slot layout as GetDeviceCompletedEventArgs, but position 1 must be an SVdevice.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Position 0 is the Boolean outcome; reading it after failure throws instead of
                ' returning False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property device() As SVdevice
            Get
                Me.RaiseExceptionIfNecessary
                ' Casting to SVdevice raises InvalidCastException if position 1 holds a plain
                ' device, whereas Nothing passes through as Nothing.
                Return CType(Me.results(1),SVdevice)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class SetSVDeviceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Layout matches the get variant: Boolean at index 0, SVdevice at index 1.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Array kept by reference; no validation of its length happens at construction, so a
            ' short array fails only when a property reads past its end.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' False either because the service reported it or because position 0 was Nothing;
                ' the two cases look the same here.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property device() As SVdevice
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the SVdevice sent back at position 1, which may differ from the object
                ' the caller passed in.
                Return CType(Me.results(1),SVdevice)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetProfiloCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot: index 0 holds the profilo.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As profilo
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns Nothing when position 0 is Nothing; a non-profilo value there raises
                ' InvalidCastException.
                Return CType(Me.results(0),profilo)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class SimIntegrataCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Three slots: 0 is the Boolean outcome, 1 the prefix text, 2 the number text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Position 0; Nothing reads as False.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property Prefisso() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Position 1. For example, results {True, "abc", "123"} give Prefisso "abc" and
                ' numero "123"; swapping the order in the array swaps what the two properties
                ' return.
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        '''<remarks/>
        Public ReadOnly Property numero() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Position 2; requires the array to hold at least three elements, otherwise
                ' IndexOutOfRangeException is raised.
                Return CType(Me.results(2),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetPrefissiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the DataSet of prefixes.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Same DataSet pattern: throws on error or cancellation, otherwise casts position
                ' 0, which may be Nothing.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetElencoProfiliCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds an array rather than a DataSet, unlike the other list operations here.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As Object()
            Get
                Me.RaiseExceptionIfNecessary
                ' Cast to Object(). Reference-type arrays are covariant in .NET, so a profilo()
                ' stored there also casts successfully; callers must cast each element back to its
                ' own type.
                Return CType(Me.results(0),Object())
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetDatasetIdProfiliCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Single slot at index 0 holding the DataSet.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Throws for failed or cancelled calls before casting position 0.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.3752.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Partial Class GetServiziServerCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Last completion class; same single-DataSet layout as the others.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the DataSet at position 0, or Nothing if the response carried none.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
End Namespace
