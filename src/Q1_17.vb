''' <summary>
''' Grades a Word task. AfterOpen saves the grammar-as-you-type option and forces it on, and
''' BeforeClose restores it. Mark1 passes only if the option is now off, and Mark2 expects no
''' footnotes and exactly two endnotes.
''' </summary>
Public Class Q1_17
    Inherits clsWordQuest
#Region "Property"
    Dim _TmpCheckGrammarAsYouType As Boolean
#End Region
#Region "Method"
    Public Overrides Sub AfterOpen()
        Me._TmpCheckGrammarAsYouType = _Word.App.Options.CheckGrammarAsYouType
        ' Forcing the option on means it can only be off at marking time if it was turned off
        ' during the task.
        _Word.App.Options.CheckGrammarAsYouType = True
        MyBase.AfterOpen()
    End Sub
    Public Overrides Sub BeforeClose()
        _Word.App.Options.CheckGrammarAsYouType = Me._TmpCheckGrammarAsYouType
        MyBase.BeforeClose()
    End Sub
#End Region
#Region "Mark1"
    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(Not _Word.App.Options.CheckGrammarAsYouType)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight

    End Function
#End Region
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(_Word.App.ActiveDocument.Footnotes.Count = 0)
            Result.AddResult(_Word.App.ActiveDocument.Endnotes.Count = 2)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
