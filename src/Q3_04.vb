' Grades an edit to the first table of the active document. Mark1 requires a sixth column at the
' left: its first five cells are empty, the header is in cell 2 and the data is shifted one cell
' right. Mark2 checks cell texts along a diagonal through rows 1 to 14 and accepts the table with
' or without that extra column. Any exception, such as a missing row or cell, adds a failed check.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word

Public Class Q3_04
    Inherits clsWordQuest

#Region "マーク1"
    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult

        Try
            With _Word.App.ActiveDocument.Tables(1)
                ' Any other column count fails at once, without reading cells.
                If .Columns.Count = 6 Then '新しく1列「分類」を挿入
                    res.AddResult(CompStr(.Rows(1).Cells(1).Range.Text, ""))
                    res.AddResult(CompStr(.Rows(2).Cells(1).Range.Text, ""))
                    res.AddResult(CompStr(.Rows(3).Cells(1).Range.Text, ""))
                    res.AddResult(CompStr(.Rows(4).Cells(1).Range.Text, ""))
                    res.AddResult(CompStr(.Rows(5).Cells(1).Range.Text, ""))

                    ' The checks walk a diagonal, so row r is read at cell r+1; one cell per row
                    ' is enough to show the data moved right by one.
                    res.AddResult(CompStr(.Rows(1).Cells(2).Range.Text, "分類"))
                    res.AddResult(CompStr(.Rows(2).Cells(3).Range.Text, "プラズマ リオマ55V型"))
                    res.AddResult(CompStr(.Rows(3).Cells(4).Range.Text, "268,800"))
                    res.AddResult(CompStr(.Rows(4).Cells(5).Range.Text, "12"))
                Else
                    res.AddResult(False)
                End If
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight
    End Function

#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        Try
            With _Word.App.ActiveDocument.Tables(1)
                Dim ShiftRow As Integer
                ' This is the offset of the data from its base column. Five columns give 0, six
                ' give 1, and anything else fails below. For six columns, row 1 is read at cell 2
                ' and row 5 at cell 6.
                ShiftRow = .Columns.Count - 5
                If ShiftRow = 0 Or ShiftRow = 1 Then
                    ' Row r is read at cell ((r - 1) Mod 5) + 1 + ShiftRow, so rows 1–5, 6–10 and
                    ' 11–14 each sweep across the columns once.
                    res.AddResult(CompStr(.Rows(1).Cells(1 + ShiftRow).Range.Text, "分類"))
                    res.AddResult(CompStr(.Rows(2).Cells(2 + ShiftRow).Range.Text, "プラズマ リオマ55V型"))
                    res.AddResult(CompStr(.Rows(3).Cells(3 + ShiftRow).Range.Text, "268,800"))
                    res.AddResult(CompStr(.Rows(4).Cells(4 + ShiftRow).Range.Text, "12"))
                    res.AddResult(CompStr(.Rows(5).Cells(5 + ShiftRow).Range.Text, "3,578,400"))

                    res.AddResult(CompStr(.Rows(6).Cells(1 + ShiftRow).Range.Text, "テレビ"))
                    res.AddResult(CompStr(.Rows(7).Cells(2 + ShiftRow).Range.Text, "液晶 ブラン22V型"))
                    res.AddResult(CompStr(.Rows(8).Cells(3 + ShiftRow).Range.Text, "89,800"))
                    res.AddResult(CompStr(.Rows(9).Cells(4 + ShiftRow).Range.Text, "22"))
                    res.AddResult(CompStr(.Rows(10).Cells(5 + ShiftRow).Range.Text, "568,000"))

                    res.AddResult(CompStr(.Rows(11).Cells(1 + ShiftRow).Range.Text, "ビデオカメラ"))
                    res.AddResult(CompStr(.Rows(12).Cells(2 + ShiftRow).Range.Text, "ピノ HDD80G"))
                    res.AddResult(CompStr(.Rows(13).Cells(3 + ShiftRow).Range.Text, "126,000"))
                    res.AddResult(CompStr(.Rows(14).Cells(4 + ShiftRow).Range.Text, "153"))
                Else
                    res.AddResult(False)
                End If
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function

#End Region

End Class
