Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Round 4's question classes (Q4_01 to Q4_25) mark the trainee's right work Right through
''' SetMark, and one wrong value in a rule that several of them share turns a case into a Miss.
''' Q4_17 has no check of its own and is left out.
''' </summary>
Public Class Round4MarkingTests
    Implements IDisposable

    ''' <summary>
    ''' The tests write these keys only through _Registry, so every value they change is one it
    ''' keeps and puts back.
    ''' </summary>
    Private Const _ClipArtKey As String = "Software\Microsoft\Office\14.0\Common\ClipArt"
    Private Const _FixedFormatKey As String = "Software\Microsoft\Office\14.0\Common\FixedFormat"
    ' The registry values these tests set, kept before each test and put back after it.
    Private ReadOnly _Registry As New KeptRegistry(_ClipArtKey, "SearchString", _ClipArtKey, "Online", _FixedFormatKey, "ViewFixedFormat")

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test and disposes it afterwards, so the
    ''' kept registry values are put back after every test, failing ones included.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Registry.Dispose()
    End Sub

    ''' <summary>Gives rng one paragraph per text, each ending in CR, placed one after another from rng.Start.</summary>
    Private Shared Sub AddParagraphs(ByVal rng As Word.Range, ByVal ParamArray texts() As String)
        ' pos starts at rng.Start and grows by each paragraph's text length, CR included, so the
        ' paragraphs lie end to end with no gap.
        Dim pos As Integer = rng.Start
        For Each t As String In texts
            Dim p As Word.Paragraph = rng.Paragraphs.Add()
            p.Range.Text = t & vbCr
            p.Range.Start = pos
            pos += p.Range.Text.Length
            p.Range.End = pos
        Next
        ' For 会員各位 and 田中理紗様 from 0, the paragraphs span 0 to 5 and 5 to 11. rng then takes both
        ' texts with their CRs and ends at 11.
        rng.Text = String.Concat(texts.Select(Function(t) t & vbCr))
        rng.End = pos
    End Sub

    ''' <summary>Adds a table to the document with one row per array of cell texts.</summary>
    Private Shared Function AddTable(ByVal doc As Word.Document, ByVal ParamArray rows As String()()) As Word.Table
        Dim t As New Word.Table
        For Each texts As String() In rows
            Dim row As New Word.Row
            For Each text As String In texts
                Dim c As New Word.Cell
                c.Range.Text = text & vbCr & ChrW(7)
                row.Cells.List.Add(c)
            Next
            t.Rows.List.Add(row)
        Next
        ' Columns are counted after the rows, and the widest row sets the count: rows of 4, 3, 4
        ' and 3 cells give four columns. Enumerable.Max throws on an empty sequence, so at least
        ' one row is needed.
        For i As Integer = 1 To rows.Max(Function(r) r.Length)
            t.Columns.List.Add(New Word.Column)
        Next
        doc.Tables.List.Add(t)
        Return t
    End Function

    ''' <summary>
    ''' The 7 x 4 age table that Q4_04, Q4_06 and Q4_19 sample, one cell a row: (1,1), (2,2), (3,3),
    ''' (4,4), (5,1), (6,2), (7,3) hold the texts; the other cells are empty.
    ''' </summary>
    Private Shared Function AgeRows(ByVal ParamArray samples() As String) As String()()
        ' The indexed Select overload gives each sample its position i. Each sample goes in column
        ' i Mod 4 of a new four-cell row, so 40代, sample 4, lands in row 5, column 1. There is one
        ' row per sample, whatever the count.
        Return samples.Select(Function(s, i)
                                  Dim row() As String = {"", "", "", ""}
                                  row(i Mod 4) = s
                                  Return row
                              End Function).ToArray()
    End Function

    ''' <summary>A floating picture named name whose blip has the given attributes.</summary>
    Private Shared Function AnchoredPicture(ByVal name As String, ByVal blipAttributes As String) As String
        ' name goes into the attribute as it is, and blipAttributes is appended right after
        ' r:embed. blipAttributes must therefore start with a space, as Q4_02's ' cstate="email"'
        ' does.
        Return "<w:r><w:drawing><wp:anchor><wp:docPr id=""1"" name=""" & name & """/><a:graphic><a:graphicData><pic:pic><pic:blipFill>" &
            "<a:blip r:embed=""rId1""" & blipAttributes & "/></pic:blipFill></pic:pic></a:graphicData></a:graphic></wp:anchor></w:drawing></w:r>"
    End Function

    ''' <summary>
    ''' The exception goes on the application's AutoCorrect list. The comment, given only its text,
    ''' goes on the document.
    ''' </summary>
    <Fact>
    Public Sub AutoCorrectExceptionAndComment_Q4_01()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(1)
            bench.Word.App.AutoCorrect.TwoInitialCapsExceptions.List.Add(New Word.TwoInitialCapsException With {.Name = "BRead"})
            Dim comment As New Word.Comment
            comment.Range.Text = "上級コースについて、調べておくこと"
            doc.Comments.List.Add(comment)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' Two floating pictures share one paragraph: 図 0 with a plain blip and 図 3 with cstate email,
    ''' so only one picture carries a compression state.
    ''' </summary>
    <Fact>
    Public Sub CommentsDeletedAndOnePictureCompressed_Q4_02()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(2)
            doc.WordOpenXML = Package("<w:document><w:body><w:p>" &
                AnchoredPicture("図 0", "") & AnchoredPicture("図 3", " cstate=""email""") &
                "</w:p></w:body></w:document>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The workbook comes from the quest result's study work folder, and the query names the sheet
    ''' as 会員名簿$. ActiveRecord 2 makes the second record the previewed one, and its name, 田中理紗様, is
    ''' paragraph 2.
    ''' </summary>
    <Fact>
    Public Sub NameMergedFromTheWorkbookShowingRecord2_Q4_03()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(3)
            With doc.MailMerge
                .MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters
                .DataSource.Name = Path.Combine(bench.Quest.Result.StudyWorkFolderPath, "会員名簿.xlsx")
                .DataSource.TableName = "SELECT * FROM `会員名簿$` "
                .DataSource.ActiveRecord = 2
                Dim field As New Word.MailMergeField
                field.Code.Text = " MERGEFIELD 氏名 "
                field.Code.Start = 12
                .Fields.List.Add(field)
            End With
            AddParagraphs(doc.Range(), "会員各位", "田中理紗様")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>
    ''' The four widths are set as exact Singles. The single-width miss test changes only the last
    ''' one, from 84.3 to 84.35.
    ''' </summary>
    <Fact>
    Public Sub TableWithAutomaticWidthsInWord2010Mode_Q4_04()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(4)
            Dim t = AddTable(doc, AgeRows("年　代", "34", "60", "86", "40代", "59", "330"))
            t.Columns(1).Width = 56.65F
            t.Columns(2).Width = 42.3F
            t.Columns(3).Width = 94.8F
            t.Columns(4).Width = 84.3F
            doc.CompatibilityMode = Word.WdCompatibilityMode.wdWord2010
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TwoHeadingsInBoldUnderlinedHGPMinchoE_Q4_05()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(5)
            ' Thirteen paragraphs put the headings at 8 and 12: paragraph 8 is the eighth text,
            ' ■レストラン『桃花房』, and paragraph 12 the twelfth.
            AddParagraphs(doc.Range(), "", "", "", "", "", "", "", "■レストラン『桃花房』", "", "", "", "■フレンチカジュアル『シェ・イナオ』", "")
            ' One Font object is built and assigned to both headings, so they get identical
            ' values.
            Dim heading As New Word.Font With {.Bold = -1, .Kerning = 1, .Name = "HGP明朝E", .Size = 12, .Underline = Word.WdUnderline.wdUnderlineSingle}
            heading.TextColor.RGB = -721354753
            doc.Paragraphs(8).Range.Font = heading
            doc.Paragraphs(12).Range.Font = heading
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TextConvertedToTableAndMarkedFinal_Q4_06()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(6)
            AddTable(doc, AgeRows("年　代", "34", "60", "86", "40代", "59", "330"))
            doc.Final = True
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>The six lines of Q4_07, each a heading and its text joined by a tab.</summary>
    Private Shared Function SampleLines(ByVal doc As Word.Document) As Word.Paragraphs
        ' Eight paragraphs in all: the title, an empty line, then the six tabbed lines. So
        ' Paragraphs(6) is the fourth line, 応募期間, and Paragraphs(7) is the one after it, 応募条件.
        AddParagraphs(doc.Range(), "モニター募集", "",
                      "使用製品" & vbTab & "浄水器「ナチュラルクリリン」",
                      "使用期間" & vbTab & "平成23年12月10日～平成24年1月10日",
                      "応募方法" & vbTab & "応募用紙にてお申し込みください",
                      "応募期間" & vbTab & "平成23年11月5日～11月30日",
                      "応募条件" & vbTab & "毎週水曜日にアンケートを提出していただける方",
                      "謝　　礼" & vbTab & "実機および千円分の商品券")
        Return doc.Paragraphs
    End Function

    <Fact>
    Public Sub TabbedLinesAndSpacingOnParagraph6_Q4_07()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(7)
            SampleLines(doc)(6).Range.Font.Spacing = 5
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TwoEqualColumnsAndTintedPageColour_Q4_08()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(8)
            ' Range 91 to 389 picks the section whose columns are set. The first column's width
            ' changes, and a second column of the same 189 points is added.
            With doc.Range(91, 389).Sections.PageSetup.TextColumns
                .Item(1).Width = 189
                .List.Add(New Word.TextColumn With {.Width = 189})
            End With
            ' The fill is made visible, and its fore colour carries both a theme colour with a
            ' TintAndShade and an RGB value.
            With doc.Background.Fill
                .Visible = Microsoft.Office.Core.MsoTriState.msoTrue
                .ForeColor.ObjectThemeColor = Word.WdThemeColorIndex.wdThemeColorBackground2
                .ForeColor.TintAndShade = -0.1F
                .ForeColor.RGB = 12769501
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PageBreakBeforeTheListAndRightAlignedHeader_Q4_09()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(9)
            ' ChrW(12) alone in paragraph 2 is the page break, which puts the list's first item in
            ' paragraph 3 after it. The header gets one paragraph through the same helper, then
            ' right alignment.
            AddParagraphs(doc.Range(), "", ChrW(12), "1.ウイルス対策ソフトを使う")
            Dim header = doc.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
            AddParagraphs(header, "対策講座")
            header.ParagraphFormat.Alignment = Word.WdParagraphAlignment.wdAlignParagraphRight
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>Q4_10's block: paragraphs 14 to 19 single-spaced, 13 and 20 at 1.5 lines.</summary>
    Private Shared Sub SingleSpacedBlock(ByVal doc As Word.Document)
        ' Twenty empty paragraphs are made. Only 13 and 20 are set to 1.5 lines, and 14 to 19 keep
        ' their rule.
        AddParagraphs(doc.Range(), Enumerable.Repeat("", 20).ToArray())
        doc.Paragraphs(13).LineSpacingRule = Word.WdLineSpacing.wdLineSpace1pt5
        doc.Paragraphs(20).LineSpacingRule = Word.WdLineSpacing.wdLineSpace1pt5
    End Sub

    <Fact>
    Public Sub SingleSpacingOnTheBlockInWebLayout_Q4_10()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(10)
            SingleSpacedBlock(doc)
            ' Web layout is a window setting read when marking. The print-layout miss test leaves
            ' this line out.
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>Q4_11's table of contents: levels 1 to 3, middle-dot leader, page numbers and links.</summary>
    Private Shared Function AddContents(ByVal doc As Word.Document) As Word.TableOfContents
        ' The object is returned so the dots miss test can change its leader after it is added.
        ' Format goes on the collection, not on the entry.
        Dim toc As New Word.TableOfContents With {.UpperHeadingLevel = 1, .LowerHeadingLevel = 3,
            .TabLeader = Word.WdTabLeader.wdTabLeaderMiddleDot, .IncludePageNumbers = True,
            .UseHeadingStyles = True, .UseHyperlinks = True}
        doc.TablesOfContents.List.Add(toc)
        doc.TablesOfContents.Format = Word.WdTocFormat.wdTOCTemplate
        Return toc
    End Function

    <Fact>
    Public Sub ContentsInsertedAndVirusSearched_Q4_11()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(11)
            AddContents(doc)
            bench.Word.App.Selection.Find.Text = "ウイルス"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TexturizedClipArtAndPageNumberInTheFooterTable_Q4_12()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(12)
            ' Both clip-art values go through _Registry, so Dispose puts back what was there.
            ' Online is written as a DWord and SearchString as a string.
            _Registry.SetValue(_ClipArtKey, "SearchString", "インターネット コンピューター", RegistryValueKind.String)
            _Registry.SetValue(_ClipArtKey, "Online", 2, RegistryValueKind.DWord)
            ' Package takes the document part first and the footer second. The document holds a
            ' picture whose blip extension carries an artisticTexturizer effect. The footer holds
            ' a table with an accent1 inside border and a PAGE field.
            doc.WordOpenXML = Package(
                "<w:document><w:body><w:p><w:r><w:t>を利用するときの注意点</w:t></w:r>" &
                "<w:r><w:drawing><wp:inline><a:graphic><a:graphicData><pic:pic><pic:blipFill><a:blip r:embed=""rId1"">" &
                "<a:extLst><a:ext uri=""{BEBA8EAE-BF5A-486C-A8C5-ECC9F3942E4B}""><a14:imgProps><a14:imgLayer r:embed=""rId2"">" &
                "<a14:imgEffect><a14:artisticTexturizer/></a14:imgEffect></a14:imgLayer></a14:imgProps></a:ext></a:extLst>" &
                "</a:blip></pic:blipFill></pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing></w:r></w:p></w:body></w:document>",
                "<w:ftr><w:tbl><w:tblPr><w:tblBorders>" &
                "<w:insideV w:val=""single"" w:sz=""18"" w:space=""0"" w:color=""4F81BD"" w:themeColor=""accent1""/>" &
                "</w:tblBorders></w:tblPr><w:tr><w:tc><w:p><w:pPr><w:rPr><w:color w:val=""4F81BD"" w:themeColor=""accent1""/></w:rPr></w:pPr>" &
                "<w:r><w:instrText>PAGE   \* MERGEFORMAT</w:instrText></w:r></w:p></w:tc></w:tr></w:tbl></w:ftr>")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub EmptyTenByTwoTableRightAfterTheHeading_Q4_13()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(13)
            AddParagraphs(doc.Range(), "ご案内", "申込書")
            ' Enumerable.Repeat hands the same two-item array to all ten rows. AddTable only reads
            ' it, so each row still gets its own new cells.
            Dim t = AddTable(doc, Enumerable.Repeat(New String() {"", ""}, 10).ToArray())
            ' Starting at paragraph 2's end puts the table right after 申込書.
            t.Range.Start = doc.Paragraphs(2).Range.End
            ' The result is kept before Close and asserted after it, so a failed assertion cannot
            ' skip the Close.
            Dim result = bench.Mark()
            bench.Close()   ' AfterClose puts back the address list that BeforeOpen set aside
            Assert.Equal(bench.AllRight(), result)
        End Using
    End Sub

    <Fact>
    Public Sub FootnotesNumberedInLowercaseLetters_Q4_14()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(14)
            Dim note As New Word.Footnote
            ' The number style is set through the note range's FootnoteOptions, and a single note
            ' is added.
            note.Range.FootnoteOptions.NumberStyle = Word.WdNoteNumberStyle.wdNoteNumberStyleLowercaseLetter
            doc.Footnotes.List.Add(note)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub Paragraph9PromotedToTheFirstListLevel_Q4_15()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(15)
            ' Ten paragraphs are made. Paragraphs 8 and 10 stay bulleted at level 2, while 9 moves
            ' to level 1 with its own bullet string and single-list settings.
            AddParagraphs(doc.Range(), Enumerable.Repeat("", 10).ToArray())
            With doc.Paragraphs(8).Range.ListFormat
                .ListType = Word.WdListType.wdListBullet
                .ListValue = 2
                .ListLevelNumber = 2
            End With
            With doc.Paragraphs(9).Range.ListFormat
                .ListString = ChrW(&HF06C)
                .ListType = Word.WdListType.wdListBullet
                .ListValue = 2
                .ListLevelNumber = 1
                .SingleList = True
                .SingleListTemplate = True
            End With
            With doc.Paragraphs(10).Range.ListFormat
                .ListType = Word.WdListType.wdListBullet
                .ListValue = 1
                .ListLevelNumber = 2
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FirstLineIndentsAndCellWidthsInPoints_Q4_16()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(16)
            AddParagraphs(doc.Range(), Enumerable.Repeat("", 12).ToArray())
            ' Paragraphs 10 and 11 each get a 10.5-point first-line indent, and paragraph 12 after
            ' them gets none.
            doc.Paragraphs(10).FirstLineIndent = 10.5F
            doc.Paragraphs(11).FirstLineIndent = 10.5F
            Dim t = AddTable(doc, {"", ""})
            ' The one-row table's two cells get preferred widths of 134.25 and 131.4, and
            ' PreferredWidthType makes those numbers points.
            t.Cell(1, 1).PreferredWidth = 134.25F
            t.Cell(1, 1).PreferredWidthType = Word.WdPreferredWidthType.wdPreferredWidthPoints
            t.Cell(1, 2).PreferredWidth = 131.4F
            t.Cell(1, 2).PreferredWidthType = Word.WdPreferredWidthType.wdPreferredWidthPoints
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub CellsMergedButTheTelephoneRowKept_Q4_18()
        Using bench As New QuestBench(4)
            bench.Open(18)
            ' The three-cell rows, 住所 and メール, are the merged ones. The telephone row keeps four
            ' cells, and the longest row sets the table to four columns.
            AddTable(bench.Word.App.ActiveDocument,
                     {"氏名", "", "", ""}, {"住所", "", ""},
                     {"電話番号", "", "携帯番号", ""}, {"メール", "", ""})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AgeTableConverted_Q4_19()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(19)
            AddTable(doc, AgeRows("年　代", "71", "80", "108", "30代", "34", "330"))
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub NoBreakSpaceBeforeKm_Q4_20()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(20)
            ' ChrW(160) is the no-break space, placed between 50 and km in paragraph 7.
            AddParagraphs(doc.Range(), "", "", "", "", "", "", "約50" & ChrW(160) & "km離れた田舎から通っています。")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TitleUnderlinedAndParagraph4AtLevel2InOutline_Q4_21()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(21)
            ' Five paragraphs are made: the title at 1 gets the underline, paragraph 4 gets the
            ' outline level, and the window is switched to outline view for marking.
            AddParagraphs(doc.Range(), "", "", "", "", "")
            doc.Paragraphs(1).Range.Underline = Word.WdUnderline.wdUnderlineSingle
            doc.Paragraphs(4).OutlineLevel = Word.WdOutlineLevel.wdOutlineLevel2
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub MembersOnlyReplacedInBoldAndZoom85_Q4_22()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(22)
            bench.Word.App.Selection.Find.Text = "会員様限定"
            bench.Word.App.Selection.Find.Replacement.Text = "会員様限定"
            ' 会員様限定 is five characters, so each match spans s to s + 5: 39 to 44 and 139 to 144.
            doc.Range(39, 44).Bold = -1
            doc.Range(139, 144).Bold = -1
            bench.Word.App.ActiveWindow.View.Zoom.Percentage = 85
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PageNumbersContentsAndTheEditedCopyOpen_Q4_23()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(23)
            ' Numbering in section 1's primary footer starts at 1, and the first page's number is
            ' hidden.
            With doc.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers
                .StartingNumber = 1
                .ShowFirstPageNumber = False
            End With
            Dim toc As New Word.TableOfContents With {.UpperHeadingLevel = 2, .LowerHeadingLevel = 2,
                .TabLeader = Word.WdTabLeader.wdTabLeaderMiddleDot}
            ' The contents start at 11, and AddParagraphs lays the entries out from there. The
            ' first entry, 14 characters plus a tab, 2 and a CR, spans 11 to 28. The final empty
            ' text closes the block.
            toc.Range.Start = 11
            AddParagraphs(toc.Range, "●ウイルス定義ファイルの更新" & vbTab & "2", "●ウイルスチェックは定期的に" & vbTab & "2",
                          "●ウイルス対策ソフトの機能" & vbTab & "2", "●電子メールの添付ファイル" & vbTab & "3",
                          "●電子メールのプレビュー" & vbTab & "3", "")
            doc.TablesOfContents.List.Add(toc)
            ' The edited copy is opened from the study folder. Then doc is activated again, so it
            ' is the active document while the copy stays open.
            bench.Word.App.Documents.Open(Path.Combine(bench.Folder, "ウイルス対策（編集後）.docx"))
            doc.Activate()
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ''' <summary>Q4_24's table: 4 rows of 3 cells, the third column emptied.</summary>
    Private Shared Sub FunctionTable(ByVal doc As Word.Document)
        AddTable(doc, {"機能", "内容", ""},
                 {"ウイルスの検査", "パソコンがウイルスに感染しているかどうかを検査します。 感染していた場合はウイルスの種類を特定します。", ""},
                 {"ウイルスの駆除", "ウイルスを取り除きます。", ""},
                 {"ウイルスの感染の防止", "ウイルスの侵入を監視します。", ""})
    End Sub

    <Fact>
    Public Sub ColumnEmptiedPageNumbersRemovedAndSavedAsWord97_Q4_24()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(24)
            FunctionTable(doc)
            ' The saved state is made of three things: an empty 情報.doc in the folder, the document
            ' named after it, and compatibility mode 11. Each of the two file miss tests changes
            ' one of these.
            File.WriteAllText(Path.Combine(bench.Folder, "情報.doc"), "")
            doc.Name = "情報.doc"
            doc.CompatibilityMode = 11
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ContentsWithDashedPageNumbersAndPdfNotOpened_Q4_25()
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(25)
            Dim toc As New Word.TableOfContents
            ' The entries are laid out on the new contents object's range, each text and page
            ' number joined by a tab, and end with an empty paragraph.
            AddParagraphs(toc.Range, "1.ウイルス対策ソフトを使う" & vbTab & "- 3 -",
                          "●ウイルス定義ファイルの更新" & vbTab & "- 3 -",
                          "●ウイルスチェックは定期的に" & vbTab & "- 3 -",
                          "●ウイルス対策ソフトの機能" & vbTab & "- 3 -",
                          "2.電子メールを利用するときの注意点" & vbTab & "- 4 -",
                          "●電子メールの添付ファイル" & vbTab & "- 4 -",
                          "●電子メールのプレビュー" & vbTab & "- 4 -",
                          "3.インターネットでむやみにダウンロードしない" & vbTab & "- 4 -", "")
            doc.TablesOfContents.List.Add(toc)
            ' The document's paragraph 13 holds the first heading, after twelve empty ones.
            AddParagraphs(doc.Range(), "", "", "", "", "", "", "", "", "", "", "", "", "1.ウイルス対策ソフトを使う")
            ' ViewFixedFormat 0 is written through _Registry and put back afterwards.
            _Registry.SetValue(_FixedFormatKey, "ViewFixedFormat", 0, RegistryValueKind.DWord)
            ' New Byte(179999) has an upper bound of 179999, so the file holds 180000 zero bytes.
            File.WriteAllBytes(Path.Combine(bench.Folder, "配布用.pdf"), New Byte(179999) {})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ' --- One wrong value in a rule that several classes share ---

    <Fact>
    Public Sub ASecondTableIsMiss()
        ' Q4_04, Q4_06 and Q4_19 want exactly one table.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(6)
            ' Q4_06's right work plus a one-cell second table. The first result turns Miss, and
            ' Final keeps the second Right.
            AddTable(doc, AgeRows("年　代", "34", "60", "86", "40代", "59", "330"))
            AddTable(doc, {""})
            doc.Final = True
            Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AHalfWidthSpaceForAFullWidthOneIsMiss()
        ' CompStr compares texts exactly once CR, BEL and the ends' spaces are dropped.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(19)
            ' 年 代 with a half-width space is the only change from Q4_19's right samples.
            AddTable(doc, AgeRows("年 代", "71", "80", "108", "30代", "34", "330"))
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub WordLeftInPrintLayoutIsMiss()
        ' Q4_10 (web layout) and Q4_21 (outline) read the view at marking time.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(10)
            ' The spacing block is right, and only the web-layout view is missing.
            SingleSpacedBlock(doc)
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FormattingSpreadToTheNextParagraphIsMiss()
        ' Q4_05, Q4_07, Q4_10, Q4_16 and Q4_21 want the paragraphs around the target left as they were.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(7)
            Dim paragraphs = SampleLines(doc)
            paragraphs(6).Range.Font.Spacing = 5
            ' Paragraph 7, 応募条件, gets the same spacing as paragraph 6.
            paragraphs(7).Range.Font.Spacing = 5
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub MixedFormattingOnTheRangeIsMiss()
        ' Q4_21's Underline and Q4_22's Bold read wdUndefined (9999999) on a partly formatted range.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(22)
            bench.Word.App.Selection.Find.Text = "会員様限定"
            doc.Range(39, 44).Bold = -1
            ' The first match is bold and the second is wdUndefined. Replacement.Text is left
            ' unset in this test.
            doc.Range(139, 144).Bold = Word.WdConstants.wdUndefined
            bench.Word.App.ActiveWindow.View.Zoom.Percentage = 85
            Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ASingleWidthOffByAFractionIsMiss()
        ' Q4_04, Q4_08 and Q4_16 compare widths as exact Singles.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(4)
            Dim t = AddTable(doc, AgeRows("年　代", "34", "60", "86", "40代", "59", "330"))
            t.Columns(1).Width = 56.65F
            t.Columns(2).Width = 42.3F
            t.Columns(3).Width = 94.8F
            ' 84.35 against 84.3, a difference of 0.05 points, is the only change.
            t.Columns(4).Width = 84.35F
            doc.CompatibilityMode = Word.WdCompatibilityMode.wdWord2010
            Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AnotherCompatibilityModeIsMiss()
        ' Q4_04 wants Word 2010's mode (14), Q4_24 Word 97-2003's (11).
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(24)
            FunctionTable(doc)
            File.WriteAllText(Path.Combine(bench.Folder, "情報.doc"), "")
            doc.Name = "情報.doc"
            ' The file and the name are right, and wdWord2010 stands in place of 11.
            doc.CompatibilityMode = Word.WdCompatibilityMode.wdWord2010
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ASavedFileNotOnDiskIsMiss()
        ' Q4_24 (情報.doc) and Q4_25 (配布用.pdf) look for the saved file in the study folder.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(24)
            FunctionTable(doc)
            ' Everything of Q4_24 except the file write, so 情報.doc is not on disk.
            doc.Name = "情報.doc"
            doc.CompatibilityMode = 11
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub DotsInsteadOfMiddleDotsIsMiss()
        ' Q4_11 and Q4_23 want the table of contents' middle-dot leader.
        Using bench As New QuestBench(4)
            Dim doc = bench.Open(11)
            ' The returned object gets dots in place of the middle-dot leader, and the search text
            ' stays right.
            AddContents(doc).TabLeader = Word.WdTabLeader.wdTabLeaderDots
            bench.Word.App.Selection.Find.Text = "ウイルス"
            Assert.Equal({clsResult.ResultTypes.Miss, clsResult.ResultTypes.Right}, bench.Mark())
        End Using
    End Sub

End Class
