''' <summary>
''' Checks the second task by verifying the first table's shape and its third row, where two labels
''' each sit beside an empty cell.
''' </summary>
Public Class Q4_18
    Inherits clsWordQuest

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            With _Word.App.ActiveDocument.Tables.Item(1)
                ' Four rows by four columns would give 16 cells, so a count of 14 means two cells
                ' in other rows are merged while row 3 keeps all four.
                res.AddResult(.Range.Cells.Count = 14)
                res.AddResult(.Rows.Count = 4)
                res.AddResult(.Columns.Count = 4)

                res.AddResult(.Rows.Item(3).Cells.Count = 4)
                res.AddResult(CompStr(.Cell(3, 1).Range.Text, "電話番号"))
                res.AddResult(CompStr(.Cell(3, 2).Range.Text, ""))
                res.AddResult(CompStr(.Cell(3, 3).Range.Text, "携帯番号"))
                res.AddResult(CompStr(.Cell(3, 4).Range.Text, ""))
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function
End Class
