''' <summary>
''' Checks the second task by sampling cell texts of the active document's only table, one cell from
''' each of rows 1 to 7.
''' </summary>
Public Class Q4_19
    Inherits clsWordQuest

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            ' Zero tables or more than one fails outright rather than checking whichever table
            ' comes first.
            If _Word.App.ActiveDocument.Tables.Count = 1 Then
                With _Word.App.ActiveDocument.Tables.Item(1)
                    res.AddResult(CompStr(.Cell(1, 1).Range.Text, "年　代"))
                    res.AddResult(CompStr(.Cell(2, 2).Range.Text, "71"))
                    res.AddResult(CompStr(.Cell(3, 3).Range.Text, "80"))
                    res.AddResult(CompStr(.Cell(4, 4).Range.Text, "108"))
                    res.AddResult(CompStr(.Cell(5, 1).Range.Text, "30代"))
                    res.AddResult(CompStr(.Cell(6, 2).Range.Text, "34"))
                    res.AddResult(CompStr(.Cell(7, 3).Range.Text, "330"))
                End With
            Else
                res.AddResult(False)
            End If
        Catch ex As Exception
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function
End Class
