' Grades two tasks on the active document. Mark1 checks the first section's primary footer for a
' page-number field, " n / 3" text, font and alignment, then clears that section's primary header.
' Mark2 checks the number style of the first footnote. Each check goes into a clsResult and the
' method returns its IsRight; any exception is recorded as a failed check.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word

Public Class Q3_03
    Inherits clsWordQuest


    Protected Overrides Function Mark1() As Boolean

        Dim res As New clsResult
        Dim pRange As Range
        Dim pageNumberText As String
        Try

            'フッターのページ番号の書式を確認
            pRange = _Word.App.ActiveDocument.Sections(1).Footers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range

            res.AddResult(pRange.Fields(1).Type = WdFieldType.wdFieldPage)
            ' Substring throws when the footer text is shorter than 6 characters, which lands in
            ' the catch and records False.
            pageNumberText = pRange.Text.Substring(0, 6)
            res.AddResult(pageNumberText = " 1 / 3" Or pageNumberText = " 2 / 3" Or pageNumberText = " 3 / 3")
            ' Word reports wdUndefined when a range property is mixed, so BoldBi and Size must
            ' both vary across the footer text.
            res.AddResult(pRange.Font.BoldBi = WdConstants.wdUndefined)
            res.AddResult(pRange.Font.Size = WdConstants.wdUndefined)
            res.AddResult(pRange.Font.Name = "Century")
            res.AddResult(pRange.Font.NameFarEast = "ＭＳ 明朝")
            res.AddResult(pRange.Paragraphs.Alignment = WdParagraphAlignment.wdAlignParagraphJustify)
            ' Range.Bold is 0 only when no character is bold, so this passes for all-bold or mixed
            ' footer text.
            res.AddResult(pRange.Bold <> 0)

        Catch ex As Exception
            res.AddResult(False)
        End Try

        ' This runs in its own Try, so the header is cleared even when the checks above threw; its
        ' errors are ignored and never change the mark.
        Try
            'ヘッダーを空白にする
            With _Word.App.ActiveDocument.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs
                .Add()
                .Item(.Count).Range.Delete()
            End With
        Catch ex As Exception
        End Try

        Return res.IsRight

    End Function

    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult

        Try
            '脚注の番号書式を確認
            With _Word.App.ActiveDocument.Footnotes.Item(1)
                ' With no footnotes, Item(1) throws and the catch records False.
                res.AddResult(.Range.FootnoteOptions.NumberStyle = WdNoteNumberStyle.wdNoteNumberStyleUppercaseRoman)
            End With
        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight

    End Function


End Class
