' Grades removal of comments and tracked changes. The window is switched to mixed revision display
' while the exercise is open, and the saved mode is restored in BeforeClose. Mark2 inspects the
' document's Open XML for the expected pictures.
Imports Microsoft.Office.Interop
Imports Word = Microsoft.Office.Interop.Word
Imports System.Xml

Public Class Q4_02
    Inherits clsWordQuest

    Private _TmpRevisionsMode As Word.WdRevisionsMode

    Public Overrides Sub AfterLoad()
        '変更履歴モード
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        ' The earlier mode is captured first so BeforeClose can put it back.
        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdMixedRevisions
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        MyBase.BeforeClose()
    End Sub

    '[1]コメントの削除
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult
        Try
            ' Passes only when no comment remains in the document.
            TmpResult.AddResult(_Word.App.ActiveDocument.Comments.Count = 0)

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]変更履歴の削除
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            Dim TmpXmlDoc As New XmlDocument
            Dim TmpNameTable As XmlNameTable = TmpXmlDoc.NameTable
            Dim TmpXmlNameSpace As New XmlNamespaceManager(TmpNameTable)
            clsXml.AddNamespace(TmpXmlNameSpace)
            ' WordOpenXML gives the whole document as one XML string, which is loaded so anchored
            ' drawings can be found with XPath using the registered prefixes.
            TmpXmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim TmpResult1 As Boolean = False
            ' Looks for an anchored picture named 図 3 whose blip carries cstate='email'; one such
            ' drawing is enough.
            For Each TmpDrawing As XmlNode In TmpXmlDoc.SelectNodes("//w:drawing/wp:anchor", TmpXmlNameSpace)
                Dim TmpDocPr As XmlNode = TmpDrawing.SelectSingleNode("./wp:docPr[@name='図 3']", TmpXmlNameSpace)
                Dim TmpPic As XmlNode = TmpDrawing.SelectSingleNode("./a:graphic/a:graphicData/pic:pic/pic:blipFill/a:blip[@cstate='email']", TmpXmlNameSpace)
                If Not IsNothing(TmpDocPr) And Not IsNothing(TmpPic) Then TmpResult1 = True : Exit For
            Next
            TmpResult.AddResult(TmpResult1)

            Dim TmpResult2 As Boolean = False
            ' Looks for an anchored picture named 図 0 whose blip lacks that cstate value, so the
            ' two pictures must differ in compression state.
            For Each TmpDrawing As XmlNode In TmpXmlDoc.SelectNodes("//w:drawing/wp:anchor", TmpXmlNameSpace)
                Dim TmpDocPr As XmlNode = TmpDrawing.SelectSingleNode("./wp:docPr[@name='図 0']", TmpXmlNameSpace)
                Dim TmpPic As XmlNode = TmpDrawing.SelectSingleNode("./a:graphic/a:graphicData/pic:pic/pic:blipFill/a:blip[@cstate='email']", TmpXmlNameSpace)
                If Not IsNothing(TmpDocPr) And IsNothing(TmpPic) Then TmpResult2 = True : Exit For
            Next
            TmpResult.AddResult(TmpResult2)

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
