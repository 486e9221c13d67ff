''' <summary>
''' Grades line spacing and bullets on paragraphs 8 to 13 of the active document. Mark1 requires
''' one-and-a-half line spacing on that block and a different rule on paragraphs 7 and 14, so the
''' setting cannot extend past it. Mark2 checks each paragraph's bullet character and the first
''' level of its list template.
''' </summary>
Public Class Q2_12
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oParas As Microsoft.Office.Interop.Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            For i As Integer = 8 To 13
                oResult.AddResult(oParas(i).LineSpacingRule = Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpace1pt5)
            Next
            oResult.AddResult(Not (oParas(7).LineSpacingRule = Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpace1pt5))
            oResult.AddResult(Not (oParas(14).LineSpacingRule = Microsoft.Office.Interop.Word.WdLineSpacing.wdLineSpace1pt5))
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim oResult As clsResult = New clsResult
        Try
            Dim oParas As Microsoft.Office.Interop.Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            For i As Integer = 8 To 13

                ' Two bullet characters are accepted, so either form of the triangle symbol
                ' passes.
                oResult.AddResult(oParas(i).Range.ListFormat.ListString = "▽" Or oParas(i).Range.ListFormat.ListString = "▿")

                ' Level 1 of the template is read whatever level the paragraph itself uses.
                Dim oLevel As Microsoft.Office.Interop.Word.ListLevel = oParas(i).Range.ListFormat.ListTemplate.ListLevels.Item(1)
                oResult.AddResult(oLevel.Alignment = Microsoft.Office.Interop.Word.WdListLevelAlignment.wdListLevelAlignLeft)
                oResult.AddResult(CompStr(oLevel.Font.NameFarEast, "ＭＳ ゴシック"))
            Next
        Catch ex As Exception
            oResult.AddResult(False)
        End Try
        Return oResult.IsRight
    End Function

End Class
