' Marks turning off automatic numbered lists. AfterOpen saves
' AutoFormatAsYouTypeFormatListItemBeginning and forces it on, and BeforeClose restores the saved
' value. Mark2 passes only when the learner has switched the option off.
Imports Microsoft.Office.Interop

Public Class Q1_24
    Inherits clsWordQuest

    ''' <summary>
    ''' Set in AfterOpen and read back in BeforeClose.
    ''' </summary>
    Private _TmpAutoFormatAsYouTypeFormatListItemBeginning As Boolean

    Public Overrides Sub AfterOpen()
        _TmpAutoFormatAsYouTypeFormatListItemBeginning = _Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning

        _Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning = True
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning = _TmpAutoFormatAsYouTypeFormatListItemBeginning
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(Not _Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function


End Class
