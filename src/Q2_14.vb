''' <summary>
''' Grades a page-number table in the footer and closes Word through _Word.CloseOffice before the
''' base AfterClose runs. Mark1 requires exactly one table in the primary footer of section 1. It
''' then checks the table's grid, column widths, the font of cell (2,1), the first field's code and
''' the borders of cell (1,1).
''' </summary>
Public Class Q2_14
    Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oFooter As Microsoft.Office.Interop.Word.HeaderFooter = _Word.App.ActiveDocument.Sections(1).Footers(Microsoft.Office.Interop.Word.WdHeaderFooterIndex.wdHeaderFooterPrimary)
            If oFooter.Range.Tables.Count <> 1 Then
                oResult.AddResult(False)
            Else
                With oFooter.Range.Tables(1)
                    oResult.AddResult(.Columns.Count = 3)
                    oResult.AddResult(.Rows.Count = 2)
                    ' Three columns by two rows give six slots, so five cells means one row has a
                    ' merged cell.
                    oResult.AddResult(.Range.Cells.Count = 5)

                    ' The outer columns are equal at 196.2 points around a 43.6-point centre
                    ' column, 436 points in all, and each width is compared exactly.
                    oResult.AddResult(.Columns(1).Width = 196.2F)
                    oResult.AddResult(.Columns(2).Width = 43.6F)
                    oResult.AddResult(.Columns(3).Width = 196.2F)

                    oResult.AddResult(.Cell(2, 1).Range.Font.Size = 10.5F)
                    oResult.AddResult(.Cell(2, 1).Range.Font.Bold = True)
                    ' The code text is compared by plain equality, including its double space, so
                    ' a PAGE field with any other switch fails.
                    oResult.AddResult(.Range.Fields(1).Code.Text = "PAGE  \* MERGEFORMAT")

                    Dim oBorder As Microsoft.Office.Interop.Word.Border
                    ' Only the bottom edge of the first cell may show, with a fixed colour value
                    ' and a half-point width.
                    With .Cell(1, 1)
                        oBorder = .Borders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderTop)
                        oResult.AddResult(oBorder.Visible = False)
                        oBorder = .Borders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderLeft)
                        oResult.AddResult(oBorder.Visible = False)
                        oBorder = .Borders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderBottom)
                        oResult.AddResult(oBorder.Visible = True)
                        oResult.AddResult(oBorder.Color = -738131969)
                        oResult.AddResult(oBorder.LineWidth = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth050pt)
                        oBorder = .Borders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderRight)
                        oResult.AddResult(oBorder.Visible = False)
                    End With
                End With
            End If
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
