' Grades footnote numbering: Mark2 requires the footnote options reached through the first
' footnote's range to use lowercase letters, and records False when there is no footnote or any
' COM call fails.
Imports Microsoft.Office.Interop

Public Class Q4_14
    Inherits clsWordQuest


    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult

        Try
            With _Word.App.ActiveDocument.Footnotes.Item(1)
                r.AddResult((.Range.FootnoteOptions.NumberStyle = Word.WdNoteNumberStyle.wdNoteNumberStyleLowercaseLetter))
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try

        Return r.IsRight
    End Function
End Class
