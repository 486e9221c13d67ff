' Grades a Word task on master documents. AfterLoad saves the window's view type and revisions
' mode, and BeforeClose writes both back. Mark2 expects exactly one subdocument that starts with
' the expected heading, has no file of its own, and spans 57 paragraphs.
Imports officeCore = Microsoft.Office.Core
Imports word = Microsoft.Office.Interop.Word

Public Class Q1_14
    Inherits clsWordQuest
#Region "Property"
    ''' <summary>
    ''' AfterLoad never changes the view type, but BeforeClose restores it anyway, which undoes any
    ''' view change made during the task.
    ''' </summary>
    Dim _TmpViewType As word.WdViewType
    Dim _TmpRevisionsMode As word.WdRevisionsMode

#End Region
#Region "Event"
    ''' <summary>
    ''' Saves the current view type and revisions mode for BeforeClose and shows revisions inline
    ''' while the task runs.
    ''' </summary>
    Public Overrides Sub AfterLoad()
        Me._TmpViewType = _Word.App.ActiveWindow.View.Type
        Me._TmpRevisionsMode = _Word.App.ActiveWindow.View.RevisionsMode
        _Word.App.ActiveWindow.View.RevisionsMode = word.WdRevisionsMode.wdInLineRevisions
        MyBase.AfterLoad()
    End Sub
    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.Type = Me._TmpViewType
        _Word.App.ActiveWindow.View.RevisionsMode = Me._TmpRevisionsMode
        MyBase.BeforeClose()
    End Sub
#End Region
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            With _Word.App.ActiveDocument
                If .Subdocuments.Count = 1 Then
                    With .Subdocuments.Item(1)
                        ' Takes the 15 characters from the subdocument's start in the main
                        ' document, which is the length of the expected heading.
                        Result.AddResult(_Word.App.ActiveDocument.Range(.Range.Start, .Range.Start + 15).Text = "ヒューマンリソースマネジメント")
                        Result.AddResult(Not .HasFile)
                        ' The paragraph texts are read only when the count is 57, so paragraph 54
                        ' always exists when it is read.
                        If .Range.Paragraphs.Count() = 57 Then
                            Result.AddResult(clsOfficeQuest.CompStr(.Range.Paragraphs.Item(1).Range.Text, "ヒューマンリソースマネジメント "))
                            Result.AddResult(clsOfficeQuest.BeginWith(.Range.Paragraphs.Item(54).Range.Text, "自宅で仕事をする勤務形態。それぞれのライフスタイルに合わせた働き方ができる。"))
                        Else
                            Result.AddResult(False)
                        End If
                    End With
                Else
                    Result.AddResult(False)
                End If
            End With
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
