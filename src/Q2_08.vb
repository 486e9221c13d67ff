''' <summary>
''' Grades table edits in the active document by position. Mark1 checks the shape of the first table
''' and the text of rows 3 to 5. Mark2 checks the shape of the second table and one cell width. Any
''' COM error, such as a missing table or cell, is recorded as a failed check.
''' </summary>
Public Class Q2_08
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oTable As Microsoft.Office.Interop.Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' A full 9-by-5 grid would hold 45 cells, so requiring 36 means some rows hold fewer
            ' than five cells.
            oResult.AddResult(oTable.Range.Cells.Count = 36)
            oResult.AddResult(oTable.Rows.Count = 9)
            oResult.AddResult(oTable.Columns.Count = 5)
            ' Every cell of row 4 must be empty while rows 3 and 5 keep their product lines, which
            ' confirms a blank row sits between them.
            oResult.AddResult(CompStr(oTable.Cell(4, 1).Range.Text, ""))
            oResult.AddResult(CompStr(oTable.Cell(4, 2).Range.Text, ""))
            oResult.AddResult(CompStr(oTable.Cell(4, 3).Range.Text, ""))
            oResult.AddResult(CompStr(oTable.Cell(4, 4).Range.Text, ""))
            oResult.AddResult(CompStr(oTable.Cell(4, 5).Range.Text, ""))
            oResult.AddResult(CompStr(oTable.Cell(3, 1).Range.Text, "消臭マット"))
            oResult.AddResult(CompStr(oTable.Cell(3, 2).Range.Text, "MT-BRM"))
            oResult.AddResult(CompStr(oTable.Cell(3, 3).Range.Text, "3,580"))
            oResult.AddResult(CompStr(oTable.Cell(3, 4).Range.Text, "1"))
            oResult.AddResult(CompStr(oTable.Cell(3, 5).Range.Text, "\3,580"))
            oResult.AddResult(CompStr(oTable.Cell(5, 1).Range.Text, "ハーネス"))
            oResult.AddResult(CompStr(oTable.Cell(5, 2).Range.Text, "HN-BRM"))
            oResult.AddResult(CompStr(oTable.Cell(5, 3).Range.Text, "2,980"))
            oResult.AddResult(CompStr(oTable.Cell(5, 4).Range.Text, "1"))
            oResult.AddResult(CompStr(oTable.Cell(5, 5).Range.Text, "\2,980"))
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function
    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oTable As Microsoft.Office.Interop.Word.Table = _Word.App.ActiveDocument.Tables(2)

            oResult.AddResult(oTable.Range.Cells.Count = 6)
            oResult.AddResult(oTable.Columns.Count = 4)
            oResult.AddResult(oTable.Rows.Count = 2)

            ' Six cells over two rows, with two in row 2, leaves row 1 holding all four columns.
            oResult.AddResult(oTable.Rows(2).Cells.Count = 2)
            ' Width is in points and is compared exactly as a Single.
            oResult.AddResult(oTable.Cell(2, 2).Width = 283.45F)

        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function


End Class
