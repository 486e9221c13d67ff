' Marks a Word table task. Mark1 reads the first table in the active document and checks that it
' has 3 rows, 2 columns and six cells, with both columns at the same width. It also checks that
' the table starts exactly where the paragraph matching "入館料" ends. Any exception is recorded as a
' False result.
Imports Microsoft.Office.Interop

Public Class Q1_20
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim Result As New clsResult
        Try
            Dim Tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            Result.AddResult(Tbl.Range.Cells.Count = 6)
            Result.AddResult(Tbl.Rows.Count = 3)
            Result.AddResult(Tbl.Columns.Count = 2)
            Result.AddResult(Tbl.Columns(1).Width = 141.75)
            Result.AddResult(Tbl.Columns(2).Width = 141.75)

            Dim i As Integer = 0
            Dim TargetStart As Integer = 0
            ' Takes the end of the first paragraph that CompStr matches. If no paragraph matches,
            ' TargetStart stays 0 for the position check below.
            For i = 1 To _Word.App.ActiveDocument.Paragraphs.Count
                If clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Paragraphs(i).Range.Text, "入館料") Then
                    TargetStart = _Word.App.ActiveDocument.Paragraphs(i).Range.End
                    Exit For
                End If
            Next i
            Result.AddResult(TargetStart = Tbl.Range.Start)
        Catch ex As Exception
            Result.AddResult(False)
        End Try

        Return Result.IsRight
    End Function
End Class
