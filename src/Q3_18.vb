''' <summary>
''' Grades whether the user turned off automatic capitalization of sentence starts: AfterOpen saves
''' the setting and forces it on, and BeforeClose restores the saved value.
''' </summary>
Public Class Q3_18
    Inherits clsWordQuest

    Private _TmpCorrectSentenceCaps As Boolean

    Public Overrides Sub AfterOpen()
        _TmpCorrectSentenceCaps = _Word.App.AutoCorrect.CorrectSentenceCaps
        _Word.App.AutoCorrect.CorrectSentenceCaps = True
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.AutoCorrect.CorrectSentenceCaps = _TmpCorrectSentenceCaps
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            ' Passes only if the user switched the option off after AfterOpen forced it on.
            Result.AddResult(Not _Word.App.AutoCorrect.CorrectSentenceCaps)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
