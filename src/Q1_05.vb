''' <summary>
''' Checks that the trainee turned AutoCorrect text replacement off and split the active window into
''' two panes. AfterOpen forces replacement on, so Mark1 detects a real change, and BeforeClose puts
''' the saved settings back.
''' </summary>
Public Class Q1_05
    Inherits clsWordQuest
    Dim _TmpReplaceText As Boolean, _TmpReplaceTextFromSpellingChecker As Boolean
    Public Overrides Sub AfterOpen()
        _TmpReplaceText = _Word.App.AutoCorrect.ReplaceText
        ' The spelling-checker option is saved only when replacement was on, and BeforeClose
        ' restores it under the same condition, so a setting that started off never touches it.
        If _Word.App.AutoCorrect.ReplaceText = True Then
            _TmpReplaceTextFromSpellingChecker = _Word.App.AutoCorrect.ReplaceTextFromSpellingChecker
        End If
        _Word.App.AutoCorrect.ReplaceText = True
        MyBase.AfterOpen()
    End Sub
    Public Overrides Sub BeforeClose()
        _Word.App.AutoCorrect.ReplaceText = _TmpReplaceText
        If _Word.App.AutoCorrect.ReplaceText = True Then
            _Word.App.AutoCorrect.ReplaceTextFromSpellingChecker = _TmpReplaceTextFromSpellingChecker
        End If
        MyBase.BeforeClose()
    End Sub
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult
        Try
            r.AddResult(_Word.App.AutoCorrect.ReplaceText = False)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult
        Try
            With _Word.App.ActiveWindow
                r.AddResult(.Split)
                ' Both the Split flag and exactly two panes are required.
                If .Panes.Count = 2 Then
                    r.AddResult(True)
                Else
                    r.AddResult(False)
                End If
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
End Class
