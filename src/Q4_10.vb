' Grades line spacing and the window view. Mark1 requires paragraphs 14 to 19 to use single line
' spacing while paragraphs 13 and 20 do not, which limits the edit to exactly that block. Mark2
' requires the active window to be in web layout view.
Imports Microsoft.Office.Interop

Public Class Q4_10
    Inherits clsWordQuest


    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Paragraphs
                ' Adds six entries, one per paragraph, so each paragraph in the block must pass on
                ' its own.
                For i As Integer = 14 To 19
                    r.AddResult(.Item(i).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle)
                Next

                r.AddResult(Not .Item(13).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle)
                r.AddResult(Not .Item(20).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceSingle)
            End With

        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function

    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            r.AddResult((_Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView))
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
