Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization

Namespace Global.UtilityJson

    ''' <summary>
    ''' Contract resolver that leaves out of the JSON the properties (and fields) named for a type,
    ''' also when the object serialized is a class derived from that type. Names are matched
    ''' ignoring case, as VB names are.
    ''' </summary>
    Public Class RenameAndIgnoreProperty
        Inherits DefaultContractResolver

        Private ReadOnly _ignora As New Dictionary(Of Type, HashSet(Of String))

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub IgnoreProperty(tipo As Type, nome As String)
            If Not _ignora.ContainsKey(tipo) Then
                _ignora(tipo) = New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            End If
            _ignora(tipo).Add(nome)
        End Sub

        Protected Overrides Function CreateProperties(tipo As Type, memberSerialization As MemberSerialization) As IList(Of JsonProperty)
            Dim proprieta As IList(Of JsonProperty) = MyBase.CreateProperties(tipo, memberSerialization)
            Return proprieta.Where(Function(p) Not _ignora.Any(Function(kv) kv.Key.IsAssignableFrom(tipo) AndAlso kv.Value.Contains(p.UnderlyingName))).ToList()
        End Function

    End Class

End Namespace
