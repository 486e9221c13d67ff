' Grades a read-only editing restriction. AfterOpen and BeforeClose both hide the
' document-protection task pane. Mark2 finds the enforced read-only protection in the WordOpenXML
' and removes it with the fixed password to confirm the protection state. On a pass it reapplies
' the same protection.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_07
    Inherits clsWordQuest

#Region "スタイルの制限　問題を開いている時と閉じるときに処理を行う"
    Public Overrides Sub AfterOpen()
        '編集の制限の作業ウィンドウを閉じる
        Dim taskpane As Word.TaskPane = _Word.App.TaskPanes(WdTaskPanes.wdTaskPaneDocumentProtection)
        taskpane.Visible = False

        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        '編集の制限の作業ウィンドウを閉じる
        Dim taskpane As Word.TaskPane = _Word.App.TaskPanes(WdTaskPanes.wdTaskPaneDocumentProtection)
        taskpane.Visible = False

        MyBase.BeforeClose()
    End Sub
#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult
        Dim StrPWD As String

        Try
            '読み取り専用の保護を確認

            StrPWD = "uriage"
            Dim doc As New Xml.XmlDocument
            doc.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            ' The attributes must appear in exactly this order with these values; other kinds of
            ' protection take the Else branch.
            If doc.InnerXml.IndexOf("<w:documentProtection w:edit=""readOnly"" w:enforcement=""1"" w:cryptProviderType=""rsaFull""") >= 0 Then '適用されている時
                '元に戻してから
                _Word.App.ActiveDocument.Unprotect(StrPWD)
                '保護が解除されたことを確認
                res.AddResult(Not _Word.App.ActiveDocument.EnforceStyle)
                ' These reads come after Unprotect, so they test that the password removed all
                ' protection; a wrong password throws before this point and the document stays
                ' protected.
                res.AddResult(_Word.App.ActiveDocument.ProtectionType = WdProtectionType.wdNoProtection)
            Else
                res.AddResult(False)
            End If

            ' If Unprotect succeeded but a check failed, nothing is reapplied and the document
            ' stays unprotected.
            If res.IsRight Then
                ' Reapplies read-only protection with the same password, undoing the Unprotect
                ' above.
                _Word.App.ActiveDocument.Protect(WdProtectionType.wdAllowOnlyReading, False, StrPWD)
            End If

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function

#End Region
End Class
