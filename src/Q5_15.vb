' Marks a Word exercise by loading the active document's Open XML and checking its theme. The
' theme's own name must start with "Office", while its color, font and format schemes must carry
' the expected names. Each comparison is added to a result set, and the method returns that set's
' IsRight value.
Imports System.Xml

Public Class Q5_15
    Inherits clsWordQuest
    ' テーマの適用 シック
    Protected Overrides Function Mark2() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim xmlDoc As New XmlDocument
            Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            clsXml.AddNamespace(xmlNsMgr)

            xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            Dim node, n As XmlNode

            node = xmlDoc.SelectSingleNode("//a:theme", xmlNsMgr)
            ' If the document has no a:theme element, node stays Nothing, so this line throws and
            ' the Catch records False.
            aryResult.AddResult(clsOfficeQuest.BeginWith(node.Attributes("name").Value, "Office"))


            n = node.SelectSingleNode("./a:themeElements/a:clrScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "シック"))

            n = node.SelectSingleNode("./a:themeElements/a:fontScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "アングル"))

            n = node.SelectSingleNode("./a:themeElements/a:fmtScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "Office"))

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function

End Class
