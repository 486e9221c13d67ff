''' <summary>
''' Checks two Word tasks against the active document through the base clsWordQuest. Mark1 reads
''' paragraph indents, and Mark2 reads the first-row cell widths of the first table. Each feeds its
''' comparisons into a clsResult and returns its IsRight verdict.
''' </summary>
Public Class Q4_16
    Inherits clsWordQuest

    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult
        Try
            With _Word.App.ActiveDocument.Paragraphs
                res.AddResult(.Item(10).FirstLineIndent = 10.5F)
                res.AddResult(.Item(10).LeftIndent = 0.0F)
                res.AddResult(.Item(11).FirstLineIndent = 10.5F)
                res.AddResult(.Item(11).LeftIndent = 0.0F)
                ' Paragraphs 9 and 12 must keep a zero first-line indent, so the 10.5-point indent
                ' has to cover exactly paragraphs 10 and 11.
                res.AddResult(.Item(9).FirstLineIndent = 0.0F)
                res.AddResult(.Item(12).FirstLineIndent = 0.0F)
            End With
        Catch ex As Exception
            ' An out-of-range paragraph index throws through COM, and recording False makes that a
            ' failed check rather than an error.
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult
        Try
            With _Word.App.ActiveDocument.Tables.Item(1)
                res.AddResult(.Cell(1, 1).PreferredWidth = 134.25F)
                res.AddResult(.Cell(1, 1).PreferredWidthType = Microsoft.Office.Interop.Word.WdPreferredWidthType.wdPreferredWidthPoints)
                res.AddResult(.Cell(1, 2).PreferredWidth = 131.4F)
                res.AddResult(.Cell(1, 2).PreferredWidthType = Microsoft.Office.Interop.Word.WdPreferredWidthType.wdPreferredWidthPoints)
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function
End Class
