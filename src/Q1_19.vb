' Grades a Word task on keeping one paragraph's lines together, and shuts Office down in
' AfterClose.
Imports word = Microsoft.Office.Interop.Word

Public Class Q1_19
    Inherits clsWordQuest
#Region "Event"
    Public Overrides Sub AfterClose()
        Me._Word.CloseOffice()
        MyBase.AfterClose()
    End Sub
#End Region
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Dim AnswerDocument As word.Document = Nothing
            ' If no open document matches _ExamQuest.FileName, the Nothing reference throws and
            ' the catch records a failure.
            For Each TmpDocument As word.Document _
                    In _Word.App.Documents
                If TmpDocument.Name = _ExamQuest.FileName Then
                    AnswerDocument = TmpDocument
                    Exit For
                End If
            Next
            ' Paragraph 29 must keep its lines together while paragraphs 28 and 30 must not, so
            ' applying the setting to a wider range fails.
            Result.AddResult(AnswerDocument.Paragraphs.Item(29).KeepTogether = True)
            Result.AddResult(AnswerDocument.Paragraphs.Item(28).KeepTogether = False)
            Result.AddResult(AnswerDocument.Paragraphs.Item(30).KeepTogether = False)
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function

#End Region

End Class
