' Grades a Word exercise by reading the document open in App.ActiveDocument and recording pass or
' fail checks in a clsResult. Mark1 checks indents on fixed paragraph positions, and Mark2 checks
' the text of fixed paragraph positions. Mark3 instead walks every paragraph and picks the ones to
' check by their leading text, so it does not depend on paragraph order. Each of the three
' overrides builds its own clsResult and returns its IsRight. An exception is turned into a False
' check, so it never leaves the method.
Imports Microsoft.Office.Interop.Word

Public Class Q5_25
    Inherits clsWordQuest
    ''' <summary>
    ''' Passes only when paragraphs 12 and 14 carry the hanging indent and paragraphs 11, 13 and 15
    ''' do not. Positions are 1-based, so a document with fewer than 15 paragraphs ends in the Catch
    ''' block.
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim res As New clsResult
        Try   '例外が発生する可能性のあるコードは、Try ステートメントのブロック内に記述する。
            With App.ActiveDocument.Paragraphs
                'ハンギングインデント
                res.AddResult(.Item(12).CharacterUnitFirstLineIndent = -10)
                ' The values form a hanging indent: the first line starts at 120.45 + (-120.45) =
                ' 0 pt, and later lines start at 120.45 pt. The Single literals are compared
                ' exactly, so a value Word rounds differently fails.
                res.AddResult(.Item(12).FirstLineIndent = -120.45F)
                res.AddResult(.Item(12).LeftIndent = 120.45F)
                res.AddResult(.Item(14).CharacterUnitFirstLineIndent = -10)
                res.AddResult(.Item(14).FirstLineIndent = -120.45F)
                res.AddResult(.Item(14).LeftIndent = 120.45F)

                '解除されていること
                res.AddResult(Not (.Item(11).CharacterUnitFirstLineIndent = -10))
                ' Each property is negated on its own, so all three must differ. For example,
                ' paragraph 13 with LeftIndent 120.45 but FirstLineIndent 0 still fails on the
                ' LeftIndent check.
                res.AddResult(Not (.Item(11).FirstLineIndent = -120.45F))
                res.AddResult(Not (.Item(11).LeftIndent = 120.45F))
                res.AddResult(Not (.Item(13).CharacterUnitFirstLineIndent = -10))
                res.AddResult(Not (.Item(13).FirstLineIndent = -120.45F))
                res.AddResult(Not (.Item(13).LeftIndent = 120.45F))
                res.AddResult(Not (.Item(15).CharacterUnitFirstLineIndent = -10))
                res.AddResult(Not (.Item(15).FirstLineIndent = -120.45F))
                res.AddResult(Not (.Item(15).LeftIndent = 120.45F))
            End With
        Catch ex As Exception   '例外が発生したときに行う処理は、Catchブロック内に記述する。
            ' Turns a failed COM call or an out-of-range Item into a failed check, so the method
            ' still reaches its Return.
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function

    ''' <summary>
    ''' Compares the full text of paragraphs 7 to 10 with the expected list lines, character for
    ''' character, including full-width punctuation and digits.
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim res As New clsResult

        '編集用レンジの特定
        Try   '例外が発生する可能性のあるコードは、Try ステートメントのブロック内に記述する。
            With App.ActiveDocument.Paragraphs
                ' Range.Text ends with the paragraph mark (Chr(13)), which String.Trim removes as
                ' white space, along with any leading or trailing spaces.
                res.AddResult(.Item(7).Range.Text.Trim = "1.リアルト橋クッキー（2,400円／3箱）")
                res.AddResult(.Item(8).Range.Text.Trim = "2.ゴンドラチョコレート（4,000円／5箱）")
                res.AddResult(.Item(9).Range.Text.Trim = "3.チーズの詰め合わせ（3,500円／1箱）")
                res.AddResult(.Item(10).Range.Text.Trim = "4.オリーブオイル（2,000円／3本）")
            End With
        Catch ex As Exception   '例外が発生したときに行う処理は、Catchブロック内に記述する。
            res.AddResult(False)
        End Try
        Return res.IsRight
    End Function

    ''' <summary>
    ''' Locates five target paragraphs by their first ten trimmed characters and checks alignment,
    ''' spacing, font and border settings on each. It also requires exactly five matches in total.
    ''' </summary>
    Protected Overrides Function Mark3() As Boolean
        Dim res As New clsResult
        Dim Cnt As Integer
        Dim th As Paragraph
        Dim Headtxt As String

        '編集用レンジの特定
        Try   '例外が発生する可能性のあるコードは、Try ステートメントのブロック内に記述する。
            ' Cnt counts the paragraphs that matched one of the Case labels, whether or not their
            ' checks passed.
            Cnt = 0
            For Each th In App.ActiveDocument.Paragraphs
                Headtxt = th.Range.Text.Trim
                ' Text longer than 10 characters is cut to its first 10, for example
                ' "1.リアルト橋クッキー（2,400円／3箱）" becomes "1.リアルト橋クッキ". Shorter text is left whole, so
                ' the title case matches only a paragraph whose whole trimmed text is "欧州トラベル".
                If (Headtxt.Length > 10) Then Headtxt = Headtxt.Substring(0, 10)
                Select Case Headtxt
                    '第1文
                    Case "このたびは『北イタリ"
                        res.AddResult(th.Alignment = WdParagraphAlignment.wdAlignParagraphLeft)
                        ' With wdLineSpaceMultiple, Word expresses LineSpacing in points where 12
                        ' means single spacing, so 13.7 is about 1.14 lines. SpaceAfter is in
                        ' points.
                        res.AddResult(th.LineSpacing = 13.7F)
                        res.AddResult(th.LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple)
                        res.AddResult(th.SpaceAfter = 9)
                        ' Word returns wdUndefined when the range mixes values. So this check, and
                        ' any size or bold check against wdUndefined, passes only when that value
                        ' is not uniform across the paragraph.
                        res.AddResult(th.Range.Font.Color = WdConstants.wdUndefined)    '自動
                        res.AddResult(th.Range.Font.Size = 12)
                        res.AddResult(th.Range.Font.Spacing = 0)
                        res.AddResult(th.Range.Font.Italic = 0)
                        res.AddResult(th.Range.Font.Bold = WdConstants.wdUndefined)     '標準
                        res.AddResult(th.Range.Case = -1)               '指定なし
                        res.AddResult(th.Borders.OutsideColor = WdColor.wdColorAutomatic)
                        res.AddResult(th.Borders.OutsideLineStyle = WdLineStyle.wdLineStyleNone)
                        res.AddResult(clsOfficeQuest.CompStr(th.Range.Font.Name, "ＭＳ Ｐゴシック"))
                        Cnt += 1
                        ' Stops scanning at the first case whose checks leave res failing. Later
                        ' paragraphs are then skipped, and Cnt stays below 5.
                        If (Not res.IsRight) Then Exit For
                        ' 第２文（リスト前）
                    Case "♪おみやげリスト♪－"
                        res.AddResult(th.Alignment = WdParagraphAlignment.wdAlignParagraphLeft)
                        res.AddResult(th.LineSpacing = 13.7F)
                        res.AddResult(th.LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple)
                        res.AddResult(th.SpaceAfter = 9)
                        res.AddResult(th.Range.Font.Color = WdColor.wdColorAutomatic)    '黒
                        res.AddResult(th.Range.Font.Size = WdConstants.wdUndefined)         '標準
                        res.AddResult(th.Range.Font.Spacing = 0)
                        res.AddResult(th.Range.Font.Italic = 0)
                        res.AddResult(th.Range.Font.Bold = 0)
                        res.AddResult(th.Range.Case = -1)               '指定なし
                        res.AddResult(th.Borders.OutsideColor = WdColor.wdColorAutomatic)
                        res.AddResult(th.Borders.OutsideLineStyle = WdLineStyle.wdLineStyleNone)
                        res.AddResult(clsOfficeQuest.CompStr(th.Range.Font.Name, ""))
                        Cnt += 1
                        If (Not res.IsRight) Then Exit For
                        '　第２文（リスト本体）１
                    Case "1.リアルト橋クッキ"
                        ' Only the first list item is selected, because the other list lines have
                        ' different ten-character prefixes and fall through the Select Case
                        ' unchecked.
                        res.AddResult(th.Alignment = WdParagraphAlignment.wdAlignParagraphLeft)
                        res.AddResult(th.LineSpacing = 13.7F)
                        res.AddResult(th.LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple)
                        res.AddResult(th.SpaceAfter = 9)
                        res.AddResult(th.Range.Font.Color = WdColor.wdColorAutomatic)    '黒
                        res.AddResult(th.Range.Font.Size = 10.5)
                        res.AddResult(th.Range.Font.Spacing = 0)
                        res.AddResult(th.Range.Font.Italic = 0)
                        res.AddResult(th.Range.Font.Bold = 0)
                        res.AddResult(th.Range.Case = -1)               '指定なし
                        res.AddResult(th.Borders.OutsideColor = WdColor.wdColorAutomatic)
                        res.AddResult(th.Borders.OutsideLineStyle = WdLineStyle.wdLineStyleNone)
                        res.AddResult(clsOfficeQuest.CompStr(th.Range.Font.Name, ""))
                        Cnt += 1
                        If (Not res.IsRight) Then Exit For

                        '　第２文（リスト後）
                    Case "♪お申し込み特典♪…"
                        res.AddResult(th.Alignment = WdParagraphAlignment.wdAlignParagraphLeft)
                        res.AddResult(th.LineSpacing = 13.7F)
                        res.AddResult(th.LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple)
                        res.AddResult(th.SpaceAfter = 9)
                        res.AddResult(th.Range.Font.Color = WdColor.wdColorAutomatic)    '黒
                        res.AddResult(th.Range.Font.Size = WdConstants.wdUndefined)         '標準
                        res.AddResult(th.Range.Font.Spacing = 0)
                        res.AddResult(th.Range.Font.Italic = 0)
                        res.AddResult(th.Range.Font.Bold = WdConstants.wdUndefined)
                        res.AddResult(th.Range.Case = -1)               '指定なし
                        res.AddResult(th.Borders.OutsideColor = WdColor.wdColorAutomatic)
                        res.AddResult(th.Borders.OutsideLineStyle = WdLineStyle.wdLineStyleNone)
                        res.AddResult(clsOfficeQuest.CompStr(th.Range.Font.Name, ""))
                        Cnt += 1
                        If (Not res.IsRight) Then Exit For

                        ' タイトル
                    Case "欧州トラベル"
                        ' The title is the only target expected to be right-aligned and to use a
                        ' 20 pt size with a specific colour value.
                        res.AddResult(th.Alignment = WdParagraphAlignment.wdAlignParagraphRight)
                        res.AddResult(th.LineSpacing = 13.7F)
                        res.AddResult(th.LineSpacingRule = WdLineSpacing.wdLineSpaceMultiple)
                        res.AddResult(th.SpaceAfter = 9)
                        res.AddResult(th.Range.Font.Color = 12611584)    '青緑
                        res.AddResult(th.Range.Font.Size = 20)
                        res.AddResult(th.Range.Font.Spacing = 0)
                        res.AddResult(th.Range.Font.Italic = 0)
                        res.AddResult(th.Range.Font.Bold = 0)
                        res.AddResult(th.Range.Case = -1)               '指定なし
                        res.AddResult(th.Borders.OutsideColor = WdColor.wdColorAutomatic)
                        res.AddResult(th.Borders.OutsideLineStyle = WdLineStyle.wdLineStyleNone)
                        res.AddResult(clsOfficeQuest.CompStr(th.Range.Font.Name, "HG創英角ﾎﾟｯﾌﾟ体"))
                        Cnt += 1
                        If (Not res.IsRight) Then Exit For

                End Select
            Next
            ' Fails when a target paragraph is missing or when two paragraphs share a matching
            ' prefix. For example, a duplicated title line gives Cnt = 6.
            res.AddResult(Cnt = 5)
        Catch ex As Exception   '例外が発生したときに行う処理は、Catchブロック内に記述する。
            res.AddResult(False)
        End Try
        ' Returns the result gathered from every check added above, including the Cnt check or the
        ' False added in the Catch block.
        Return res.IsRight
    End Function

End Class
