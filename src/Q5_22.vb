' Marks the Blog theme, two deleted lines and the view mode. The theme part of the Open XML is
' parsed for the theme and scheme names. Paragraph text and the window's view are then read
' through the Word object model.
Imports System.Xml
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_22
    Inherits clsWordQuest


    ' テーマの適用(Blog) 任意の4行目と7行目を削除する 表示方法はWebレイアウト
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim xmlDoc As New XmlDocument
            Dim xmlNsMgr As New XmlNamespaceManager(xmlDoc.NameTable)
            clsXml.AddNamespace(xmlNsMgr)

            xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            Dim node, n As XmlNode

            node = xmlDoc.SelectSingleNode("//a:theme", xmlNsMgr)
            ' The theme name only needs to start with "Blog", while each scheme name must match
            ' exactly.
            aryResult.AddResult(clsOfficeQuest.BeginWith(node.Attributes("name").Value, "Blog"))


            n = node.SelectSingleNode("./a:themeElements/a:clrScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "Blog"))

            n = node.SelectSingleNode("./a:themeElements/a:fontScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "Blog"))

            n = node.SelectSingleNode("./a:themeElements/a:fmtScheme", xmlNsMgr)
            aryResult.AddResult(clsOfficeQuest.CompStr(n.Attributes("name").Value, "Blog"))

            aryResult.AddResult(clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Paragraphs(1).Range.Text, "今日の晩ごはん"))

            ' After the two deletions, this sentence must have moved up to paragraph 4, so
            ' deleting any other lines leaves different text here and fails.
            aryResult.AddResult(clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Paragraphs(4).Range.Text, "今日の晩ごはんはみんなの大好きなすき焼きです"))

            ' The view type comes from the active window, not the document.
            aryResult.AddResult(_Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView)

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function


End Class
