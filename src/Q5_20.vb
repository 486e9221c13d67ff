' Marks paragraph spacing and document protection. The protection task pane is hidden after open
' and before close. Mark2 detects the formatting restriction in the raw Open XML text and removes
' it with the password to read the settings. It reapplies the restriction only when IsRight
' reports success.
Imports System.Xml
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_20
    Inherits clsWordQuest
    ' ドキュメントを開いたら「編集の制限」ウィンドウを消す
    Public Overrides Sub AfterOpen()
        Dim panel As Word.TaskPane

        panel = _Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneDocumentProtection)
        panel.Visible = False

        MyBase.AfterOpen()
    End Sub
    Public Overrides Sub BeforeClose()
        Dim panel As Word.TaskPane

        panel = _Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneDocumentProtection)
        panel.Visible = False

        MyBase.BeforeClose()
    End Sub


    ' 改行後の段落の上の間隔を2行に 中下の間隔を1.5行に 改行前の2段落は2行ではないこと
    Protected Overrides Function Mark1() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim paragraphs As Word.Paragraphs

            paragraphs = _Word.App.ActiveDocument.Paragraphs
            ' Paragraph 4 must carry the spacing while paragraphs 3 and 5 must not, so spacing
            ' applied to too many paragraphs fails.
            aryResult.AddResult(paragraphs.Item(4).LineUnitBefore = 2)
            aryResult.AddResult(paragraphs.Item(4).LineUnitAfter = 1.5F)
            aryResult.AddResult(paragraphs.Item(3).LineUnitBefore <> 2)
            aryResult.AddResult(paragraphs.Item(3).LineUnitAfter <> 1.5F)
            aryResult.AddResult(paragraphs.Item(5).LineUnitBefore <> 2)
            aryResult.AddResult(paragraphs.Item(5).LineUnitAfter <> 1.5F)

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function

    ' ドキュメントの保護 書式設定の制限 文書の編集を禁止 文書にパスワード設定
    Protected Overrides Function Mark2() As Boolean
        Dim aryResult As New clsResult

        Try
            Dim pwd As String = "time"
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            ' This is a plain substring search, so the attributes must appear in exactly this
            ' order and adjacency in the serialized XML.
            If xmlDoc.InnerXml.IndexOf("<w:documentProtection w:formatting=""1"" w:enforcement=""1"" w:cryptProviderType=""rsaFull""") >= 0 Then
                _Word.App.ActiveDocument.Unprotect(pwd)
                aryResult.AddResult(_Word.App.ActiveDocument.EnforceStyle)
                ' This runs after Unprotect, so a type of none shows that the password lifted the
                ' protection.
                aryResult.AddResult(_Word.App.ActiveDocument.ProtectionType = Word.WdProtectionType.wdNoProtection)
            Else
                aryResult.AddResult(False)
            End If

            If aryResult.IsRight Then
                ' Restores the protection with the same password and EnforceStyleLock set, so the
                ' document keeps the restriction it was given.
                _Word.App.ActiveDocument.Protect(Word.WdProtectionType.wdNoProtection, False, pwd, False, True)
            End If

        Catch ex As Exception
            aryResult.AddResult(False)
        End Try

        Return aryResult.IsRight
    End Function


End Class
