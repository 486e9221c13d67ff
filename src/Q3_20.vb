' Grades two view settings: how revisions are displayed and the window's view type. AfterLoad
' saves both, then resets them to mixed revisions and print view so each task starts from a known
' state. BeforeClose restores the saved values. Mark1 passes when revisions are shown inline, and
' Mark3 passes when the window is in web view.
Imports Microsoft.Office.Interop

Public Class Q3_20
    Inherits clsWordQuest


    Private _TmpRevisionsMode As Word.WdRevisionsMode
    Private _TmpViewType As Word.WdViewType

    Public Overrides Sub AfterLoad()
        ' Saved before the reset below so BeforeClose can put the user's own settings back.
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _TmpViewType = _Word.App.ActiveWindow.View.Type

        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdMixedRevisions
        _Word.App.ActiveWindow.View.Type = Word.WdViewType.wdPrintView

        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        _Word.App.ActiveWindow.View.Type = _TmpViewType

        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            ' Since AfterLoad set mixed revisions, this passes only after the user changed the
            ' mode.
            Result.AddResult(_Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdInLineRevisions)
        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark3() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(_Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView)
        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
