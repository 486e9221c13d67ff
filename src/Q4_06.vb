' Grades two tasks on the active Word document. Mark1 requires exactly one table and compares one
' sample cell per row with expected text. Mark2 only reads the document's Final flag. Both methods
' gather their checks in a clsResult and turn exceptions into a False entry.
Imports Microsoft.Office.Interop

Public Class Q4_06
    Inherits clsWordQuest


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Dim t1 As Word.Table
        Try
            With _Word.App.ActiveDocument
                ' With zero tables or with several, a single False is recorded and Exit Try skips
                ' the cell checks, so t1 is never read unassigned.
                If .Tables.Count = 1 Then
                    t1 = .Tables(1)
                Else
                    r.AddResult(False)
                    Exit Try
                End If
            End With


            ' Rows 1 to 7 are sampled at varying columns, so a table with fewer rows or columns
            ' throws and is caught below.
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(1, 1).Range.Text, "年　代"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(2, 2).Range.Text, "34"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(3, 3).Range.Text, "60"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(4, 4).Range.Text, "86"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(5, 1).Range.Text, "40代"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(6, 2).Range.Text, "59"))
            r.AddResult(clsOfficeQuest.CompStr(t1.Cell(7, 3).Range.Text, "330"))

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            r.AddResult(_Word.App.ActiveDocument.Final)
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
