' Grades inserting an empty two-column table directly after a given paragraph. Escape(True) is
' called on _TmpInternetExplorerTypedUrls before opening and Restore on the same object after
' closing, so BeforeOpen and AfterClose work as a pair. Mark1 checks the first table's position
' and size and that every cell is empty.
Imports Microsoft.Office.Interop

Public Class Q4_13
    Inherits clsWordQuest

    Dim _TmpInternetExplorerTypedUrls As New clsOfficeQuest.InternetExplorerTypedURLs


    Public Overrides Sub BeforeOpen()
        _TmpInternetExplorerTypedUrls.Escape(True)
        MyBase.BeforeOpen()
    End Sub

    Public Overrides Sub AfterClose()
        _TmpInternetExplorerTypedUrls.Restore()
        MyBase.AfterClose()
    End Sub


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Dim t As Word.Table

        Try
            t = _Word.App.ActiveDocument.Tables.Item(1)

            Dim rngSt As Integer = 0
            Dim c As Integer = _Word.App.ActiveDocument.Paragraphs.Count
            For i As Integer = 1 To c
                If clsOfficeQuest.CompStr(_Word.App.ActiveDocument.Paragraphs.Item(i).Range.Text, "申込書") Then
                    ' A paragraph's Range.End is the position where a table placed right after it
                    ' begins, so this value is compared with the table's start.
                    rngSt = _Word.App.ActiveDocument.Paragraphs.Item(i).Range.End
                    Exit For
                End If
            Next

            ' If no paragraph matches, rngSt stays 0 and this passes only for a table at the very
            ' start of the document.
            r.AddResult((rngSt = t.Range.Start))
            ' Requires 20 cells across 10 rows and 2 columns, so merged or split cells change the
            ' count and fail.
            r.AddResult((t.Range.Cells.Count = 20))
            r.AddResult((t.Rows.Count = 10))
            r.AddResult((t.Columns.Count = 2))

            For Each row As Word.Row In t.Rows
                For Each cell As Word.Cell In row.Cells
                    ' On the first non-empty cell a False entry is added; the GoTo leaves the
                    ' inner loop, and the outer loop exits once r.IsRight is false.
                    If Not clsOfficeQuest.CompStr(cell.Range.Text, "") Then
                        r.AddResult(False)
                        GoTo exit_for
                    End If
                Next
exit_for:
                If Not r.IsRight Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
