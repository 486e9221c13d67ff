' Checks a comment task: the active document's first comment must cover characters 630 to 633,
' which is three characters, and must carry the expected text. AfterClose calls _Word.CloseOffice
' before the base close handling.
Imports Word = Microsoft.Office.Interop.Word

Public Class Q5_02
    Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Private _TmpRevisionsMode As Word.WdRevisionsMode
    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            res.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Scope.Start = 630)
            res.AddResult(_Word.App.ActiveDocument.Comments.Item(1).Scope.End = 633)
            res.AddResult(CompStr(_Word.App.ActiveDocument.Comments.Item(1).Range.Text, "計画発表は来月です"))
        Catch ex As Exception
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function
End Class
