Imports DorveNia.JsonApi
Imports Newtonsoft.Json
Imports System.IO.StringReader
Imports DorveNia.UtilsManager

#Region " SV WinForm Controls "

#Region " Classe SV ListView Item "
Public Class SVListViewItem
    Inherits ListViewItem

    Public Sub New()
        ' Starts at "0", so an item whose value was never assigned never returns Nothing.
        value = "0"
    End Sub

    Public Property value() As String

End Class
#End Region

#End Region
