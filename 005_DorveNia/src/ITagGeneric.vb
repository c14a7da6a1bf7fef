' Declares a contract with two read-write properties, CodiceProfilo as Integer and SerialeCard as
' Long, which every implementing class must provide.
Imports System.Xml.Serialization

Imports Newtonsoft.Json
Imports System.Web.Script.Serialization
Imports DorveNia.meltelinservice
Imports Model.Base
Imports Model
Imports DorveNia.fwupload
Imports DorveNia.boardsync
Imports DorveNia.wellaren
Imports UtilityJson.ApiManager
Imports UtilityJson.JSManager
Imports DorveNia.boardmodels

Public Interface ITagGeneric
    Property CodiceProfilo() As Integer
    Property SerialeCard() As Long
End Interface
