''' <summary>
''' Grades a Word task by checking that the first table has 20 cells in 5 rows and 4 columns, and
''' that the fifth cell of each column holds the expected text.
''' </summary>
Public Class Q1_13
    Inherits clsWordQuest
#Region "Mark2"
    Protected Overrides Function Mark2() As Boolean
        Dim Result As New clsResult
        Try
            ' Tables.Item(1) throws when the document has no table, and the catch turns that into
            ' a failure. Cells.Item(5) in each column is the fifth row.
            With _Word.App.ActiveDocument.Tables.Item(1)
                Result.AddResult(.Range.Cells.Count() = 20)
                Result.AddResult(.Rows.Count = 5)
                Result.AddResult(.Columns.Count = 4)
                Result.AddResult(clsOfficeQuest.CompStr(.Columns.Item(1).Cells.Item(5).Range.Text, "カラーリング"))
                Result.AddResult(clsOfficeQuest.CompStr(.Columns.Item(2).Cells.Item(5).Range.Text, "1,500円"))
                Result.AddResult(clsOfficeQuest.CompStr(.Columns.Item(3).Cells.Item(5).Range.Text, "1,350円"))
                Result.AddResult(clsOfficeQuest.CompStr(.Columns.Item(4).Cells.Item(5).Range.Text, "1ポイント"))
            End With
        Catch ex As Exception
            Result.AddResult(False)
        End Try
        Return Result.IsRight
    End Function
#End Region

End Class
