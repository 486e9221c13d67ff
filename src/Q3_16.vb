''' <summary>
''' Grades a section layout exercise: Mark1 checks that only the text between two marker phrases is
''' set in two columns, and Mark2 checks that the document is marked as final.
''' </summary>
Public Class Q3_16
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim doc = _Word.App.ActiveDocument
            Dim endIndex As Integer = doc.Range().Text.IndexOf("カレーベース")
            ' startIndex ends the middle range and endIndex begins it: the match position plus the
            ' 4 characters of the phrase plus 2 more, so a match at 300 gives 306.
            Dim startIndex As Integer = doc.Range().Text.IndexOf("塩" & vbTab & "少々") + 4 + 2

            Result.AddResult(doc.Range(endIndex, startIndex).Sections.PageSetup.TextColumns.Count = 2)
            Result.AddResult(doc.Range(0, endIndex).Sections.PageSetup.TextColumns.Count = 1)
            Result.AddResult(doc.Range(startIndex, doc.Range().Text.Length).Sections.PageSetup.TextColumns.Count = 1)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            Result.AddResult(_Word.App.ActiveDocument.Final)

        Catch Ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function

End Class
