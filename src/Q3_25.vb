' Grades paragraph formatting and the window zoom in the active document, each mark recording its
' checks in a clsResult.
Imports Microsoft.Office.Interop
Imports Word = Microsoft.Office.Interop.Word

Public Class Q3_25
    Inherits clsWordQuest

    '[1]段落の設定
    Protected Overrides Function Mark1() As Boolean
        Dim TmpResult As New clsResult

        Try
            ' Paragraph 4 is addressed by position, so extra or removed paragraphs above it move
            ' the check onto different text.
            Dim paragraph As Word.Paragraph = _Word.App.ActiveDocument.Paragraphs(4)
            ' Range.Bold gives an undefined value when formatting is mixed, so a partly bold
            ' paragraph fails.
            TmpResult.AddResult(paragraph.Range.Bold = False)   '標準
            TmpResult.AddResult(CompStr(paragraph.Range.Text, "社員旅行のお知らせ"))
            TmpResult.AddResult(paragraph.Range.Font.TextColor.RGB = Word.WdColor.wdColorAutomatic)   '自動
            TmpResult.AddResult(paragraph.Alignment = Word.WdParagraphAlignment.wdAlignParagraphJustify)    '両端揃え
            TmpResult.AddResult(paragraph.Range.Underline = Word.WdUnderline.wdUnderlineNone)   '下線なし
            TmpResult.AddResult(paragraph.Range.Font.Name = "ＭＳ 明朝")
            TmpResult.AddResult(paragraph.Range.Font.Size = 10.5)  '10.5

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function

    '[2]表示形式の変更
    Protected Overrides Function Mark2() As Boolean
        Dim TmpResult As New clsResult

        Try
            ' Only the active window's zoom counts, and it must be exactly 75 percent.
            TmpResult.AddResult(_Word.App.ActiveWindow.View.Zoom.Percentage = 75)

        Catch ex As Exception
            TmpResult.AddResult(False)
        End Try

        Return TmpResult.IsRight
    End Function
End Class
