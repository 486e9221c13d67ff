Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Round 3's question classes, made by name when the round is loaded, opened with their hooks and
''' marked through SetMark: Word's stand-in set the way the trainee's right work leaves it marks
''' every case Right; the rules that several classes share turn Miss on one wrong value.
''' </summary>
Public Class Round3MarkingTests

#Region "helpers"
    ''' <summary>Adds count empty paragraphs to the document and returns its paragraphs.</summary>
    Private Shared Function Paras(ByVal doc As Word.Document, ByVal count As Integer) As Word.Paragraphs
        ' The returned collection is the document's own, not just the new paragraphs, so tests
        ' index it by paragraph number. Asking for count paragraphs makes index count reachable,
        ' and a later index stays untouched.
        For i As Integer = 1 To count
            doc.Paragraphs.Add()
        Next
        Return doc.Paragraphs
    End Function

    ''' <summary>Adds an empty table of rows x cols to the document.</summary>
    Private Shared Function AddTable(ByVal doc As Word.Document, ByVal rows As Integer, ByVal cols As Integer) As Word.Table
        ' Columns are made apart from the cells, so the column count stays cols even where a test
        ' later removes cells from a row, as the calendar test does with row 1.
        Dim t As New Word.Table
        For c As Integer = 1 To cols
            t.Columns.List.Add(New Word.Column)
        Next
        ' Each row gets its own cols new cells, so a 14 x 6 call yields 84 cells in 6 columns.
        For r As Integer = 1 To rows
            Dim row As New Word.Row
            For c As Integer = 1 To cols
                row.Cells.List.Add(New Word.Cell)
            Next
            t.Rows.List.Add(row)
        Next
        doc.Tables.List.Add(t)
        Return t
    End Function

    ''' <summary>A cell's text as Word gives it: the text, then CR and BEL.</summary>
    Private Shared Sub SetCell(ByVal cell As Word.Cell, ByVal text As String)
        ' Every cell write goes through here, so a test's cell reads back the way Word's would.
        ' SetCell(cell, "") leaves only the two end characters.
        cell.Range.Text = text & vbCr & ChrW(7)
    End Sub

    ''' <summary>Row r's text in cell ((r-1) mod 5)+1+shift, as the tables' diagonal checks read them.</summary>
    Private Shared Sub SetDiagonal(ByVal t As Word.Table, ByVal shift As Integer, ByVal ParamArray texts() As String)
        ' Rows run from 1 to texts.Length, so the table needs at least that many rows, and the
        ' column cycles every five rows. With shift 1, index 6 (row 7) lands in cell (6 mod 5)+1+1
        ' = 3, and index 4 (row 5) lands in cell 6, the last of a 6-column table.
        For i As Integer = 0 To texts.Length - 1
            SetCell(t.Rows(i + 1).Cells((i Mod 5) + 1 + shift), texts(i))
        Next
    End Sub

    ''' <summary>The package's document part with body as w:body's content.</summary>
    Private Shared Function Body(ByVal content As String) As String
        ' Wraps a body fragment in w:document and hands it to NamedPackage under the main document
        ' part's name, so markup checks find it where Word keeps the body.
        Return NamedPackage("/word/document.xml", "<w:document><w:body>" & content & "</w:body></w:document>")
    End Function
#End Region

