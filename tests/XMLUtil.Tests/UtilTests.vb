''' <summary>
''' Checks that Myset and MYget store and read keys in a new profile file with root
''' "configurazione", return Nothing for a missing key, and on an emptied file read nothing and
''' store nothing.
''' </summary>
Public Class UtilTests
    <Fact>
    Public Sub MysetThenMYgetOnANewProfileFile()
        Dim name = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".svdf")
        ' The file name is shared state that Myset and MYget both use.
        XMLUtil.Util.xmlfilename = name
        Assert.True(XMLUtil.Util.Myset("Nome", "Bar Centrale"))
        Assert.True(XMLUtil.Util.Myset("ValoreCUT", "12"))
        Assert.Equal("Bar Centrale", XMLUtil.Util.MYget("Nome"))
        Assert.Equal("12", XMLUtil.Util.MYget("ValoreCUT"))
        Assert.Null(XMLUtil.Util.MYget("Assente"))
        Dim doc As New Xml.XmlDocument()
        doc.Load(name)
        Assert.Equal("configurazione", doc.DocumentElement.Name)
        ' A profile file that can't be parsed reads as empty and takes no value.
        File.WriteAllText(name, "")
        Assert.Null(XMLUtil.Util.MYget("Nome"))
        Assert.False(XMLUtil.Util.Myset("Nome", "Bar Centrale"))
        File.Delete(name)
    End Sub
End Class
