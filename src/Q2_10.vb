' Grades theme and table settings in the active document. Mark1 loads the document's flat Open XML
' into an XmlDocument and checks the theme names. The prefixes are registered by
' clsXml.AddNamespace so that the a: XPath queries resolve. Mark2 checks the column widths of the
' only table.
Imports System.Xml

Public Class Q2_10
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try

            Dim xDoc As XmlDocument = New XmlDocument
            Dim NameTable As XmlNameTable = xDoc.NameTable
            Dim xMgr As XmlNamespaceManager = New XmlNamespaceManager(NameTable)
            clsXml.AddNamespace(xMgr)
            xDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            ' When the theme or scheme node is missing, reading its attributes throws and the
            ' catch records a failure.
            Dim xNode As XmlNode = xDoc.SelectSingleNode("//a:theme", xMgr)
            ' The theme name only has to start with the expected text, while the colour, font and
            ' format scheme names must equal it.
            oResult.AddResult(BeginWith(xNode.Attributes("name").Value, "紅梅匂"))
            Dim SubNode As XmlNode = xNode.SelectSingleNode("./a:themeElements/a:clrScheme", xMgr)
            oResult.AddResult(CompStr(SubNode.Attributes("name").Value, "紅梅匂"))
            SubNode = xNode.SelectSingleNode("./a:themeElements/a:fontScheme", xMgr)
            oResult.AddResult(CompStr(SubNode.Attributes("name").Value, "紅梅匂"))
            SubNode = xNode.SelectSingleNode("./a:themeElements/a:fmtScheme", xMgr)
            oResult.AddResult(CompStr(SubNode.Attributes("name").Value, "紅梅匂"))

        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try

            If _Word.App.ActiveDocument.Tables.Count <> 1 Then
                oResult.AddResult(False)
            Else
                Dim oTable As Microsoft.Office.Interop.Word.Table = _Word.App.ActiveDocument.Tables(1)
                ' Widths are in points and are compared exactly as Single values. Reading a sixth
                ' column throws when the table has fewer, and that counts as a failure.
                oResult.AddResult(oTable.Columns(1).Width = 85.05F)
                oResult.AddResult(oTable.Columns(2).Width = 63)
                oResult.AddResult(oTable.Columns(3).Width = 63)
                oResult.AddResult(oTable.Columns(4).Width = 63)
                oResult.AddResult(oTable.Columns(5).Width = 63)
                oResult.AddResult(oTable.Columns(6).Width = 63)
            End If

        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
