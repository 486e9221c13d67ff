''' <summary>
''' Mark1 grades the page border of section 1 in the active document. All four sides must use the
''' apple art border at an art width of 18 and be visible. The spacing must be measured from the
''' text, and the border must also apply to the section's first page. Any COM error is recorded as a
''' failed check.
''' </summary>
Public Class Q2_11
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oBorder As Microsoft.Office.Interop.Word.Border
            Dim oBorders As Microsoft.Office.Interop.Word.Borders = _Word.App.ActiveDocument.Sections(1).Borders
            ' Each side is fetched and tested for the same three properties, so a border applied
            ' to only some sides fails.
            oBorder = oBorders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderTop)
            oResult.AddResult(oBorder.ArtStyle = Microsoft.Office.Interop.Word.WdPageBorderArt.wdArtApples)
            oResult.AddResult(oBorder.ArtWidth = 18)
            oResult.AddResult(oBorder.Visible)

            oBorder = oBorders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderLeft)
            oResult.AddResult(oBorder.ArtStyle = Microsoft.Office.Interop.Word.WdPageBorderArt.wdArtApples)
            oResult.AddResult(oBorder.ArtWidth = 18)
            oResult.AddResult(oBorder.Visible)

            oBorder = oBorders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderRight)
            oResult.AddResult(oBorder.ArtStyle = Microsoft.Office.Interop.Word.WdPageBorderArt.wdArtApples)
            oResult.AddResult(oBorder.ArtWidth = 18)
            oResult.AddResult(oBorder.Visible)

            oBorder = oBorders.Item(Microsoft.Office.Interop.Word.WdBorderType.wdBorderBottom)
            oResult.AddResult(oBorder.ArtStyle = Microsoft.Office.Interop.Word.WdPageBorderArt.wdArtApples)
            oResult.AddResult(oBorder.ArtWidth = 18)
            oResult.AddResult(oBorder.Visible)

            ' The distance and first-page settings belong to the Borders collection as a whole,
            ' not to a single side.
            oResult.AddResult(oBorders.DistanceFrom = Microsoft.Office.Interop.Word.WdBorderDistanceFrom.wdBorderDistanceFromText)
            oResult.AddResult(oBorders.EnableFirstPageInSection)
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function


End Class
