''' <summary>
''' Marks a line-spacing and comment exercise on the active document. AfterLoad saves the window's
''' view settings and shows revisions in mixed mode, and BeforeClose restores them. The Mark
''' functions read paragraph formatting and the first comment.
''' </summary>
Public Class Q1_06
    Inherits clsWordQuest

    Private _TmpViewType As Microsoft.Office.Interop.Word.WdViewType
    Private _TmpRevisionsMode As Microsoft.Office.Interop.Word.WdRevisionsMode
    ''' <summary>
    ''' The view type and the revisions mode are saved here and put back in BeforeClose.
    ''' </summary>
    Public Overrides Sub AfterLoad()

        _TmpViewType = _Word.App.ActiveWindow.View.Type
        _TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = Microsoft.Office.Interop.Word.WdRevisionsMode.wdMixedRevisions
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.Type = _TmpViewType
        _Word.App.ActiveWindow.View.RevisionsMode = _TmpRevisionsMode
        MyBase.BeforeClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult
        Try
            With _Word.App.ActiveDocument
                ' Paragraph 5 must use at-least spacing of 22 points. Paragraphs 4 and 6 must
                ' differ in both value and rule, so the change is confined to paragraph 5.
                r.AddResult(.Paragraphs(5).LineSpacing = 22)
                r.AddResult(.Paragraphs(5).LineSpacingRule = Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpaceAtLeast)
                r.AddResult(.Paragraphs(4).LineSpacing <> 22)
                r.AddResult(.Paragraphs(4).LineSpacingRule <> Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpaceAtLeast)
                r.AddResult(.Paragraphs(6).LineSpacing <> 22)
                r.AddResult(.Paragraphs(6).LineSpacingRule <> Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpaceAtLeast)
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult
        Try
            ' With no comments, no check is added. Otherwise the first comment must be anchored on
            ' ホームページ starting at character 360 and must read 要確認.
            If _Word.App.ActiveDocument.Comments.Count >= 1 Then
                Dim c As Microsoft.Office.Interop.Word.Comment = _Word.App.ActiveDocument.Comments(1)
                r.AddResult(CompStr(c.Scope.Text, "ホームページ"))
                r.AddResult(CompStr(c.Range.Text, "要確認"))
                r.AddResult(c.Scope.Start = 360)
            End If
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
End Class
