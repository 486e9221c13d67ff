Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core

''' <summary>
''' Round 5's question classes (Q5_01 to Q5_25), made by name from the round's data: Word's
''' stand-in set as the trainee's right work leaves it marks every case Right; then the rules that
''' several classes share, where one wrong value turns Right into Miss.
''' </summary>
Public Class Round5MarkingTests

    ''' <summary>
    ''' Short aliases for the two result kinds, so that the failing tests can write their expected
    ''' arrays in place, such as {Right, Miss}.
    ''' </summary>
    Private Const Right As clsResult.ResultTypes = clsResult.ResultTypes.Right
    Private Const Miss As clsResult.ResultTypes = clsResult.ResultTypes.Miss

    ''' <summary>Appends one paragraph per text, each ended by its paragraph mark.</summary>
    Private Shared Sub AddParagraphs(ByVal paragraphs As Word.Paragraphs, ByVal ParamArray texts() As String)
        ' Each text gets its own paragraph, and an empty string still yields an empty paragraph.
        ' The tests rely on this to pad the list so that the paragraphs they format, such as 10 to
        ' 13 in Q5_01, exist.
        For Each t As String In texts
            ' The paragraph mark is appended here, so callers pass bare text. The marked text of
            ' the paragraph then ends in vbCr, as a paragraph read back from Word does.
            paragraphs.Add().Range.Text = t & vbCr
        Next
    End Sub

    ''' <summary>Adds a table of that many grid columns to the document, one row per cell count.</summary>
    Private Shared Function AddTable(ByVal doc As Word.Document, ByVal columns As Integer, ByVal ParamArray cellsPerRow() As Integer) As Word.Table
        ' The columns argument sets the grid width, and each cellsPerRow entry sets how many cells
        ' that row holds. A row with fewer cells than the grid stands for merged cells.
        ' AddTable(doc, 2, 1, 2, 2) gives two grid columns, one merged first row, then two rows of
        ' two cells.
        Dim t As New Word.Table
        For c As Integer = 1 To columns
            t.Columns.List.Add(New Word.Column)
        Next
        For Each n As Integer In cellsPerRow
            Dim row As New Word.Row
            For c As Integer = 1 To n
                row.Cells.List.Add(New Word.Cell)
            Next
            t.Rows.List.Add(row)
        Next
        ' The table joins the document's collection only once its rows are built. It is returned
        ' so that the caller can fill cells by (row, column).
        doc.Tables.List.Add(t)
        Return t
    End Function

    ''' <summary>
    ''' Builds a theme part from the theme name, colour set, font set and effect set, in that order,
    ''' and wraps it as a whole package for WordOpenXML.
    ''' </summary>
    Private Shared Function ThemeXml(ByVal theme As String, ByVal colors As String, ByVal fonts As String, ByVal effects As String) As String
        Return Package(WordXml.Theme(theme, colors, fonts, effects))
    End Function

    ''' <summary>A table of contents from heading levels 1 to 3 with page numbers and hyperlinks, at start.</summary>
    Private Shared Function AddToc(ByVal doc As Word.Document, ByVal start As Integer) As Word.TableOfContents
        ' These settings cover heading levels 1 to 3, with page numbers, heading styles and
        ' hyperlinks. Tests that need another leader or format set it on the returned object.
        Dim toc As New Word.TableOfContents With {.UpperHeadingLevel = 1, .LowerHeadingLevel = 3, .IncludePageNumbers = True, .UseHeadingStyles = True, .UseHyperlinks = True}
        ' The start is a character position and must match exactly.
        ' PositionOffByOneCharacterIsMiss shows that 160 instead of 161 turns the case into Miss.
        toc.Range.Start = start
        doc.TablesOfContents.List.Add(toc)
        Return toc
    End Function

    <Fact>
    Public Sub StarBulletsCenteredAndWatercolorSponge_Q5_01()
        ' Each test builds a fresh round-5 bench, opens the question's document by its number,
        ' applies the trainee's work and compares Mark's per-case results with AllRight(). Using
        ' disposes the bench even when an assertion fails.
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(1)
            Dim star As New Word.ListTemplate
            star.ListLevels(1).Alignment = Word.WdListLevelAlignment.wdListLevelAlignCenter
            star.ListLevels(1).Font.NameFarEast = "ＭＳ ゴシック"
            ' Thirteen empty paragraphs make sure that paragraphs 10 to 13 exist before the loop
            ' gives them the star bullet.
            AddParagraphs(doc.Paragraphs, "", "", "", "", "", "", "", "", "", "", "", "", "")
            For i As Integer = 10 To 13
                doc.Paragraphs(i).Range.ListFormat.ListString = "★"
                doc.Paragraphs(i).Range.ListFormat.ListTemplate = star
            Next
            ' The picture's artistic effect is reached through the package XML, in the imgEffect
            ' element under the blip's extension list, not through the object model.
            doc.WordOpenXML = Package("<pic:blipFill><a:blip><a:extLst><a:ext><a14:imgProps><a14:imgLayer><a14:imgEffect><a14:artisticWatercolorSponge/></a14:imgEffect></a14:imgLayer></a14:imgProps></a:ext></a:extLst></a:blip></pic:blipFill>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub CommentOnTheText_Q5_02()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(2)
            ' The comment is anchored to characters 630 to 633. TextOffByOneCharacterIsMiss keeps
            ' the same scope and changes one character of the text.
            doc.Comments.List.Add(New Word.Comment With {.Scope = doc.Range(630, 633), .Range = New Word.Range With {.Text = "計画発表は来月です"}})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableOfContentsAtTheInsertionPoint_Q5_03()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(3)
            AddToc(doc, 161)
            doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCTemplate
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub MatchParenthesesOnAndLastRowLeftEmpty_Q5_04()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(4)
            ' Match Parentheses is an application option, not a document setting, so it is set on
            ' the bench's Word application.
            bench.Word.App.Options.AutoFormatAsYouTypeMatchParentheses = True
            ' Ten rows of seven cells fill a seven-column grid, so no cell is merged. The cells
            ' filled below step along the diagonal as samples of the table's contents.
            Dim t = AddTable(doc, 7, Enumerable.Repeat(7, 10).ToArray())
            t.Cell(1, 1).Range.Text = "地区"
            t.Cell(2, 2).Range.Text = "横浜支店"
            t.Cell(3, 3).Range.Text = "1,740,000"
            t.Cell(4, 4).Range.Text = "530,000"
            t.Cell(5, 5).Range.Text = "890,000"
            t.Cell(7, 7).Range.Text = "4,960,000"
            t.Cell(8, 1).Range.Text = "関西地区"
            t.Cell(9, 2).Range.Text = "9,440,000"
            t.Cell(10, 3).Range.Text = "775,000"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AutoHyphenationAndWideSideMargins_Q5_05()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(5)
            ' The top and bottom margins of 72 pt are one inch each, and the side margins of 144
            ' pt are two inches each.
            doc.AutoHyphenation = True
            With doc.Sections.PageSetup
                .TopMargin = 72
                .BottomMargin = 72
                .LeftMargin = 144
                .RightMargin = 144
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PictureStyledLikeTheFirst_Q5_06()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(6)
            ' Line widths are in EMU at 12700 per point, so w="190500" is a 15 pt square-capped
            ' white frame and contourW="12700" is 1 pt. The shadow and 3-D rotation values must
            ' match the first picture's.
            doc.WordOpenXML = Package("<w:document><w:body><w:p><w:r><w:drawing><wp:anchor><a:graphic><a:graphicData><pic:pic><pic:spPr>" &
                "<a:ln w=""190500"" cap=""sq""><a:solidFill><a:srgbClr val=""FFFFFF""/></a:solidFill></a:ln>" &
                "<a:effectLst><a:outerShdw blurRad=""65000"" dist=""50800"" dir=""12900000"" kx=""195000"" ky=""145000""/></a:effectLst>" &
                "<a:scene3d><a:camera><a:rot lat=""0"" lon=""0"" rev=""360000""/></a:camera></a:scene3d><a:sp3d contourW=""12700""/>" &
                "</pic:spPr></pic:pic></a:graphicData></a:graphic></wp:anchor></w:drawing></w:r></w:p></w:body></w:document>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TwoFootnotesInNormalView_Q5_07()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(7)
            ' Two footnotes with no content are enough here; only their count is set up.
            doc.Footnotes.List.Add(New Word.Footnote)
            doc.Footnotes.List.Add(New Word.Footnote)
            ' The view is set on the active window. PrintLayoutWhereAnotherViewIsAskedIsMiss
            ' leaves this line out and gets a Miss.
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdNormalView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableInsertedAndLetterMergedWithCustomerList_Q5_08()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(8)
            ' The first row is one cell spanning both grid columns, and the two rows below it have
            ' two cells each.
            AddTable(doc, 2, 1, 2, 2)
            bench.Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible = True
            With doc.MailMerge
                .MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters
                ' The data source is the workbook in the trainee's work folder, opened through the
                ' worksheet query on the next line.
                .DataSource.Name = Path.Combine(bench.Quest.Result.StudyWorkFolderPath, "お得意先リスト.xlsx")
                .DataSource.TableName = "SELECT * FROM `Sheet1$` "
                ' The field code names the merge column. The paragraphs added below hold the
                ' merged company name followed by the honorific.
                .Fields.List.Add(New Word.MailMergeField With {.Code = New Word.Range With {.Text = " MERGEFIELD 会社名 "}})
            End With
            AddParagraphs(doc.Paragraphs, "", "英国茶株式会社御中")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub GridlinesHiddenAndParchmentBackground_Q5_09()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(9)
            ' Hiding gridlines is a window view setting, unlike the page background, which belongs
            ' to the document.
            bench.Word.App.ActiveWindow.View.TableGridlines = False
            With doc.Background.Fill
                .Type = MsoFillType.msoFillTextured
                .Visible = MsoTriState.msoTrue
                .TextureType = MsoTextureType.msoTexturePreset
                ' The preset texture and the localized TextureName are both set, so the texture
                ' reads back consistently by enum and by name.
                .PresetTexture = MsoPresetTexture.msoTextureParchment
                .TextureName = "セーム皮"
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AllRevisionsShownInBalloons_Q5_10()
        Using bench As New QuestBench(5)
            bench.Open(10)
            ' The document is only opened; the whole case is the window's revisions display mode.
            bench.Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdBalloonRevisions
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableInsertedAndFigureCaptionAboveThePicture_Q5_11()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(11)
            ' Two grid columns and five rows of two cells each, with sample texts in alternating
            ' columns.
            Dim t = AddTable(doc, 2, 2, 2, 2, 2, 2)
            t.Cell(1, 1).Range.Text = "級"
            t.Cell(2, 2).Range.Text = "2名"
            t.Cell(3, 1).Range.Text = "2級"
            t.Cell(4, 2).Range.Text = "62名"
            t.Cell(5, 1).Range.Text = "4級"
            ' The caption's text joins its SEQ field's code and result.
            doc.WordOpenXML = Package("<w:document><w:body>" &
                "<w:p><w:r><w:t>図 </w:t></w:r><w:r><w:instrText> SEQ 図 \* ARABIC </w:instrText></w:r><w:r><w:t>1</w:t></w:r><w:r><w:t>スイミング検定内容</w:t></w:r></w:p>" &
                "<w:p><w:r><w:drawing><wp:inline><wp:docPr name=""図表 1""/></wp:inline></w:drawing></w:r></w:p>" &
                "</w:body></w:document>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableBordersRemoved_Q5_12()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(12)
            Dim t = AddTable(doc, 3, 3, 3, 3, 3, 3)
            ' Both the inside and the outside border styles are cleared, so that no line is left
            ' anywhere on the table.
            t.Borders.InsideLineStyle = Word.WdLineStyle.wdLineStyleNone
            t.Borders.OutsideLineStyle = Word.WdLineStyle.wdLineStyleNone
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub LetterPageNumbersFromZeroAndOutlineView_Q5_13()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(13)
            With doc.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers
                ' Numbering starts at zero and uses uppercase letters. It is set on the primary
                ' footer of the first section.
                .StartingNumber = 0
                .NumberStyle = Word.WdPageNumberStyle.wdPageNumberStyleUppercaseLetter
            End With
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
            AddParagraphs(doc.Paragraphs, "ビタミンA", "ビタミンB1", "ビタミンB2", "ビタミンC", "ビタミンD")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TabsReplacedAndTableColumnWidthsSet_Q5_14()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(14)
            ' ^t is Word's Find code for a tab. The paragraphs below show the text after each tab
            ' has been replaced by the leader character.
            bench.Word.App.Selection.Find.Text = "^t"
            bench.Word.App.Selection.Find.Replacement.Text = "…"
            AddParagraphs(doc.Paragraphs, "●記入上の注意", "1…", "2…", "3…")
            ' A four-column grid with a merged two-cell first row, one four-cell row, then six
            ' rows of two cells.
            Dim t = AddTable(doc, 4, 2, 4, 2, 2, 2, 2, 2, 2)
            t.Cell(1, 1).Range.Text = "所属"
            ' The widths of each row add up to the same total. Row 1 is 76.55 + 354.35 = 430.9 pt,
            ' and row 2 is 76.55 + 99 + 81 + 174.35 = 430.9 pt.
            t.Cell(1, 1).Width = 76.55F
            t.Cell(1, 2).Width = 354.35F
            t.Cell(2, 1).Width = 76.55F
            t.Cell(2, 2).Width = 99
            t.Cell(2, 3).Width = 81
            t.Cell(2, 4).Width = 174.35F
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ThemeColorsAndFontsApplied_Q5_15()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(15)
            ' The theme name stays the default while the colour and font sets change. The effects
            ' remain the default set.
            doc.WordOpenXML = ThemeXml("Office テーマ", "シック", "アングル", "Office")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ContinuousSectionWithItsOwnMargins_Q5_16()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(16)
            Dim second As New Word.Section
            ' The new section starts at character 158, and its first paragraph text ends in a
            ' paragraph mark.
            second.Range.Start = 158
            second.Range.Text = "ビタミンA" & vbCr
            With second.PageSetup
                .SectionStart = Word.WdSectionStart.wdSectionContinuous
                .TopMargin = 72
                .BottomMargin = 72
                ' At 28.35 pt per centimetre, the side margins are 4 cm and 1.9 cm, on the only
                ' section set to start continuously.
                .LeftMargin = 113.4F
                .RightMargin = 53.85F
            End With
            ' The section is added only after its range and page setup are complete, the same
            ' order AddTable follows.
            doc.Sections.List.Add(second)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub DistinctiveTableOfContentsAndFootnote_Q5_17()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(17)
            ' Unlike Q5_03, this table of contents takes a line tab leader and the distinctive
            ' format, with its start at 159.
            AddToc(doc, 159).TabLeader = Word.WdTabLeader.wdTabLeaderLines
            doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCDistinctive
            bench.Word.App.Browser.Target = Word.WdBrowseTarget.wdBrowseFootnote
            ' The body is set to a three-character word so that the footnote reference at Start =
            ' 3 falls just after it.
            doc.Range().Text = "とり目"
            doc.Footnotes.List.Add(New Word.Footnote With {.Reference = New Word.Range With {.Start = 3}, .Range = New Word.Range With {.Text = "網膜に異常が出て、暗い場所で物が見えにくくなる病気"}})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub DateFieldRightAlignedInHeader_Q5_18()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(18)
            With doc.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                .ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                ' The field is added to the header range that was right-aligned above. Its date
                ' picture uses an era year, month and day, and must match the field code exactly.
                .Fields.List.Add(New Word.Field With {.Type = Word.WdFieldType.wdFieldTime, .Code = New Word.Range With {.Text = " TIME \@ ""ggge年M月d日"" "}})
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableFromTheOtherFileInsertedInTheQuestionFile_Q5_19()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(19)
            ' Seven grid columns, with eight full rows followed by rows of 5, 5 and 4 cells. The
            ' short rows stand for merged cells in the pasted table.
            Dim t = AddTable(doc, 7, 7, 7, 7, 7, 7, 7, 7, 5, 5, 4)
            t.Cell(1, 1).Range.Text = "地区"
            t.Cell(2, 2).Range.Text = "横浜支店"
            t.Cell(3, 3).Range.Text = "1,740,000"
            t.Cell(4, 4).Range.Text = "530,000"
            t.Cell(5, 5).Range.Text = "890,000"
            t.Cell(6, 6).Range.Text = "200,000"
            t.Cell(7, 7).Range.Text = "4,960,000"
            t.Cell(8, 2).Range.Text = "神戸支店"
            t.Cell(9, 3).Range.Text = "5,660,000"
            t.Cell(10, 4).Range.Text = "1,238,571"
            ' The file the table came from is still open and active; the question's file is read by its name.
            bench.Word.App.Documents.Open(Path.Combine(bench.Quest.Result.StudyWorkFolderPath, "Q5-19SeijiWed.docx"))
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub SpacingOfOneParagraphAndFormattingRestricted_Q5_20()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(20)
            AddParagraphs(doc.Paragraphs, "", "", "", "", "")
            ' Spacing is set in line units on paragraph 4 only: 2 lines before and 1.5 lines
            ' after.
            doc.Paragraphs(4).LineUnitBefore = 2
            doc.Paragraphs(4).LineUnitAfter = 1.5F
            ' Formatting restriction with enforcement is expressed in the settings part.
            ' EnforceStyle is also set, so the object model agrees with it.
            doc.WordOpenXML = Package("<w:settings><w:documentProtection w:formatting=""1"" w:enforcement=""1"" w:cryptProviderType=""rsaFull""/></w:settings>")
            doc.EnforceStyle = True
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BlogThemeLinesDeletedAndWebLayout_Q5_22()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(22)
            ' All four theme parts are set to the same name.
            doc.WordOpenXML = ThemeXml("Blog", "Blog", "Blog", "Blog")
            ' The two empty paragraphs between the title and the body are what the page keeps.
            AddParagraphs(doc.Paragraphs, "今日の晩ごはん", "", "", "今日の晩ごはんはみんなの大好きなすき焼きです")
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub LinkedSubdocumentAtTheEndAndTocStyleFonts_Q5_23()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(23)
            ' The document ends at 500 and the subdocument at 499, which places the linked
            ' subdocument at the very end of the document.
            doc.Range().End = 500
            Dim subDoc As New Word.Subdocument With {.HasFile = True}
            subDoc.Range.End = 499
            AddParagraphs(subDoc.Range.Paragraphs, "ビタミンD", "", "", "", "", "",
                          "ビタミンDが多く含まれる食品は、魚介類、卵類、きのこ類などです。なかでも魚介類にはたっぷり含まれています。")
            doc.Subdocuments.List.Add(subDoc)
            ' The table-of-contents styles are checked through the font named in each style's
            ' description, with level 1 and level 2 expecting different fonts.
            doc.Styles.List.Add(New Word.Style With {.NameLocal = "目次 1", .Description = "フォント : (日) ＭＳ ゴシック"})
            doc.Styles.List.Add(New Word.Style With {.NameLocal = "目次 2", .Description = "フォント : (日) ＭＳ 明朝"})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableRowHeightsSet_Q5_24()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(24)
            ' The first row has 5 cells in a 7-column grid, so some of its cells are merged.
            ' TableWithCellsNotMergedIsMiss keeps the same heights with all rows at 7 cells and
            ' gets Miss.
            Dim t = AddTable(doc, 7, 5, 7, 7, 7, 7, 7, 7, 7, 7, 7)
            t.Rows(1).Height = 22.7F
            t.Rows(2).Height = 14.25F
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub HangingIndentsListAndParagraphFormats_Q5_25()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(25)
            AddParagraphs(doc.Paragraphs, "欧州トラベル", "", "このたびは『北イタリア周遊の旅』にお申し込みいただき", "", "♪おみやげリスト♪－ご予約承ります", "",
                          "1.リアルト橋クッキー（2,400円／3箱）", "2.ゴンドラチョコレート（4,000円／5箱）",
                          "3.チーズの詰め合わせ（3,500円／1箱）", "4.オリーブオイル（2,000円／3本）",
                          "", "", "", "", "", "♪お申し込み特典♪……")
            ' A first-line indent of -120.45 pt with a left indent of 120.45 pt makes a hanging
            ' indent. The first line starts at the margin, and wrapped lines start at 120.45 pt.
            For Each i As Integer In {12, 14}
                doc.Paragraphs(i).CharacterUnitFirstLineIndent = -10
                doc.Paragraphs(i).FirstLineIndent = -120.45F
                doc.Paragraphs(i).LeftIndent = 120.45F
            Next
            ' The five key paragraphs: all multiple line spacing of 13.7 pt with 9 pt after.
            For Each i As Integer In {1, 3, 5, 7, 16}
                With doc.Paragraphs(i)
                    .LineSpacing = 13.7F
                    .LineSpacingRule = Word.WdLineSpacing.wdLineSpaceMultiple
                    .SpaceAfter = 9
                    .Range.Case = -1
                    .Range.Font.Bold = 0
                    .Range.Font.Size = 9999999
                End With
            Next
            ' These blocks must follow the loop, because they overwrite values the loop set.
            ' Paragraph 1 ends at 20 pt, paragraph 3 at 12 pt and paragraph 7 at 10.5 pt.
            With doc.Paragraphs(1)
                .Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
                .Range.Font.Color = CType(12611584, Word.WdColor)
                .Range.Font.Size = 20
                .Range.Font.Name = "HG創英角ﾎﾟｯﾌﾟ体"
            End With
            With doc.Paragraphs(3).Range.Font
                .Color = CType(9999999, Word.WdColor)
                .Size = 12
                .Bold = 9999999
                .Name = "ＭＳ Ｐゴシック"
            End With
            doc.Paragraphs(7).Range.Font.Size = 10.5
            doc.Paragraphs(16).Range.Font.Bold = 9999999
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TextOffByOneCharacterIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(2)
            ' This uses the same scope as Q5_02, with one character of the comment text changed.
            ' The first of the two results stays Right and the second becomes Miss.
            doc.Comments.List.Add(New Word.Comment With {.Scope = doc.Range(630, 633), .Range = New Word.Range With {.Text = "計画発表は来週です"}})
            Assert.Equal({Right, Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PositionOffByOneCharacterIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(3)
            ' The table of contents is placed one character earlier than in Q5_03, and the single
            ' result becomes Miss.
            AddToc(doc, 160)
            doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCTemplate
            Assert.Equal({Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub SecondOfWhatMustBeOneIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(3)
            AddToc(doc, 161)
            ' A second, identical table of contents at the same position is enough to fail a case
            ' that expects exactly one.
            AddToc(doc, 161)
            doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCTemplate
            Assert.Equal({Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub MeasureOffByAFractionOfAPointIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(5)
            doc.AutoHyphenation = True
            With doc.Sections.PageSetup
                .TopMargin = 72
                .BottomMargin = 72
                ' Only the left margin is 0.05 pt over. The margins are compared exactly, with no
                ' tolerance, and exactly one of the two results is Miss.
                .LeftMargin = 144.05F
                .RightMargin = 144
            End With
            Assert.Equal({Right, Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableWithCellsNotMergedIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(24)
            ' Ten full rows of seven cells leave nothing merged, unlike Q5_24's five-cell first
            ' row.
            Dim t = AddTable(doc, 7, Enumerable.Repeat(7, 10).ToArray())
            t.Rows(1).Height = 22.7F
            t.Rows(2).Height = 14.25F
            Assert.Equal({Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PrintLayoutWhereAnotherViewIsAskedIsMiss()
        Using bench As New QuestBench(5)
            Dim doc = bench.Open(7)
            ' The footnotes match Q5_07. Without the switch to normal view, the last of the three
            ' results is Miss.
            doc.Footnotes.List.Add(New Word.Footnote)
            doc.Footnotes.List.Add(New Word.Footnote)
            Assert.Equal({Right, Right, Miss}, bench.Mark())
        End Using
    End Sub

End Class
