' Marks two option tasks: Tab key indentation and the automatic save interval. AfterOpen calls
' Escape(False) on a KeepUnsavedChanges object and saves TabIndentKey and SaveInterval. It then
' forces TabIndentKey on and the interval to 10. BeforeClose restores both options and then calls
' Restore. Mark1 passes when TabIndentKey is off.
Imports Microsoft.Office.Interop

Public Class Q2_02
    Inherits clsWordQuest

    Private _TmpKeepUnsavedChanges As New clsWordQuest.KeepUnsavedChanges
    Private _TmpTabIndentKey As Boolean
    Private _TmpSaveInterval As Integer

    Public Overrides Sub AfterOpen()
        _TmpKeepUnsavedChanges.Escape(False)
        _TmpTabIndentKey = _Word.App.Options.TabIndentKey
        _TmpSaveInterval = _Word.App.Options.SaveInterval

        _Word.App.Options.TabIndentKey = True
        _Word.App.Options.SaveInterval = 10

        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.Options.TabIndentKey = _TmpTabIndentKey
        _Word.App.Options.SaveInterval = _TmpSaveInterval
        _TmpKeepUnsavedChanges.Restore()
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(Not _Word.App.Options.TabIndentKey)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function


    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            ' Any value of 0 or below passes, so the 10 set in AfterOpen fails until the learner
            ' changes it.
            Result.AddResult(_Word.App.Options.SaveInterval <= 0)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
