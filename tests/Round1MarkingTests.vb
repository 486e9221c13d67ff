Imports Microsoft.Win32
Imports Office = Microsoft.Office.Core
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Round 1's question classes, made by name when the round is loaded and opened with their hooks:
''' Word's stand-in set the way the trainee's right work leaves it marks every case Right; then one
''' wrong value under a rule that several classes share marks its case Miss.
''' Q1_04, Q1_10 and Q1_15 have no check of their own and are left out.
''' </summary>
Public Class Round1MarkingTests
    Implements IDisposable

    ''' <summary>
    ''' The clip art search settings that Q1_08's check reads from the registry.
    ''' </summary>
    Private Const _ClipArtKey As String = "Software\Microsoft\Office\14.0\Common\ClipArt"
    ''' <summary>
    ''' The fixed-format publishing setting that Q1_23's check reads for "open the file after
    ''' publishing".
    ''' </summary>
    Private Const _FixedFormatKey As String = "Software\Microsoft\Office\14.0\Common\FixedFormat"
    Private Const _Miss As clsResult.ResultTypes = clsResult.ResultTypes.Miss
    ''' <summary>
    ''' Every registry write in these tests goes through _Registry. xUnit makes a new instance for
    ''' each test and disposes it afterwards, so _Registry.Dispose runs once per test.
    ''' </summary>
    Private ReadOnly _Registry As New KeptRegistry()

    Public Sub Dispose() Implements IDisposable.Dispose
        _Registry.Dispose()
    End Sub

#Region "State helpers"
    ''' <summary>Appends n empty paragraphs to paras and returns paras.</summary>
    Private Shared Function _Paragraphs(ByVal paras As Word.Paragraphs, ByVal n As Integer) As Word.Paragraphs
        ' The paragraphs are added in order, so after adding n to an empty collection, paras(i) is
        ' the i-th paragraph, counted from 1 as the tests index them.
        For i As Integer = 1 To n
            paras.Add()
        Next
        Return paras
    End Function

    ''' <summary>A table of the document, one row per array, each cell ending as Word's cells do.</summary>
    Private Shared Function _AddTable(ByVal doc As Word.Document, ByVal ParamArray rows As String()()) As Word.Table
        ' Tables are built from New objects and their List collections, the shape the checks read
        ' back. The arguments need at least one row, because rows(0) fixes the number of columns.
        Dim t As New Word.Table
        For Each texts As String() In rows
            Dim row As New Word.Row
            For Each text As String In texts
                Dim c As New Word.Cell
                ' Each cell text ends in vbCr and ChrW(7), as Word's cells do; CompStr drops that
                ' pair when comparing.
                c.Range.Text = text & vbCr & ChrW(7)
                row.Cells.List.Add(c)
            Next
            t.Rows.List.Add(row)
        Next
        ' One Column per entry of the first row, so {"", ""} gives two columns, whatever later
        ' rows hold.
        For Each text As String In rows(0)
            t.Columns.List.Add(New Word.Column)
        Next
        doc.Tables.List.Add(t)
        Return t
    End Function

    Private Shared Function _Theme(ByVal name As String, ByVal colors As String, ByVal fonts As String, ByVal effects As String) As String
        ' Returns a package string with the theme part at /word/theme/theme1.xml, to be assigned
        ' to a document's WordOpenXML; its four arguments set the theme's name, colours, fonts and
        ' effects.
        Return NamedPackage("/word/theme/theme1.xml", WordXml.Theme(name, colors, fonts, effects))
    End Function

    Private Shared Sub _SetPageBorder(ByVal doc As Word.Document)
        Dim bs As Word.Borders = doc.Sections(1).Borders
        ' Every border of section 1 gets a single 1.5 pt line and is made visible; Color is not
        ' set, and BorderNotInAutomaticColourIsMiss relies on that.
        For Each b As Word.Border In bs
            b.LineStyle = Word.WdLineStyle.wdLineStyleSingle
            b.LineWidth = Word.WdLineWidth.wdLineWidth150pt
            b.Visible = True
        Next
        ' The 10 pt gaps are measured from the text, not from the page edge, on all four sides.
        bs.DistanceFrom = Word.WdBorderDistanceFrom.wdBorderDistanceFromText
        bs.DistanceFromTop = 10
        bs.DistanceFromLeft = 10
        bs.DistanceFromBottom = 10
        bs.DistanceFromRight = 10
        ' Also applied to the first page of the section, not only the pages after it.
        bs.EnableFirstPageInSection = True
    End Sub

    Private Shared Sub _AddComment(ByVal doc As Word.Document, ByVal scope As String, ByVal text As String, ByVal start As Integer)
        Dim c As New Word.Comment
        ' The checks compare both the commented text and its start position.
        ' CommentWithOtherTextIsMiss and CommentAnchoredElsewhereIsMiss each change only one of
        ' these, and each is Miss.
        c.Scope.Text = scope
        c.Scope.Start = start
        c.Range.Text = text
        doc.Comments.List.Add(c)
    End Sub
#End Region

#Region "Right work marks every case Right"
    <Fact>
    Public Sub PageBorderOnEverySide_Q1_01()
        Using bench As New QuestBench(1)
            _SetPageBorder(bench.Open(1))
            ' Q1_01 has a single case, so AllRight() here is one Right.
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableOfContentsAndHeaderFooterPositions_Q1_02()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(2)
            Dim toc As New Word.TableOfContents With {.RightAlignPageNumbers = True, .UpperHeadingLevel = 2, .LowerHeadingLevel = 3, .TabLeader = Word.WdTabLeader.wdTabLeaderDashes}
            ' The table of contents starts at character 72. Six paragraphs are added, and only the
            ' first five get entry text; each entry puts a tab between its title and page number,
            ' which CompStr reads as a space.
            toc.Range.Start = 72
            Dim entries As Word.Paragraphs = _Paragraphs(toc.Range.Paragraphs, 6)
            entries(1).Range.Text = "1.電子メールとは" & vbTab & "2" & vbCr
            entries(2).Range.Text = "(1)電子メールのしくみ" & vbTab & "2" & vbCr
            entries(3).Range.Text = "(2)電子メールアドレス" & vbTab & "2" & vbCr
            entries(4).Range.Text = "(3)電子メールの構成要素" & vbTab & "2" & vbCr
            entries(5).Range.Text = "2.電子メールの機能" & vbTab & "3" & vbCr
            doc.TablesOfContents.List.Add(toc)
            ' Word marks Bold and Italic True with -1. Levels 1 and 3 differ only in bold or
            ' italic; all three are 10 pt.
            doc.Styles.List.Add(New Word.Style With {.NameLocal = "目次 1", .Font = New Word.Font With {.Size = 10, .Bold = -1}})
            doc.Styles.List.Add(New Word.Style With {.NameLocal = "目次 2", .Font = New Word.Font With {.Size = 10}})
            doc.Styles.List.Add(New Word.Style With {.NameLocal = "目次 3", .Font = New Word.Font With {.Size = 10, .Italic = -1}})
            ' 28.35 is 1 cm rounded as Word rounds it; the footer distance is 49.6. Case 2 (index
            ' 1) checks these two distances.
            doc.PageSetup.HeaderDistance = 28.35F
            doc.PageSetup.FooterDistance = 49.6F
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ThemeFontsOnlyAndSavedAsTemplate_Q1_03()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(3)
            ' Only the theme fonts are changed to アーバン; the name, colours and effects stay Office.
            doc.WordOpenXML = _Theme("Office テーマ", "Office", "アーバン", "Office")
            ' A .dotx name marks the document as saved as a template.
            doc.Name = "1-03.dotx"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AutoCorrectOffAndWindowSplit_Q1_05()
        Using bench As New QuestBench(1)
            bench.Open(5)
            bench.Word.App.AutoCorrect.ReplaceText = False
            ' Split is set and a pane is added to the window's panes as well.
            bench.Word.App.ActiveWindow.Split = True
            bench.Word.App.ActiveWindow.Panes.List.Add(New Word.Pane)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub LineSpacingOfOneParagraphAndComment_Q1_06()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(6)
            Dim paras As Word.Paragraphs = _Paragraphs(doc.Paragraphs, 6)
            ' Paragraph 5 of the six added paragraphs gets "at least 22 pt" line spacing.
            paras(5).LineSpacingRule = Word.WdLineSpacing.wdLineSpaceAtLeast
            paras(5).LineSpacing = 22
            ' The comment on ホームページ starting at 360 is case 2 (index 1), as the two Miss tests
            ' below show.
            _AddComment(doc, "ホームページ", "要確認", 360)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FirstLineIndentAndBoldReplacements_Q1_07()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(7)
            Dim paras As Word.Paragraphs = _Paragraphs(doc.Paragraphs, 4)
            ' 10.5 pt first-line indents go on paragraphs 3 and 4 only.
            paras(3).FirstLineIndent = 10.5F
            paras(4).FirstLineIndent = 10.5F
            ' The Find and Replacement texts read メニュー → コース.
            bench.Word.App.Selection.Find.Text = "メニュー"
            bench.Word.App.Selection.Find.Replacement.Text = "コース"
            ' The text is 430 ・ characters long. At each start, Remove then Insert swaps three
            ' characters for コース, so the length stays 430; at 226, for example, characters 226 to
            ' 228 become コース.
            Dim text As String = New String("・"c, 430)
            For Each start As Integer In {226, 276, 326, 375, 419}
                text = text.Remove(start, 3).Insert(start, "コース")
                ' Each replaced word's range, from start to start + 3, is set bold.
                doc.Range(start, start + 3).Bold = -1
            Next
            doc.Range().Text = text
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub EvenPageFooterAndRotatedClipArt_Q1_08()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(8)
            ' The even-page footer holds the built-in footer's table with the PAGE field and the
            ' company name, in a row of the section's session (rsid). The default footer,
            ' footer2.xml, stands after it in the package and holds only an empty paragraph.
            doc.WordOpenXML = NamedPackage(
                "/word/document.xml",
                "<w:document><w:body>" &
                "<w:p><w:r><w:drawing><wp:inline><a:graphic><a:graphicData><pic:pic><pic:spPr><a:xfrm rot='600000'/></pic:spPr></pic:pic></a:graphicData></a:graphic></wp:inline></w:drawing></w:r></w:p>" &
                "<w:sectPr w:rsidSect='00A1B2C3'><w:footerReference w:type='even'/><w:footerReference w:type='default' r:id='rId9'/></w:sectPr></w:body></w:document>",
                "/word/_rels/document.xml.rels", "<Relationships><Relationship Id='rId9' Target='footer2.xml'/></Relationships>",
                "/word/settings.xml", "<w:settings><w:evenAndOddHeaders/></w:settings>",
                "/word/footer1.xml",
                "<w:ftr><w:tbl><w:tblPr><w:tblLook w:val='04A0' w:firstRow='1' w:lastRow='0' w:firstColumn='1' w:lastColumn='0' w:noHBand='0' w:noVBand='1'/></w:tblPr>" &
                "<w:tr w:rsidR='00A1B2C3'><w:tc><w:tcPr><w:shd w:val='clear' w:color='auto' w:fill='943634' w:themeFill='accent2' w:themeFillShade='BF'/></w:tcPr>" &
                "<w:p><w:pPr><w:rPr><w:b/><w:bCs/><w:color w:val='FFFFFF' w:themeColor='background1'/></w:rPr></w:pPr><w:r><w:instrText>PAGE   \* MERGEFORMAT</w:instrText></w:r></w:p></w:tc>" &
                "<w:tc><w:p><w:pPr><w:pStyle w:val='a5'/></w:pPr><w:sdt><w:sdtContent><w:r><w:t>サンプル出版</w:t></w:r></w:sdtContent></w:sdt></w:p></w:tc></w:tr></w:tbl></w:ftr>",
                "/word/footer2.xml", "<w:ftr><w:p/></w:ftr>")
            ' The clip art search is set to 会議, and Online to 2, through _Registry.
            _Registry.SetValue(_ClipArtKey, "SearchString", "会議", RegistryValueKind.String)
            _Registry.SetValue(_ClipArtKey, "Online", 2, RegistryValueKind.DWord)
            Dim picture As New Word.InlineShape
            ' The inline picture sits at character 4573. In the package above, its drawing carries
            ' rot='600000', which in OOXML's units of 1/60000 degree is 10 degrees.
            picture.Range.Start = 4573
            doc.Range.InlineShapes.List.Add(picture)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AutoCorrectExceptionAndCharacterSpacing_Q1_09()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(9)
            bench.Word.App.AutoCorrect.OtherCorrectionsExceptions.List.Add(New Word.OtherCorrectionsException With {.Name = "midori"})
            ' The second of three added paragraphs gets 1 pt character spacing.
            _Paragraphs(doc.Paragraphs, 3)(2).Range.Font.Spacing = 1
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub MarginsAndNewsprintBackground_Q1_11()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(11)
            With doc.Sections.PageSetup
                ' 56.7 pt is 2 cm at 28.35 pt per cm; 72 pt is one inch and 144 pt two inches.
                .TopMargin = 56.7F
                .BottomMargin = 72
                .LeftMargin = 144
                .RightMargin = 144
            End With
            With doc.Background.Fill
                ' The fill uses the preset newsprint texture under its Japanese name 新聞紙; it is
                ' made textured and visible.
                .PresetTexture = Office.MsoPresetTexture.msoTextureNewsprint
                .TextureName = "新聞紙"
                .TextureType = Office.MsoTextureType.msoTexturePreset
                .Type = Office.MsoFillType.msoFillTextured
                .Visible = Office.MsoTriState.msoTrue
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ConvertedToWord2010_Q1_12()
        Using bench As New QuestBench(1)
            ' CompatibilityMode 14 is the mode the test's name calls Word 2010.
            bench.Open(12).CompatibilityMode = 14
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub RowAddedToTable_Q1_13()
        Using bench As New QuestBench(1)
            ' A header row and four data rows of four columns each.
            _AddTable(bench.Open(13),
                      {"メニュー", "通常価格", "会員価格", "備考"},
                      {"レギュラー", "3,000円", "2,700円", "2ポイント"},
                      {"コンディショニング", "3,500円", "3,150円", "2ポイント"},
                      {"ネイルケア", "2,500円", "2,250円", "1ポイント"},
                      {"カラーリング", "1,500円", "1,350円", "1ポイント"})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub HeadingMadeSubdocument_Q1_14()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(14)
            ' はじめに plus vbCr is five characters, so offset 5 is where the second paragraph starts.
            doc.Range().Text = "はじめに" & vbCr & "ヒューマンリソースマネジメント" & vbCr
            Dim subdoc As New Word.Subdocument
            ' The subdocument starts at offset 5. Of its 57 paragraphs, only the first (the
            ' heading) and the 54th get text.
            subdoc.Range.Start = 5
            Dim paras As Word.Paragraphs = _Paragraphs(subdoc.Range.Paragraphs, 57)
            paras(1).Range.Text = "ヒューマンリソースマネジメント" & vbCr
            paras(54).Range.Text = "自宅で仕事をする勤務形態。それぞれのライフスタイルに合わせた働き方ができる。" & vbCr
            doc.Subdocuments.List.Add(subdoc)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BlogPostSavedInWebLayout_Q1_16()
        Using bench As New QuestBench(1)
            bench.Open(16)
            Dim saved As String = Path.Combine(bench.Folder, "企業活動.docx")
            ' An empty 企業活動.docx is written to the study folder, then opened, so the check finds
            ' the saved file; the Blog theme is given to that document.
            File.WriteAllText(saved, "")
            bench.Word.App.Documents.Open(saved).WordOpenXML = _Theme("Blog", "Blog", "Blog", "Blog")
            ' The window is left in web layout.
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdWebView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub GrammarCheckOffAndFootnotesMadeEndnotes_Q1_17()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(17)
            bench.Word.App.Options.CheckGrammarAsYouType = False
            ' Two endnotes stand for the footnotes converted to endnotes.
            doc.Endnotes.List.Add(New Word.Endnote)
            doc.Endnotes.List.Add(New Word.Endnote)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub LevelTwoArrowBullets_Q1_18()
        Using bench As New QuestBench(1)
            Dim paras As Word.Paragraphs = _Paragraphs(bench.Open(18).Paragraphs, 15)
            ' i = 1 and 2 make paragraphs 13 and 14 level-2 bullets, numbered 1 and 2.
            For i As Integer = 1 To 2
                With paras(12 + i).Range.ListFormat
                    ' U+F0D8 is the arrow of the Wingdings bullet.
                    .ListString = ChrW(&HF0D8)
                    .ListType = Word.WdListType.wdListBullet
                    .ListValue = i
                    .SingleList = True
                    .SingleListTemplate = True
                    .ListLevelNumber = 2
                End With
            Next
            ' The paragraphs on either side get list values 3 and 4.
            paras(12).Range.ListFormat.ListValue = 3
            paras(15).Range.ListFormat.ListValue = 4
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub KeepLinesTogether_Q1_19()
        Using bench As New QuestBench(1)
            ' KeepTogether -1 (True) on paragraph 29 of 30 only;
            ' SettingSpreadToNextParagraphIsMiss shows that setting paragraph 30 too is Miss.
            _Paragraphs(bench.Open(19).Paragraphs, 30)(29).KeepTogether = -1
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TableInsertedUnderHeading_Q1_20()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(20)
            Dim heading As Word.Paragraph = _Paragraphs(doc.Paragraphs, 2)(2)
            heading.Range.Text = "入館料" & vbCr
            ' 入館料 plus vbCr fills 30 to 34, and the table below starts right at 34, under the
            ' heading.
            heading.Range.Start = 30
            heading.Range.End = 34
            Dim t As Word.Table = _AddTable(doc, {"", ""}, {"", ""}, {"", ""})
            ' 141.75 pt is 5 cm at 28.35 pt per cm; both columns of the 3 by 2 table get it.
            t.Columns(1).Width = 141.75F
            t.Columns(2).Width = 141.75F
            t.Range.Start = 34
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub PictureBullets_Q1_21()
        Using bench As New QuestBench(1)
            Dim paras As Word.Paragraphs = _Paragraphs(bench.Open(21).Paragraphs, 13)
            ' Picture bullets go on paragraphs 8 to 12 of the 13 added.
            For i As Integer = 8 To 12
                paras(i).Range.ListFormat.ListPictureBullet.IsPictureBullet = True
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub AutoRecoverPathAndCommentsOnlyProtection_Q1_22()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(22)
            ' The AutoRecover path is the study folder; AutoRecoverPathOutsideStudyFolderIsMiss
            ' shows this is case 1 (index 0).
            bench.Word.App.Options.DefaultFilePath(Word.WdDefaultFilePath.wdAutoRecoverPath) = bench.Folder
            doc.Protect(Word.WdProtectionType.wdAllowOnlyComments)
            ' The settings part repeats the comments-only protection as documentProtection,
            ' enforced.
            doc.WordOpenXML = NamedPackage("/word/settings.xml", "<w:settings><w:documentProtection w:edit='comments' w:enforcement='1'/></w:settings>")
            Assert.Equal(bench.AllRight(), bench.Mark())
            ' Marking leaves the document's protection as it was.
            Assert.Equal(Word.WdProtectionType.wdAllowOnlyComments, doc.ProtectionType)
        End Using
    End Sub

    <Fact>
    Public Sub TableMadeTextAndSavedAsPdf_Q1_23()
        Using bench As New QuestBench(1)
            Dim paras As Word.Paragraphs = _Paragraphs(bench.Open(23).Paragraphs, 14)
            ' Six rows of four fields, split by full-width semicolons, stand for the table turned
            ' into text.
            paras(9).Range.Text = "メニュー；通常価格；会員価格；備考" & vbCr
            paras(10).Range.Text = "レギュラー；3,000円；2,700円；2ポイント" & vbCr
            paras(11).Range.Text = "コンディショニング；3,500円；3,150円；2ポイント" & vbCr
            paras(12).Range.Text = "ネイルケア；2,500円；2,250円；1ポイント" & vbCr
            paras(13).Range.Text = "カラーリング；1,500円；1,350円；1ポイント" & vbCr
            paras(14).Range.Text = "マッサージ；2,000円；1,800円；1ポイント" & vbCr
            ' "Open the file after publishing" off, and the PDF in the study folder.
            _Registry.SetValue(_FixedFormatKey, "ViewFixedFormat", 0, RegistryValueKind.DWord)
            ' An empty 1-23.pdf in the study folder is enough for the PDF case; PdfNotSavedIsMiss
            ' leaves it out and gets Miss at index 1.
            File.WriteAllText(Path.Combine(bench.Folder, "1-23.pdf"), "")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ListFormatAutoFormatOff_Q1_24()
        Using bench As New QuestBench(1)
            bench.Open(24)
            bench.Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning = False
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub EmailMergeFromWorkFolderDatabasePreviewed_Q1_25()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(25)
            ' The mail merge task pane is shown as well as the document being set up.
            bench.Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible = True
            With doc.MailMerge
                .MainDocumentType = Word.WdMailMergeMainDocType.wdEMail
                ' The data source is 会員管理.accdb in the 1-25 subfolder of the study folder.
                .DataSource.Name = Path.Combine(bench.Folder, "1-25", "会員管理.accdb")
                ' The query text ends in a space, and the merge field codes have a space on each
                ' side.
                .DataSource.TableName = "SELECT * FROM `会員リスト` "
                .Fields.List.Add(New Word.MailMergeField With {.Code = New Word.Range With {.Text = " MERGEFIELD 氏名 "}})
                .Fields.List.Add(New Word.MailMergeField With {.Code = New Word.Range With {.Text = " MERGEFIELD 電子メールアドレス "}})
            End With
            Dim paras As Word.Paragraphs = _Paragraphs(doc.Paragraphs, 3)
            ' Paragraphs 2 and 3 show one record's values, as previewed.
            paras(2).Range.Text = "水野　萌様" & vbCr
            paras(3).Range.Text = "（mizuno.moe@xx.xx.xx）" & vbCr
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub
#End Region

#Region "One wrong value under a shared rule is Miss"
    <Fact>
    Public Sub BorderNotInAutomaticColourIsMiss()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(1)
            _SetPageBorder(doc)
            ' 0 is black, not Word's automatic colour.
            doc.Sections(1).Borders(Word.WdBorderType.wdBorderLeft).Color = CType(0, Word.WdColor)
            ' Q1_01's only case is the one given as Miss.
            Assert.Equal({_Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub CommentWithOtherTextIsMiss()
        Using bench As New QuestBench(1)
            _AddComment(bench.Open(6), "ホームページ", "確認", 360)
            ' Index 1 is the comment case; the text 確認 differs from the expected 要確認.
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub CommentAnchoredElsewhereIsMiss()
        Using bench As New QuestBench(1)
            ' The text is right, but it starts one character later, at 361 instead of 360.
            _AddComment(bench.Open(6), "ホームページ", "要確認", 361)
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub DistanceInExactCentimetresIsMiss()
        Using bench As New QuestBench(1)
            Dim doc As Word.Document = bench.Open(2)
            ' 1 cm is 28.3465 pt; only Word's rounded 28.35 is Right.
            doc.PageSetup.HeaderDistance = 28.3465F
            doc.PageSetup.FooterDistance = 49.6F
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub SettingSpreadToNextParagraphIsMiss()
        Using bench As New QuestBench(1)
            Dim paras As Word.Paragraphs = _Paragraphs(bench.Open(19).Paragraphs, 30)
            paras(29).KeepTogether = -1
            paras(30).KeepTogether = -1
            ' The same setting on the next paragraph makes the case Miss.
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub AutoRecoverPathOutsideStudyFolderIsMiss()
        Using bench As New QuestBench(1)
            bench.Open(22)
            bench.Word.App.Options.DefaultFilePath(Word.WdDefaultFilePath.wdAutoRecoverPath) = Path.GetTempPath()
            Assert.Equal(_Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub PdfNotSavedIsMiss()
        Using bench As New QuestBench(1)
            bench.Open(23)
            _Registry.SetValue(_FixedFormatKey, "ViewFixedFormat", 0, RegistryValueKind.DWord)
            ' The registry setting is right, but no PDF file is written.
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub OptionTheQuestionTurnsOnLeftOnIsMiss()
        Using bench As New QuestBench(1)
            ' Word is already open with the option off, as the trainee may have left it.
            Assert.True(bench.Word.OpenOffice(bench.Folder))
            ' Open(24) is called after this, so nothing turns the option off again once the
            ' question is open, and case 2 (index 1) is Miss.
            bench.Word.App.Options.AutoFormatAsYouTypeFormatListItemBeginning = False
            bench.Open(24)
            Assert.Equal(_Miss, bench.Mark()(1))
        End Using
    End Sub
#End Region

End Class
