' Grades an AutoCorrect exception and a comment in Word, switching the window to inline revision
' display for the session.
Imports Microsoft.Office.Interop
Imports Word = Microsoft.Office.Interop.Word

Public Class Q4_01
    Inherits clsWordQuest

    Private _TmpTices As New List(Of String)
    Private _TmpRevisionsMode As Word.WdRevisionsMode

    ''' <summary>
    ''' The previous revisions mode is kept in _TmpRevisionsMode before it is switched to
    ''' inline, and put back in BeforeClose.
    ''' </summary>
    Public Overrides Sub AfterLoad()
        '変更履歴モード
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdInLineRevisions
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        ' Restores the mode saved in AfterLoad before the base close logic runs.
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        MyBase.BeforeClose()
    End Sub

    '[1]オートコレクトの例外設定
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult
        Try
            Dim TmpIsRight As Boolean = False

            ' The scan covers the application-wide TwoInitialCaps exception list, not the
            ' document, and stops at the first entry named exactly BRead.
            For Each Items As Word.TwoInitialCapsException In _Word.App.AutoCorrect.TwoInitialCapsExceptions
                If Items.Name = "BRead" Then TmpIsRight = True : Exit For
            Next

            TmpResult.AddResult(TmpIsRight)
        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]コメント設定
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            ' Only the first comment is read; its text must match the expected instruction, and a
            ' missing comment throws and is recorded as False.
            TmpResult.AddResult(CompStr(_Word.App.ActiveDocument.Comments(1).Range.Text, "上級コースについて、調べておくこと"))

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
