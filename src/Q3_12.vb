' Grades header alignment and copied character formatting. Mark1 checks the first section's
' primary header text and its right alignment, then clears that header. Mark2 builds a reference
' Font and compares paragraph fonts with it, and with each other, through IsSameFont.
Imports Microsoft.Office.Interop.Word
Imports Word = Microsoft.Office.Interop.Word


Public Class Q3_12
    Inherits clsWordQuest

#Region "マーク1"
    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult
        Dim pRange As Range

        ' The check below reads as (text And range alignment) Or (text And first-paragraph
        ' alignment), because And binds tighter than Or. Both sides are always evaluated, so a
        ' right-aligned reading from either source passes.
        Try
            'ヘッダー文字列「別冊付録」が右揃えであること
            pRange = _Word.App.ActiveDocument.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range

            '文字列チェック
            res.AddResult(CompStr(pRange.Text, "別冊付録") And pRange.ParagraphFormat.Alignment = WdParagraphAlignment.wdAlignParagraphRight Or CompStr(pRange.Text, "別冊付録") And pRange.Paragraphs.Item(1).Alignment = WdParagraphAlignment.wdAlignParagraphRight)

        Catch ex As Exception
            res.AddResult(False)
        End Try

        ' This runs in its own Try, so the header is cleared even when the check above threw; its
        ' errors are ignored and never change the mark.
        Try

            '考え方　ヘッダーを削除する→どの環境でもヘッダーは全て削除しておく
            With _Word.App.ActiveDocument.Sections(1).Headers(WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs
                .Add()
                .Item(.Count).Range.Delete()
            End With
        Catch ex As Exception
        End Try

        Return res.IsRight
    End Function
#End Region

#Region "マーク2"
    Protected Overrides Function Mark2() As Boolean

        Dim res As New clsResult
        Dim fnt As Word.Font

        Try
            '条件の書式を確認
            fnt = New FontClass
            ' These are the reference values handed to IsSameFont; only the properties set here
            ' are given values.
            With fnt
                .Bold = True
                .Emboss = False
                .Italic = False
                .Kerning = 1
                .Name = "HGP創英ﾌﾟﾚｾﾞﾝｽEB"
                .Outline = False
                .Shadow = False
                .Size = 12
                .StrikeThrough = False
                ' Word's RGB keeps red in the low byte, so &HFF is red 255, green 0, blue 0.
                .TextColor.RGB = &HFF
                .Underline = WdUnderline.wdUnderlineNone
            End With

            Dim ps As Word.Paragraphs = _Word.App.ActiveDocument.Paragraphs
            ' The paragraph numbers are fixed, so paragraphs inserted or removed above shift them
            ' and fail the text checks.
            res.AddResult(CompStr(ps.Item(10).Range.Text, "＜例：＞"))
            res.AddResult(CompStr(ps.Item(11).Range.Text, "AND条件"))
            res.AddResult(CompStr(ps.Item(14).Range.Text, "OR条件"))

            ' Paragraph 10 must match the reference, paragraphs 11 and 14 must match paragraph 10,
            ' and paragraphs 12, 13 and 15 must not, so the formatting must be on exactly the
            ' labelled lines.
            res.AddResult(IsSameFont(ps.Item(10).Range.Font, fnt))
            res.AddResult(IsSameFont(ps.Item(11).Range.Font, ps.Item(10).Range.Font))
            res.AddResult(IsSameFont(ps.Item(14).Range.Font, ps.Item(10).Range.Font))

            res.AddResult(Not IsSameFont(ps.Item(12).Range.Font, ps.Item(10).Range.Font))
            res.AddResult(Not IsSameFont(ps.Item(13).Range.Font, ps.Item(10).Range.Font))
            res.AddResult(Not IsSameFont(ps.Item(15).Range.Font, ps.Item(10).Range.Font))

        Catch ex As Exception
            res.AddResult(False)
        End Try

        Return res.IsRight


    End Function

#End Region

End Class