#Region "Right: every case of each question class"
    ''' <summary>
    ''' DifferentFirstPageHeaderFooter is given wdUndefined, the value Word reports when sections
    ''' disagree on a setting, and this case marks it Right. The comment's scope runs from 706 to
    ''' 715, nine characters. Its author and text are set as well. The browse target is an
    ''' application setting, so it goes on bench.Word.App.
    ''' </summary>
    <Fact>
    Public Sub FirstPageHeaderDiffersBySectionAndCommentAdded_Q3_01()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(1)
            doc.Sections.PageSetup.DifferentFirstPageHeaderFooter = Word.WdConstants.wdUndefined
            bench.Word.App.Browser.Target = Word.WdBrowseTarget.wdBrowseComment
            Dim comment As New Word.Comment With {.Author = "田中"}
            comment.Scope.Start = 706
            comment.Scope.End = 715
            comment.Range.Text = "何分位なのか？"
            doc.Comments.List.Add(comment)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' Paras(..., 8) makes paragraph 7 reachable and leaves paragraph 8 after it, so a spread to
    ''' the next paragraph would show there. LineUnitAfter 0.5 is half a line after the paragraph.
    ''' The exact rule pairs with LineSpacing 20 points.
    ''' </summary>
    <Fact>
    Public Sub SeventhParagraphSpacedHalfLineAfterAndExactly20pt_Q3_02()
        Using bench As New QuestBench(3)
            Dim ps = Paras(bench.Open(2), 8)
            ps(7).LineUnitAfter = 0.5
            ps(7).LineSpacing = 20
            ps(7).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceExactly
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The footer carries a PAGE field and the text it shows. BoldBi and Size are 9999999, Word's
    ''' value for a mixed range, and Bold -1 is True in Word's integer form. One footnote is added,
    ''' and its NumberStyle holds the uppercase Roman style.
    ''' </summary>
    <Fact>
    Public Sub PageOfPagesInFooterAndRomanFootnotes_Q3_03()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(3)
            ' wdHeaderFooterPrimary is section 1's footer for ordinary pages. The field goes in
            ' before Text is set, and the text ends in CR as a Word range does.
            Dim footer = doc.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
            footer.Fields.List.Add(New Word.Field With {.Type = Word.WdFieldType.wdFieldPage})
            footer.Text = " 1 / 3" & vbCr
            footer.Font.BoldBi = 9999999
            footer.Font.Size = 9999999
            footer.Font.Name = "Century"
            footer.Font.NameFarEast = "ＭＳ 明朝"
            footer.Paragraphs.Alignment = Word.WdParagraphAlignment.wdAlignParagraphJustify
            footer.Bold = -1
            Dim note As New Word.Footnote
            note.Range.FootnoteOptions.NumberStyle = Word.WdNoteNumberStyle.wdNoteNumberStyleUppercaseRoman
            doc.Footnotes.List.Add(note)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The 14 x 6 table is one column wider than its data. SetDiagonal's shift of 1 moves each text
    ''' one cell right, and rows 1 to 5 get an explicit empty cell 1, so in each of those rows that
    ''' cell holds only CR and BEL.
    ''' </summary>
    <Fact>
    Public Sub EmptyFirstColumnInsertedBeforeTable_Q3_04()
        Using bench As New QuestBench(3)
            Dim t = AddTable(bench.Open(4), 14, 6)
            ' The inserted column 1 stays empty; the table's data sits one cell to the right.
            SetDiagonal(t, 1, "分類", "プラズマ リオマ55V型", "268,800", "12", "3,578,400",
                        "テレビ", "液晶 ブラン22V型", "89,800", "22", "568,000",
                        "ビデオカメラ", "ピノ HDD80G", "126,000", "153")
            For r As Integer = 1 To 5
                SetCell(t.Rows(r).Cells(1), "")
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The run sits inside w:txbxContent, where a text box keeps its paragraphs. In
    ''' WordprocessingML w:sz counts half-points, so 28 is 14 points. The colour carries both a
    ''' literal value and an accent1 theme reference with a tint.
    ''' </summary>
    <Fact>
    Public Sub TextBoxWordSizedAndColouredLighterAccent1_Q3_05()
        Using bench As New QuestBench(3)
            bench.Open(5).WordOpenXML = Body(
                "<w:txbxContent><w:p><w:r><w:rPr><w:color w:val=""D2DFEE"" w:themeColor=""accent1"" w:themeTint=""40""/>" &
                "<w:sz w:val=""28""/></w:rPr><w:t>表計算活用</w:t></w:r></w:p></w:txbxContent>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub CommentOnSecondDayAndPictureStyled_Q3_06()
        ' The comment comes from RightComment_Q3_06, which the one-character-off test also builds
        ' on. The shape markup goes in as the package's document part through Body.
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(6)
            doc.Comments.List.Add(RightComment_Q3_06())
            ' The shape style exactly as Word writes it, compared as markup.
            doc.WordOpenXML = Body("<w:p><w:r><a:spPr><a:prstGeom prst=""snip2DiagRect""><a:avLst /></a:prstGeom><a:solidFill><a:srgbClr val=""FFFFFF""><a:shade val=""85000"" /></a:srgbClr></a:solidFill><a:ln w=""88900"" cap=""sq""><a:solidFill><a:srgbClr val=""FFFFFF"" /></a:solidFill><a:miter lim=""800000"" /></a:ln><a:effectLst><a:outerShdw blurRad=""88900"" algn=""tl"" rotWithShape=""0""><a:srgbClr val=""000000""><a:alpha val=""45000"" /></a:srgbClr></a:outerShdw></a:effectLst><a:scene3d><a:camera prst=""orthographicFront"" /><a:lightRig rig=""twoPt"" dir=""t""><a:rot lat=""0"" lon=""0"" rev=""7200000"" /></a:lightRig></a:scene3d><a:sp3d><a:bevelT w=""25400"" h=""19050"" /><a:contourClr><a:srgbClr val=""FFFFFF"" /></a:contourClr></a:sp3d></a:spPr></w:r></w:p>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The comment's place is fixed by its scope text and start: 2日目 is three characters from 164.
    ''' Moving Start to 165, with nothing else changed, is enough for a Miss.
    ''' </summary>
    Private Shared Function RightComment_Q3_06() As Word.Comment
        Dim comment As New Word.Comment
        comment.Scope.Text = "2日目"
        comment.Scope.Start = 164
        comment.Range.Text = "組分け方法を考えること"
        Return comment
    End Function

    ''' <summary>
    ''' Protect is called with the password, and the settings part gets a documentProtection element
    ''' marked readOnly and enforced. This way both the object model and the markup show the
    ''' protection.
    ''' </summary>
    <Fact>
    Public Sub ReadOnlyProtectionWithPassword_Q3_07()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(7)
            doc.Protect(Word.WdProtectionType.wdAllowOnlyReading, False, "uriage")
            doc.WordOpenXML = NamedPackage("/word/settings.xml",
                "<w:settings><w:documentProtection w:edit=""readOnly"" w:enforcement=""1"" w:cryptProviderType=""rsaFull"" w:cryptAlgorithmClass=""hash""/></w:settings>")
            Assert.Equal(bench.AllRight(), bench.Mark())
            ' The mark unprotects with the password to check it, then protects again.
            Assert.Equal(Word.WdProtectionType.wdAllowOnlyReading, doc.ProtectionType)
        End Using
    End Sub

    ''' <summary>
    ''' The navigation pane's visibility and Selection.Find's search text belong to the application,
    ''' not the document, so they are set on bench.Word.App and read when marking.
    ''' </summary>
    <Fact>
    Public Sub NavigationPaneSearchedForSubheading_Q3_08()
        Using bench As New QuestBench(3)
            bench.Open(8)
            bench.Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneNav).Visible = True
            bench.Word.App.Selection.Find.Text = "サブジ"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub EighthParagraphHangingIndent_Q3_09()
        Using bench As New QuestBench(3)
            RightIndent_Q3_09(bench.Open(9))
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' Returns the paragraphs so the spread-format test can also change paragraph 9.
    ''' FirstLineIndent -10.5 with LeftIndent 10.5 makes a hanging indent: the first line starts at
    ''' 0 points and the other lines at 10.5.
    ''' </summary>
    Private Shared Function RightIndent_Q3_09(ByVal doc As Word.Document) As Word.Paragraphs
        Dim ps = Paras(doc, 9)
        ps(8).FirstLineIndent = -10.5F
        ps(8).LeftIndent = 10.5F
        Return ps
    End Function

    ''' <summary>
    ''' Thirty-two paragraphs make room for the fixed ones: the contents heading at 8, its first
    ''' entry at 9, and the break before the received-mail heading. ChrW(12) is Word's manual page
    ''' break character, so paragraph 31 holds the break and paragraph 32 holds the heading after
    ''' it.
    ''' </summary>
    <Fact>
    Public Sub PageBreakBeforeReceivedMailAndTableOfContents_Q3_10()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(10)
            Dim ps = Paras(doc, 32)
            ps(8).Range.Text = "目次" & vbCr
            ps(9).Range.Text = "◆送信する電子メール" & vbTab & "2" & vbCr
            ps(29).Range.Text = "メールソフトによっては、HTML形式のメッセージが送受信できるものとそうでないものがあります。HTML形式の電子メールを送信する場合は、相手に確認をとってから送信しましょう。" & vbCr
            ps(30).Range.Text = vbCr
            ps(31).Range.Text = ChrW(12) & vbCr
            ps(32).Range.Text = "◆受信した電子メール" & vbCr
            ' The contents take levels 1 to 3 from heading styles, with page numbers, links and a
            ' line leader. Format is set on the TablesOfContents collection, not on the entry.
            Dim toc As New Word.TableOfContents With {.IncludePageNumbers = True, .UpperHeadingLevel = 1, .LowerHeadingLevel = 3,
                .TabLeader = Word.WdTabLeader.wdTabLeaderLines, .UseFields = False, .UseHeadingStyles = True, .UseHyperlinks = True}
            doc.TablesOfContents.List.Add(toc)
            doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCDistinctive
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The header-row mark comes from markup, a w:tblHeader in the first row's properties. The
    ''' texts come from a separate 15 x 5 table with shift 0, so text 11, ブルーレイレコーダー, lands in row
    ''' 11, column (10 mod 5)+1 = 1.
    ''' </summary>
    <Fact>
    Public Sub HeaderRowRepeatedAndColumnsFixed_Q3_11()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(11)
            doc.WordOpenXML = Body("<w:tbl><w:tr><w:trPr><w:tblHeader/></w:trPr></w:tr></w:tbl>")
            SetDiagonal(AddTable(doc, 15, 5), 0, "分類", "プラズマ リオマ55V型", "268,800", "11", "3,203,200",
                        "テレビ", "液晶 ブラン27V型", "108,000", "10", "1,356,000",
                        "ブルーレイレコーダー", "ピノ HDD100G", "146,000", "8", "25,990,000")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The header gets its text and a second paragraph, both right-aligned, so every header
    ''' paragraph has the same alignment. Paragraphs 10, 11 and 14 get the same font. &amp;HFF is
    ''' red because Word's RGB keeps red in the lowest byte.
    ''' </summary>
    <Fact>
    Public Sub HeaderRightAlignedAndConditionsFormatted_Q3_12()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(12)
            Dim header = doc.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
            header.Text = "別冊付録" & vbCr
            header.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            header.Paragraphs.Add().Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            Dim ps = Paras(doc, 15)
            ps(10).Range.Text = "＜例：＞" & vbCr
            ps(11).Range.Text = "AND条件" & vbCr
            ps(14).Range.Text = "OR条件" & vbCr
            For Each i As Integer In {10, 11, 14}
                With ps(i).Range.Font
                    .Bold = -1
                    .Kerning = 1
                    .Name = "HGP創英ﾌﾟﾚｾﾞﾝｽEB"
                    .Size = 12
                    .TextColor.RGB = &HFF
                End With
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The items fill paragraphs 12 to 18 (index i + 12 for i = 0 to 6), which leaves paragraph 19
    ''' after the list without a bullet. The margins are in points, 72 to the inch: 85.05 is about
    ''' 30 mm, 72 is 25.4 mm and 53.85 is about 19 mm.
    ''' </summary>
    <Fact>
    Public Sub ListBulletedAndMarginsSet_Q3_13()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(13)
            Dim ps = Paras(doc, 19)
            Dim items() As String = {"日時：平成24年1月14日（土）～15日（日）", "集合：1月14日（土）7時30分　本社ビル入り口前",
                                     "交通：貸し切りバス（XXX観光株式会社）", "行き先：犬崎温泉郷", "宿泊先：犬崎温泉　ゆとりの宿「桔梗」",
                                     "スキー場：犬崎みはらしスキー場", "観光：明治文化村・ワールドランド"}
            For i As Integer = 0 To items.Length - 1
                With ps(i + 12).Range
                    .Text = items(i) & vbCr
                    .ListFormat.ListType = Word.WdListType.wdListBullet
                    .ListFormat.ListString = ChrW(&HF075)
                End With
            Next
            With doc.Sections.PageSetup
                .TopMargin = 85.05F
                .BottomMargin = 72
                .LeftMargin = 53.85F
                .RightMargin = 53.85F
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
            bench.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Paragraphs 16 and 17 get their texts first and their list level after. The RTF file is
    ''' written empty, so this case passes on the file's name and its place in bench.Folder alone.
    ''' </summary>
    <Fact>
    Public Sub TwoItemsDemotedAndSavedAsRtf_Q3_14()
        Using bench As New QuestBench(3)
            Dim ps = Paras(bench.Open(14), 18)
            ps(16).Range.Text = "秋期開講講座のご案内 1部" & vbCr
            ps(17).Range.Text = "特別講演のご案内 1部" & vbCr
            ps(16).Range.ListFormat.ListLevelNumber = 2
            ps(17).Range.ListFormat.ListLevelNumber = 2
            File.WriteAllText(Path.Combine(bench.Folder, "お知らせ.rtf"), "")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The crop shape is the preset ellipse in the picture's own spPr, and a:ln with a:noFill gives
    ''' it no outline.
    ''' </summary>
    <Fact>
    Public Sub PictureCroppedToOvalWithoutLine_Q3_15()
        Using bench As New QuestBench(3)
            bench.Open(15).WordOpenXML = Body(
                "<w:p><w:r><w:drawing><wp:anchor><a:graphic><a:graphicData><pic:pic><pic:spPr>" &
                "<a:prstGeom prst=""ellipse""/><a:ln><a:noFill/></a:ln>" &
                "</pic:spPr></pic:pic></a:graphicData></a:graphic></wp:anchor></w:drawing></w:r></w:p>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The whole text is replaced first, which makes the positions known: 材料 and its CR take 0 to
    ''' 2, so カレーベース starts at 3. Final is set only after the columns are added.
    ''' </summary>
    <Fact>
    Public Sub IngredientsInTwoColumnsAndMarkedFinal_Q3_16()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(16)
            doc.Range().Text = "材料" & vbCr & "カレーベース" & vbCr & "塩" & vbTab & "少々" & vbCr & "作り方" & vbCr
            ' From カレーベース (3) to past 塩 少々 (16) in two columns; before and after in one.
            doc.Range(3, 16).Sections.PageSetup.TextColumns.List.Add(New Word.TextColumn)
            doc.Final = True
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The three 目次 styles are added by local name so the style collection holds them. The colour
    ''' goes on Styles(2), and the contents entry needs only RightAlignPageNumbers False here.
    ''' </summary>
    <Fact>
    Public Sub ContentsPageNumbersNotRightAlignedAndLevel2Coloured_Q3_17()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(17)
            doc.TablesOfContents.List.Add(New Word.TableOfContents With {.RightAlignPageNumbers = False})
            For Each name As String In {"目次 1", "目次 2", "目次 3"}
                doc.Styles.List.Add(New Word.Style With {.NameLocal = name})
            Next
            doc.Styles(2).Font.Color = CType(-738131969, Word.WdColor)
            Assert.Equal(bench.AllRight(), bench.Mark())
            bench.Close()
        End Using
    End Sub

    ''' <summary>
    ''' CorrectSentenceCaps is an application setting, so it is turned off on bench.Word.App rather
    ''' than on the document.
    ''' </summary>
    <Fact>
    Public Sub SentenceCapsAutoCorrectTurnedOff_Q3_18()
        Using bench As New QuestBench(3)
            bench.Open(18)
            bench.Word.App.AutoCorrect.CorrectSentenceCaps = False
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub RowAddedAndLcdReplacedBoldRed_Q3_19()
        Using bench As New QuestBench(3)
            RightTableAndReplace_Q3_19(bench)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' Rows 14 and 15 are filled cell by cell from two five-item arrays, with c - 1 turning the
    ''' 1-based column into an array index. The table is returned and the bench's active document is
    ''' used, so the partly-bold test can build on the same right work.
    ''' </summary>
    Private Shared Function RightTableAndReplace_Q3_19(ByVal bench As QuestBench) As Word.Table
        Dim doc = bench.Open(19)
        Dim t = AddTable(doc, 15, 5)
        Dim row14() As String = {"ビデオカメラ", "ピノ HDD60G", "126,000", "7", "882,000"}
        Dim row15() As String = {"合計", "", "", "153", "23,675,200"}
        For c As Integer = 1 To 5
            SetCell(t.Cell(14, c), row14(c - 1))
            SetCell(t.Cell(15, c), row15(c - 1))
        Next
        ' Find and Replacement hold the same text, so only the formatting of the matches differs
        ' from the original.
        bench.Word.App.Selection.Find.Text = "液晶"
        bench.Word.App.Selection.Find.Replacement.Text = "液晶"
        ' Each match of 液晶 is two characters, so Range(s, s + 2) covers one match. The four starts
        ' are 37 apart: 157, 194, 231, 268.
        For Each s As Integer In {157, 194, 231, 268}
            doc.Range(s, s + 2).Bold = -1
            doc.Range(s, s + 2).Font.ColorIndex = Word.WdColorIndex.wdRed
        Next
        Return t
    End Function

    ''' <summary>
    ''' Revisions mode and view type belong to the active window, so they are set there and read at
    ''' marking time.
    ''' </summary>
    <Fact>
    Public Sub RevisionsInlineAndWebLayout_Q3_20()
        Using bench As New QuestBench(3)
            bench.Open(20)
            bench.Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdInLineRevisions
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The data source path sits under the 3-21 folder in bench.Folder. TableName holds the query
    ''' text with its trailing space.
    ''' </summary>
    <Fact>
    Public Sub LetterMergedFromMemberDatabase_Q3_21()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(21)
            With doc.MailMerge
                .MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters
                .DataSource.Name = Path.Combine(bench.Folder, "3-21", "会員管理.accdb")
                .DataSource.TableName = "SELECT * FROM `会員リスト` "
            End With
            RightFieldsAndPreview_Q3_21(doc)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' One MERGEFIELD code quotes its field name and one does not. The extra-field test adds a
    ''' third code naming 氏名 unquoted, which makes three fields. Paragraphs 2 and 3 hold the texts
    ''' the preview shows.
    ''' </summary>
    Private Shared Sub RightFieldsAndPreview_Q3_21(ByVal doc As Word.Document)
        For Each code As String In {" MERGEFIELD 会員ID ", " MERGEFIELD ""氏名"" "}
            Dim field As New Word.MailMergeField
            field.Code.Text = code
            doc.MailMerge.Fields.List.Add(field)
        Next
        Dim ps = Paras(doc, 3)
        ps(2).Range.Text = "会員番号90003" & vbCr
        ps(3).Range.Text = "近藤　悠太様" & vbCr
    End Sub

    ''' <summary>
    ''' The title box is given as markup: its effect extent, a perspective camera with a three-point
    ''' light and a divot bevel, all around a text box that holds the title.
    ''' </summary>
    <Fact>
    Public Sub TitleBoxIn3DAndCalendarTable_Q3_23()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(23)
            doc.WordOpenXML = Body(
                "<w:p><w:r><w:drawing><wp:anchor><wp:effectExtent l=""114300"" t=""38100"" r=""133350"" b=""142875""/>" &
                "<a:graphic><a:graphicData><wps:wsp><wps:spPr>" &
                "<a:scene3d><a:camera prst=""perspectiveAbove""/><a:lightRig rig=""threePt"" dir=""t""/></a:scene3d>" &
                "<a:sp3d><a:bevelT w=""139700"" h=""139700"" prst=""divot""/></a:sp3d></wps:spPr>" &
                "<wps:txbx><w:txbxContent><w:p><w:r><w:t>12月度開講講座のお知らせ</w:t></w:r></w:p></w:txbxContent></wps:txbx>" &
                "</wps:wsp></a:graphicData></a:graphic></wp:anchor></w:drawing></w:r></w:p>")

            Dim heading = Paras(doc, 1)(1)
            heading.Range.Text = "12月度開講講座日程" & vbCr
            ' The heading is nine characters plus CR, so its End is 10, and the table that starts
            ' at 10 follows it directly.
            heading.Range.End = 10
            ' 8 rows x 7 columns with the title row merged into one cell: 50 cells.
            Dim t = AddTable(doc, 8, 7)
            ' List.RemoveRange(1, 6) keeps the cell at list index 0 and drops the next six,
            ' leaving row 1 with one cell.
            t.Rows(1).Cells.List.RemoveRange(1, 6)
            t.Range.Start = 10
            Dim texts() As String = {"12月", "火", "", "5", "13", "21", "29"}
            ' Cell(i, i) walks the diagonal from the single title cell at (1,1) to (7,7). Row 8
            ' gets its text in column 1, and its font, like that of (7,7), is set to Century.
            For i As Integer = 1 To 7
                SetCell(t.Cell(i, i), texts(i - 1))
            Next
            SetCell(t.Cell(8, 1), "30")
            t.Cell(2, 2).Borders(Word.WdBorderType.wdBorderBottom).LineStyle = Word.WdLineStyle.wdLineStyleSingle
            t.Cell(3, 3).Borders(Word.WdBorderType.wdBorderBottom).Color = CType(-587137025, Word.WdColor)
            t.Cell(7, 7).Range.Font.Name = "Century"
            t.Cell(8, 1).Range.Font.Name = "Century"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FootnoteAfterPlatformDependentCharacters_Q3_24()
        Using bench As New QuestBench(3)
            RightFootnote_Q3_24(bench.Open(24))
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The note's text ends in CR like the document's text. The extra-character test keeps the rest
    ''' and changes only that text.
    ''' </summary>
    Private Shared Function RightFootnote_Q3_24(ByVal doc As Word.Document) As Word.Footnote
        doc.Range().Text = "◆機種依存文字について" & vbCr
        Dim note As New Word.Footnote
        ' 機種依存文字 starts at 1: the mark is read at 1 + 6 + 1.
        note.Reference.Start = 8
        note.Range.Text = "特定の環境だけで表示される文字" & vbCr
        doc.Footnotes.List.Add(note)
        Return note
    End Function

    <Fact>
    Public Sub TitleBackToBodyFormatAndZoom75_Q3_25()
        Using bench As New QuestBench(3)
            RightParagraph_Q3_25(bench.Open(25))
            bench.Word.App.ActiveWindow.View.Zoom.Percentage = 75
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The last of four paragraphs gets the title text, justified, in ＭＳ 明朝 at 10.5 points. The
    ''' paragraph is returned so the black-text test can change one value of the right work.
    ''' </summary>
    Private Shared Function RightParagraph_Q3_25(ByVal doc As Word.Document) As Word.Paragraph
        Dim p = Paras(doc, 4)(4)
        p.Range.Text = "社員旅行のお知らせ" & vbCr
        p.Alignment = Word.WdParagraphAlignment.wdAlignParagraphJustify
        p.Range.Font.Name = "ＭＳ 明朝"
        p.Range.Font.Size = 10.5
        Return p
    End Function
#End Region

#Region "Miss: one wrong value in a rule that several classes share"
    ''' <summary>Automatic colour is -16777216, not black (Q3_23's border, Q3_25's text).</summary>
    <Fact>
    Public Sub BlackIsNotTheAutomaticColour()
        Using bench As New QuestBench(3)
            ' Mark()(0) is the first case's result. The text colour, set to RGB 0, is the only
            ' thing that differs from the right work.
            RightParagraph_Q3_25(bench.Open(25)).Range.Font.TextColor.RGB = 0
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    ''' <summary>CompStr drops CR and BEL but not a word's other characters (every text check).</summary>
    <Fact>
    Public Sub TextWithAnExtraCharacterIsMiss()
        Using bench As New QuestBench(3)
            ' The only change is a trailing 。, one character more than the right footnote text.
            RightFootnote_Q3_24(bench.Open(24)).Range.Text = "特定の環境だけで表示される文字。" & vbCr
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    ''' <summary>The format must stay on its paragraph: a neighbour that has it too fails (Q3_02, Q3_09, Q3_12, Q3_13, Q3_14).</summary>
    <Fact>
    Public Sub FormatSpreadToTheNextParagraphIsMiss()
        Using bench As New QuestBench(3)
            Dim ps = RightIndent_Q3_09(bench.Open(9))
            ' Paragraph 9, the one after the hanging indent, gets the same left indent, and the
            ' second result turns Miss.
            ps(9).LeftIndent = 10.5F
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub

    ''' <summary>Word reads a mix as 9999999, not as off (Q3_01, Q3_03, Q3_19): partly bold text between the matches fails.</summary>
    <Fact>
    Public Sub PartlyBoldTextBetweenMatchesIsMiss()
        Using bench As New QuestBench(3)
            RightTableAndReplace_Q3_19(bench)
            ' Range 160 to 193 lies between the first match, which ends at 159, and the second,
            ' which starts at 194. Bold 9999999 makes that stretch mixed.
            bench.Word.App.ActiveDocument.Range(160, 193).Bold = 9999999
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub

    ''' <summary>An exact count of items: one extra fails (Q3_01's comments, Q3_04's columns, Q3_19's and Q3_23's cells, Q3_21's fields).</summary>
    <Fact>
    Public Sub ExtraMergeFieldIsMiss()
        Using bench As New QuestBench(3)
            Dim doc = bench.Open(21)
            RightFieldsAndPreview_Q3_21(doc)
            Dim extra As New Word.MailMergeField
            extra.Code.Text = " MERGEFIELD 氏名 "
            ' Two right fields plus an unquoted 氏名 code make three fields.
            doc.MailMerge.Fields.List.Add(extra)
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub

    ''' <summary>A fixed position: one character off fails (Q3_01's and Q3_06's comments, Q3_24's footnote).</summary>
    <Fact>
    Public Sub CommentOneCharacterOffIsMiss()
        Using bench As New QuestBench(3)
            Dim comment = RightComment_Q3_06()
            ' The scope's start moves from 164 to 165, and nothing else changes.
            comment.Scope.Start = 165
            bench.Open(6).Comments.List.Add(comment)
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    ''' <summary>A saved file is found by its exact name in the study folder (Q3_14's RTF).</summary>
    <Fact>
    Public Sub FileSavedUnderAnotherNameIsMiss()
        Using bench As New QuestBench(3)
            bench.Open(14)
            ' Only a .docx named お知らせ is written, and no paragraphs are set. The second result is
            ' the one asserted.
            File.WriteAllText(Path.Combine(bench.Folder, "お知らせ.docx"), "")
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub
#End Region

End Class
