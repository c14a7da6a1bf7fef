' Stores string settings as child elements under the root of one XML file, whose path is held in
' the shared xmlfilename and must be set before any call. Every read or write reloads the file
' through getdocument, which creates the file with an empty configurazione root if it is missing.
' MYget reads a child's text, and Myset updates or appends a child and then saves.
Imports System.Xml
Imports System.IO
Imports System.Exception
Public Class Util

    Private Shared _xmlfilename As String
    Public Shared Property xmlfilename() As String
        Get
            Return _xmlfilename
        End Get
        Set(ByVal value As String)
            _xmlfilename = value
        End Set
    End Property
    Public Shared Function MYget(ByVal key As String) As String
        Dim _valore As String = Nothing
        Dim _xmlDoc As XmlDocument = getdocument()
        If _xmlDoc IsNot Nothing Then
            ' The key is an XPath relative to the root; if no node matches, the result is Nothing
            ' rather than an empty string.
            Dim _knot As XmlNode = _xmlDoc.DocumentElement.SelectSingleNode(key)
            If _knot IsNot Nothing Then
                _valore = _knot.InnerText
            End If
        End If
        Return _valore
    End Function
    Private Function getStringValue(ByVal key As String) As String
        Dim _result As String = Nothing
        If IsNothing(getdocument) Then
            Return Nothing
        End If
        _result = MYget(key)
        ' Empty text also becomes Nothing, so an empty port element reads the same as no port
        ' element at all.
        If String.IsNullOrEmpty(_result) Then
            Return Nothing
        End If
        Return _result
    End Function
    Private Function setStringValue(ByVal key As String, _
                                    ByVal value As String) As Boolean
        If Not getdocument Is Nothing Then
            Return Myset(key, value)
        End If
        Return False
    End Function
    Public Shared Function Myset(ByVal key As String, _
                                          ByVal value As String) As Boolean
        Dim _doc As XmlDocument = getdocument()
        If _doc IsNot Nothing Then
            Dim root As XmlElement = _doc.DocumentElement
            Dim knot As XmlNode = root.SelectSingleNode(key)
            If knot IsNot Nothing Then
                knot.InnerText = value
            Else
                ' A new element is named after the key, so a key used for the first time must be a
                ' plain XML name, not a path.
                Dim newKnot As XmlElement = _doc.CreateElement(key)
                newKnot.InnerText = value
                root.AppendChild(newKnot)
            End If
            ' The whole document is saved on every set, and any save error goes up to the caller.
            _doc.Save(xmlfilename)
            Return True
        End If
        Return False
    End Function
    Public Shared Function getdocument() As XmlDocument
        Dim _doc As XmlDocument = Nothing
        Try
            _doc = New XmlDocument
            ' External DTDs and entities are not fetched while loading.
            _doc.XmlResolver = Nothing
            _doc.Load(xmlfilename)
        Catch ex As FileNotFoundException
            Dim xmlDecl As System.Xml.XmlDeclaration = _doc.CreateXmlDeclaration("1.0", "", "yes")
            _doc.PrependChild(xmlDecl)
            Dim configurazione As XmlElement = _doc.CreateElement("configurazione")
            _doc.AppendChild(configurazione)
            _doc.Save(xmlfilename)
        Catch ex As Exception
            _doc = Nothing
        End Try
        Return _doc
    End Function


End Class
