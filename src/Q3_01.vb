' Marks a Word exercise on headers and review comments. AfterLoad saves the window's revisions
' display mode in _TmpRevisionsMode, switches it to mixed revisions and clears find options.
' BeforeClose restores the mode and clears find options again.
Imports Microsoft.Office.Interop

Public Class Q3_01
    Inherits clsWordQuest

    Private _TmpRevisionsMode As Word.WdRevisionsMode

    Public Overrides Sub AfterLoad()
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdMixedRevisions
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        clsWordQuest.ClearFindOption(_Word.App)
        MyBase.BeforeClose()
    End Sub

#Region "正解チェック"
    ''' <summary>
    ''' 問題１の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark1() As Boolean

        Dim ret As New clsResult
        Try
            Dim section As Word.Sections = _Word.App.ActiveDocument.Sections
            ' Read across the whole Sections collection, the setting returns wdUndefined when the
            ' sections disagree. This check passes only if some sections use a different
            ' first-page header or footer and others do not.
            ret.AddResult(section.PageSetup.DifferentFirstPageHeaderFooter = Word.WdConstants.wdUndefined)

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function


    ''' <summary>
    ''' 問題２の正解チェック
    ''' </summary>
    ''' <returns>正解ならTrue</returns>
    ''' <remarks></remarks>
    Protected Overrides Function Mark2() As Boolean

        Dim ret As New clsResult
        Try
            ' The browse target must be set to comments.
            ret.AddResult(_Word.App.Browser.Target = Word.WdBrowseTarget.wdBrowseComment)

            ' Exactly one comment is required. Its scope must span offsets 706 to 715, which is
            ' nine characters, and it must have this author and text.
            If _Word.App.ActiveDocument.Comments.Count = 1 Then
                ret.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Author = "田中")
                ret.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Scope.Start = 706)
                ret.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Scope.End = 715)
                ret.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Range.Text = "何分位なのか？")
            Else
                ret.AddResult(False)
            End If

        Catch ex As Exception
            ret.AddResult(False)
        End Try

        Return ret.IsRight

    End Function

#End Region

End Class
