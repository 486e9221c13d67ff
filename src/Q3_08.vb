' Grades a search in the navigation pane. Mark2 requires the pane to be visible and the
' selection's Find text to equal the expected search string. AfterClose shuts Office down through
' _Word before the base close handling.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_08
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            Dim se As Word.Selection
            Dim taskPane As Word.TaskPane

            'ナビゲーション ウィンドウ/検索する文字列
            taskPane = _Word.App.TaskPanes(WdTaskPanes.wdTaskPaneNav)
            res.AddResult(taskPane.Visible)
            se = _Word.App.Selection
            res.AddResult(CompStr(se.Find.Text, "サブジ"))
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function

#End Region
End Class
