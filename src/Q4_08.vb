' Grades the page layout and the page colour. Mark1 reads the text columns of the sections that
' cover a fixed character range and requires the first two columns to be 189 points wide. Mark2
' requires the document background fill to match a specific theme colour, tint, visibility and RGB
' value.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Public Class Q4_08
    Inherits clsWordQuest


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            ' The character range is fixed, so any edit that shifts text before it changes which
            ' section is examined.
            r.AddResult((_Word.App.ActiveDocument.Range(91, 389).Sections.PageSetup.TextColumns(1).Width = 189))
            r.AddResult((_Word.App.ActiveDocument.Range(91, 389).Sections.PageSetup.TextColumns(2).Width = 189))
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Background
                r.AddResult((.Fill.ForeColor.ObjectThemeColor = Word.WdThemeColorIndex.wdThemeColorBackground2))
                ' The ! suffix makes -0.1 a Single literal, which matches the Single type of
                ' TintAndShade so the equality compares like with like.
                r.AddResult(.Fill.ForeColor.TintAndShade = -0.1!)
                r.AddResult(.Fill.Visible = MsoTriState.msoTrue)
                r.AddResult(.Fill.ForeColor.RGB = 12769501)
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
