''' <summary>
''' Grades a Word exercise by reading the page border settings of the active document's first
''' section through the Word interop objects. Mark1 adds one boolean per checked property to a
''' clsResult and returns that object's IsRight, so the final verdict depends on how clsResult
''' combines the recorded booleans.
''' </summary>
Public Class Q1_01
    Inherits clsWordQuest

    ''' <summary>
    ''' Every side of the page border must be a single 1.5 pt line with automatic color and no art.
    ''' The border must sit 10 pt from the text and apply to the first page too. Any exception
    ''' counts as a failure.
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        ' Checks are added in a fixed order: six for each of the top, left, right and bottom
        ' sides, then six for the distance and first-page settings.
        Dim r As New clsResult
        Try
            ' Only section 1 is read, so borders set on later sections have no effect on the
            ' result.
            Dim bs As Microsoft.Office.Interop.Word.Borders = _Word.App.ActiveDocument.Sections(1).Borders
            ' The same six checks repeat for each side below, so changing a requirement means
            ' editing all four blocks.
            Dim b As Microsoft.Office.Interop.Word.Border = bs(Microsoft.Office.Interop.Word.WdBorderType.wdBorderTop)
            r.AddResult(b.ArtStyle = 0)
            ' Both the Color value and the older ColorIndex must report automatic for a side to
            ' pass.
            r.AddResult(b.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
            r.AddResult(b.LineStyle = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleSingle)
            r.AddResult(b.LineWidth = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth150pt)
            r.AddResult(b.ColorIndex = Microsoft.Office.Interop.Word.WdColorIndex.wdAuto)
            r.AddResult(b.Visible = True)
            b = bs(Microsoft.Office.Interop.Word.WdBorderType.wdBorderLeft)
            r.AddResult(b.ArtStyle = 0)
            r.AddResult(b.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
            r.AddResult(b.LineStyle = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleSingle)
            r.AddResult(b.LineWidth = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth150pt)
            r.AddResult(b.ColorIndex = Microsoft.Office.Interop.Word.WdColorIndex.wdAuto)
            r.AddResult(b.Visible = True)
            b = bs(Microsoft.Office.Interop.Word.WdBorderType.wdBorderRight)
            r.AddResult(b.ArtStyle = 0)
            r.AddResult(b.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
            r.AddResult(b.LineStyle = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleSingle)
            r.AddResult(b.LineWidth = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth150pt)
            r.AddResult(b.ColorIndex = Microsoft.Office.Interop.Word.WdColorIndex.wdAuto)
            r.AddResult(b.Visible = True)
            b = bs(Microsoft.Office.Interop.Word.WdBorderType.wdBorderBottom)
            r.AddResult(b.ArtStyle = 0)
            r.AddResult(b.Color = Microsoft.Office.Interop.Word.WdColor.wdColorAutomatic)
            r.AddResult(b.LineStyle = Microsoft.Office.Interop.Word.WdLineStyle.wdLineStyleSingle)
            r.AddResult(b.LineWidth = Microsoft.Office.Interop.Word.WdLineWidth.wdLineWidth150pt)
            r.AddResult(b.ColorIndex = Microsoft.Office.Interop.Word.WdColorIndex.wdAuto)
            r.AddResult(b.Visible = True)
            ' The 10-point distances below are measured from the text only because this check
            ' requires text rather than the page edge as the reference.
            r.AddResult(bs.DistanceFrom = Microsoft.Office.Interop.Word.WdBorderDistanceFrom.wdBorderDistanceFromText)
            r.AddResult(bs.DistanceFromTop = 10)
            r.AddResult(bs.DistanceFromLeft = 10)
            r.AddResult(bs.DistanceFromRight = 10)
            r.AddResult(bs.DistanceFromBottom = 10)
            r.AddResult(bs.EnableFirstPageInSection = True)
        Catch ex As Exception
            ' An error, such as reading ActiveDocument when no document is open, records a
            ' failure; checks added before the error stay recorded.
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
