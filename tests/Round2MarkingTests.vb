Imports Microsoft.Win32
Imports Word = Microsoft.Office.Interop.Word

''' <summary>
''' Round 2's question classes (Q2_01 to Q2_25), made by name when the round is loaded, opened with
''' their hooks and marked against Word's stand-in: the trainee's right work marks every case Right,
''' and one wrong value in a rule that several classes share marks a Miss.
''' </summary>
Public Class Round2MarkingTests
    Implements IDisposable

    Private Const ClipArtKey As String = "Software\Microsoft\Office\14.0\Common\ClipArt"
    Private Const FixedFormatKey As String = "Software\Microsoft\Office\14.0\Common\FixedFormat"
    Private Const WordOptionsKey As String = "Software\Microsoft\Office\14.0\Word\Options"

    ' The registry values that these questions or their hooks write, put back after each test.
    Private ReadOnly _Registry As New KeptRegistry(ClipArtKey, "SearchString", ClipArtKey, "Online", FixedFormatKey, "ViewFixedFormat", WordOptionsKey, "KeepUnsavedChanges")

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test and calls Dispose when the test
    ''' ends, even when an assertion throws, so _Registry is handed back once per test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _Registry.Dispose()
    End Sub

    ''' <summary>Appends count empty paragraphs to the document and returns its paragraphs.</summary>
    Private Shared Function Paras(ByVal doc As Word.Document, ByVal count As Integer) As Word.Paragraphs
        ' Callers address paragraphs 1-based, so each passes a count that reaches the highest
        ' index it writes; for example, Paras(doc, 14) covers FillTabList's p(7) to p(13) and the
        ' p(14) that FormattingSpillingIntoNextParagraphIsMiss touches.
        For i As Integer = 1 To count
            doc.Paragraphs.Add()
        Next
        Return doc.Paragraphs
    End Function

    ''' <summary>A table with columns grid columns and rows of the given cell counts.</summary>
    Private Shared Function NewTable(ByVal columns As Integer, ByVal ParamArray cellsPerRow() As Integer) As Word.Table
        ' columns sets only the grid, and each row may hold fewer cells than that. Q2_08's
        ' NewTable(5, 5, 5, 5, 5, 5, 3, 3, 3, 2) keeps five grid columns with short rows of 3 and
        ' 2 cells, and NewTable(6) gives six columns and no rows, which is enough for the width
        ' checks.
        Dim t As New Word.Table
        For c As Integer = 1 To columns
            t.Columns.List.Add(New Word.Column)
        Next
        ' Rows are appended in argument order, so the first count becomes row 1, the row that
        ' Cell(1, c) reads.
        For Each n As Integer In cellsPerRow
            Dim row As New Word.Row
            For c As Integer = 1 To n
                row.Cells.List.Add(New Word.Cell)
            Next
            t.Rows.List.Add(row)
        Next
        Return t
    End Function

    ''' <summary>The document part with one paragraph of the given runs.</summary>
    Private Shared Function Body(ByVal runs As String) As String
        ' runs is pasted in verbatim with no namespace declarations added, so it must be
        ' WordprocessingML using the w: prefix and whatever other prefixes the caller needs.
        Return "<w:document><w:body><w:p>" & runs & "</w:p></w:body></w:document>"
    End Function

    ''' <summary>The document part with one picture, placed inline or anchor, whose pic:pic holds pic.</summary>
    Private Shared Function Picture(ByVal placing As String, ByVal pic As String) As String
        ' placing names both the opening and the closing wp: tag, so it must be a bare element
        ' name such as "inline" or "anchor".
        Return Body("<w:r><w:drawing><wp:" & placing & "><a:graphic><a:graphicData><pic:pic>" & pic &
                    "</pic:pic></a:graphicData></a:graphic></wp:" & placing & "></w:drawing></w:r>")
    End Function

    ''' <summary>Clip art searched for word with Office.com's content, and one picture inserted at start.</summary>
    Private Sub InsertClipArt(ByVal doc As Word.Document, ByVal word As String, ByVal start As Integer, ByVal pic As String)
        ' Both clip art values go through _Registry rather than the registry directly, so the
        ' search word and the Online setting are restored after the test;
        ' ClipArtSearchedWithoutOfficeComIsMiss overwrites Online afterwards to show that 2 is the
        ' value the checks need.
        _Registry.SetValue(ClipArtKey, "SearchString", word, RegistryValueKind.String)
        _Registry.SetValue(ClipArtKey, "Online", 2, RegistryValueKind.DWord)
        ' The shape's range begins at the character offset the question checks for: 212 for
        ' Q2_03's river search and 430 for Q2_25's airport search.
        doc.Range().InlineShapes.List.Add(New Word.InlineShape With {.Range = New Word.Range With {.Start = start}})
        ' The package is replaced after the shape is added, leaving one inline picture whose
        ' pic:pic carries the caller's spPr or blipFill fragment.
        doc.WordOpenXML = Package(Picture("inline", pic))
    End Sub

    ''' <summary>
    ''' Rounded-rectangle geometry with the outline set to no fill, passed as pic by Q2_03 and
    ''' SecondInsertedPictureIsMiss.
    ''' </summary>
    Private Const RoundRectNoLine As String = "<pic:spPr><a:prstGeom prst=""roundRect""/><a:ln><a:noFill/></a:ln></pic:spPr>"
    ''' <summary>
    ''' DrawingML keeps lum values in thousandths of a percent, so this raises brightness by 40% and
    ''' lowers contrast by 20%; Q2_25 and ClipArtSearchedWithoutOfficeComIsMiss use it.
    ''' </summary>
    Private Const BrightLowContrast As String = "<pic:blipFill><a:blip><a:lum bright=""40000"" contrast=""-20000""/></a:blip></pic:blipFill>"

    ''' <summary>
    ''' Writes the list title into p(7) and six items into p(8) to p(13), each item with exactly one
    ''' tab between name and price; the caller must supply at least 13 paragraphs, and both callers
    ''' pass 14.
    ''' </summary>
    Private Shared Sub FillTabList(ByVal p As Word.Paragraphs)
        p(7).Range.Text = "♪おみやげリスト♪"
        Dim items As String() = {"エッフェル塔クッキー" & vbTab & "2,400円（税込）／3箱",
                                 "凱旋門チョコレート" & vbTab & "4,000円（税込）／5箱",
                                 "プロバンス風アーモンド菓子" & vbTab & "2,000円（税込）／5箱",
                                 "チーズの詰め合わせ" & vbTab & "3,500円（税込）／1箱",
                                 "オルセーワイン" & vbTab & "1,500円（税込）／2本",
                                 "オリーブ石鹸" & vbTab & "2,000円（税込）／5個"}
        ' Item i goes to p(8 + i), so items(0) lands in p(8) and items(5) in p(13), the same range
        ' that the Q2_19 and Q2_25 loops walk afterwards.
        For i As Integer = 0 To 5
            p(8 + i).Range.Text = items(i)
        Next
    End Sub

    ' ---- Every case Right ----

    <Fact>
    Public Sub EarthColorsAndNoContextualSpelling_Q2_01()
        ' Every test opens its own round-2 bench inside Using, so the bench and anything it holds
        ' are released before the next test.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(1)
            ' Only the second of the four theme names departs from Office, which sets the colour
            ' scheme alone; Q2_10 instead passes 紅梅匂 in all four places.
            doc.WordOpenXML = Package(Theme("Office テーマ", "アース", "Office", "Office"))
            bench.Word.App.Options.ContextualSpeller = False
            ' The test passes only if Mark returns, case for case, the same sequence that AllRight
            ' does.
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub NoTabIndentAndNoAutoRecover_Q2_02()
        Using bench As New QuestBench(2)
            bench.Open(2)
            bench.Word.App.Options.TabIndentKey = False
            ' A SaveInterval of 0 stops AutoRecover saving, which is the second setting this
            ' question asks for.
            bench.Word.App.Options.SaveInterval = 0
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub RoundedClipArtAndPdfSavedUnopened_Q2_03()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(3)
            InsertClipArt(doc, "河", 212, RoundRectNoLine)
            ' Written through _Registry so that the fixed-format viewing value is restored after
            ' the test.
            _Registry.SetValue(FixedFormatKey, "ViewFixedFormat", 0, RegistryValueKind.DWord)
            ' Only the PDF's name and folder are supplied; the file itself is left empty.
            File.WriteAllText(Path.Combine(bench.Folder, "内覧会案内.pdf"), "")
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub HeadingKeptWithNextAndTableOfContents_Q2_04()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(4)
            Dim p = Paras(doc, 5)
            p(3).Range.Text = "目次"
            p(3).Range.Font.Name = "ＭＳ ゴシック"
            p(3).Range.Font.Size = 14
            ' The colour is given as the raw stored number, because, as AutomaticColorIsMiss
            ' shows, the checks compare the stored value rather than a named colour.
            p(3).Range.Font.TextColor.RGB = -738148353
            p(4).Range.Text = "二年坂から三年坂までそぞろ歩き"
            ' -1 is VB's True as the Word object model stores it, so the heading stays with the
            ' paragraph after it.
            p(4).KeepWithNext = -1
            Dim toc As New Word.TableOfContents With {.UpperHeadingLevel = 1, .LowerHeadingLevel = 3, .TabLeader = Word.WdTabLeader.wdTabLeaderDots}
            ' The table of contents covers heading levels 1 to 3 with dot leaders and starts at
            ' character 86, the offset the check reads.
            toc.Range.Start = 86
            For Each entry In {"1.きぬかけの路を歩く", "金閣寺の金色に目がくらむ", "龍安寺で物思いにふける", "仁和寺で門を見上げる", "天竜寺で四季の移り変わりを知る",
                               "2.東山の石畳を歩く", "八坂神社で厄除け祈願", "二年坂から三年坂までそぞろ歩き", "清水寺で「清水の舞台」に立つ", "3.嵐山を歩く"}
                ' Each entry becomes its own paragraph, with a tab before page number 1, giving
                ' ten lines across the three section headings.
                toc.Range.Paragraphs.Add().Range.Text = entry & vbTab & "1"
            Next
            doc.TablesOfContents.List.Add(toc)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ParisAddedToOtherCorrections_Q2_06()
        Using bench As New QuestBench(2)
            bench.Open(6)
            ' The exception is added in lower case, as "paris", to the other-corrections list.
            bench.Word.App.AutoCorrect.OtherCorrectionsExceptions.List.Add(New Word.OtherCorrectionsException With {.Name = "paris"})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub HeaderRemovedAndPageBreakRemovedWithTocUpdated_Q2_07()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(7)
            With doc.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range
                ' A story length of 1 holding only a paragraph mark is how an emptied header
                ' looks.
                .StoryLength = 1
                .Text = vbCr
            End With
            Dim p = Paras(doc, 27)
            ' p(8) to p(11) hold the updated table-of-contents lines, with page numbers 2 and 3
            ' once the break is removed.
            p(8).Range.Text = "天竜寺で四季の移り変わりを知る" & vbTab & "2"
            p(9).Range.Text = "2.東山の石畳を歩く" & vbTab & "2"
            p(10).Range.Text = "八坂神社で厄除け祈願" & vbTab & "2"
            p(11).Range.Text = "二年坂から三年坂までそぞろ歩き" & vbTab & "3"
            ' p(25) to p(27) show the text running on from one page into the next heading with no
            ' break between them.
            p(25).Range.Text = "電車に乗って、御室駅から嵐山駅まで移動します。" & vbCr
            p(26).Range.Text = vbCr
            p(27).Range.Text = "2.東山の石畳を歩く" & vbCr
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BlankRowInsertedAndCellsMerged_Q2_08()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(8)
            ' Five grid columns hold six full rows, then three rows of 3 cells and one of 2; only
            ' rows 3 and 5 are filled, so row 4 stays blank between them.
            Dim t1 = NewTable(5, 5, 5, 5, 5, 5, 3, 3, 3, 2)
            For c As Integer = 1 To 5
                ' c runs from 1 while the array is 0-based, hence c - 1.
                t1.Cell(3, c).Range.Text = {"消臭マット", "MT-BRM", "3,580", "1", "\3,580"}(c - 1)
                t1.Cell(5, c).Range.Text = {"ハーネス", "HN-BRM", "2,980", "1", "\2,980"}(c - 1)
            Next
            Dim t2 = NewTable(4, 4, 2)
            ' The width is compared as an exact Single, so the F literal keeps 283.45 as that
            ' type.
            t2.Cell(2, 2).Width = 283.45F
            doc.Tables.List.AddRange({t1, t2})
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FirstLineIndentAndComment_Q2_09()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(9)
            Dim p = Paras(doc, 10)
            For i As Integer = 7 To 9
                ' A 10.5-point first-line indent goes on p(7) to p(9) only;
                ' FormattingSpillingIntoNextParagraphIsMiss shows the neighbouring paragraphs must
                ' stay as they were.
                p(i).FirstLineIndent = 10.5F
            Next
            doc.Comments.List.Add(New Word.Comment)
            ' Scope is the commented text and Range is the comment body; TextOffByAWordIsMiss
            ' shows the body must match word for word.
            doc.Comments(1).Scope.Text = "社内試食会"
            doc.Comments(1).Range.Text = "社内試食会の日程を調整すること"
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ThemeAppliedAndColumnWidthsSet_Q2_10()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(10)
            doc.WordOpenXML = Package(Theme("紅梅匂", "紅梅匂", "紅梅匂", "紅梅匂"))
            Dim t = NewTable(6)
            ' The first column is 85.05 points and the other five are 63;
            ' WidthOffByAFractionIsMiss shows that 85 fails.
            t.Columns(1).Width = 85.05F
            For c As Integer = 2 To 6
                t.Columns(c).Width = 63
            Next
            doc.Tables.List.Add(t)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ApplesArtPageBorder_Q2_11()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(11)
            With doc.Sections(1).Borders
                ' Every border in the section gets the apples art at width 18 and is made visible,
                ' so all four sides carry the same art.
                For Each b As Word.Border In .List
                    b.ArtStyle = Word.WdPageBorderArt.wdArtApples
                    b.ArtWidth = 18
                    b.Visible = True
                Next
                .DistanceFrom = Word.WdBorderDistanceFrom.wdBorderDistanceFromText
                .EnableFirstPageInSection = True
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub OneAndHalfSpacingAndTriangleBullets_Q2_12()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(12)
            Dim p = Paras(doc, 14)
            ' One ListTemplate is shared by all six paragraphs, so they form a single list whose
            ' level 1 is left aligned with a far-east bullet font.
            Dim bullets As New Word.ListTemplate
            bullets.ListLevels(1).Alignment = Word.WdListLevelAlignment.wdListLevelAlignLeft
            bullets.ListLevels(1).Font.NameFarEast = "ＭＳ ゴシック"
            ' Only p(8) to p(13) get 1.5-line spacing and the ▽ bullet; extending the loop to
            ' p(14) is the miss case further down.
            For i As Integer = 8 To 13
                p(i).LineSpacingRule = Word.WdLineSpacing.wdLineSpace1pt5
                p(i).Range.ListFormat.ListString = "▽"
                p(i).Range.ListFormat.ListTemplate = bullets
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub DraftView_Q2_13()
        Using bench As New QuestBench(2)
            bench.Open(13)
            ' wdNormalView is the view Word's interface calls Draft.
            bench.Word.App.ActiveWindow.View.Type = Word.WdViewType.wdNormalView
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BuiltInFooterWithPageNumber_Q2_14()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(14)
            ' A three-column footer table of 196.2, 43.6 and 196.2 points, 436 points across,
            ' whose second row has two cells.
            Dim t = NewTable(3, 3, 2)
            t.Columns(1).Width = 196.2F
            t.Columns(2).Width = 43.6F
            t.Columns(3).Width = 196.2F
            t.Cell(2, 1).Range.Font.Size = 10.5F
            t.Cell(2, 1).Range.Font.Bold = -1
            ' A PAGE field with MERGEFORMAT supplies the page number inside the footer table.
            t.Range.Fields.List.Add(New Word.Field)
            t.Range.Fields(1).Code.Text = "PAGE  \* MERGEFORMAT"
            ' Only the bottom border of cell (1, 1) is set, with a stored colour value and a
            ' half-point line.
            With t.Cell(1, 1).Borders(Word.WdBorderType.wdBorderBottom)
                .Visible = True
                .Color = -738131969
                .LineWidth = Word.WdLineWidth.wdLineWidth050pt
            End With
            ' The table goes into the primary footer's range, not the body, which is where this
            ' question looks.
            doc.Sections(1).Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Tables.List.Add(t)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub HeaderAndFooterDistances_Q2_15()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(15)
            ' Both distances are in points and are compared as exact Singles.
            doc.PageSetup.HeaderDistance = 70.9F
            doc.PageSetup.FooterDistance = 49.6F
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub SplitWindowWithWholePageInEachPane_Q2_16()
        Using bench As New QuestBench(2)
            bench.Open(16)
            With bench.Word.App.ActiveWindow
                ' Splitting adds a second pane, and the loop sets full-page fit on each pane, so
                ' both show a whole page; Q2_21 splits in the same way without touching zoom.
                .Split = True
                .Panes.List.Add(New Word.Pane)
                For Each pane As Word.Pane In .Panes
                    pane.View.Zoom.PageFit = Word.WdPageFit.wdPageFitFullPage
                Next
            End With
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub LetterMergedWithCustomerList_Q2_17()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(17)
            ' The data source sits in the 2-17 subfolder of the bench folder, and the same path
            ' appears in both Name and the SELECT statement.
            Dim source As String = Path.Combine(bench.Folder, "2-17", "顧客リスト.docx")
            bench.Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible = True
            With doc.MailMerge
                .MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters
                .DataSource.Name = source
                .DataSource.TableName = "SELECT * FROM " & source
                .Fields.List.Add(New Word.MailMergeField)
                ' The field code keeps the spaces on both sides, as Word writes them.
                .Fields(1).Code.Text = " MERGEFIELD 顧客名 "
            End With
            ' One paragraph is appended, and the first paragraph is given the merged name for the
            ' first record.
            Paras(doc, 1)(1).Range.Text = "青木春香様" & vbCr
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub CaptionAboveThePhotoAndSavedAsTemplate_Q2_18()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(18)
            ' The caption textbox with its SEQ 図 field comes before the anchored drawing named 図
            ' 11 in document order, which places the caption above the photo.
            doc.WordOpenXML = Package(Body(
                "<w:r><mc:AlternateContent><mc:Fallback><w:pict><v:shape><v:textbox style=""mso-fit-shape-to-text:t""><w:txbxContent><w:p>" &
                "<w:r><w:t xml:space=""preserve"">図 </w:t></w:r><w:r><w:instrText xml:space=""preserve""> SEQ 図 \* ARABIC </w:instrText></w:r>" &
                "<w:r><w:t>1</w:t></w:r><w:r><w:t>二年坂</w:t></w:r>" &
                "</w:p></w:txbxContent></v:textbox></v:shape></w:pict></mc:Fallback></mc:AlternateContent></w:r>" &
                "<w:r><w:drawing><wp:anchor><wp:docPr id=""11"" name=""図 11""/></wp:anchor></w:drawing></w:r>"))
            ' A .dotx name with the path set to the bench folder makes the document look saved as
            ' a template there.
            doc.Name = "観光案内.dotx"
            doc.Path = bench.Folder
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TitleSizedAndColouredAndTabsAligned_Q2_19()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(19)
            Dim p = Paras(doc, 14)
            p(1).Range.Font.Size = 24
            p(1).Range.Font.TextColor.RGB = &HF0B400
            FillTabList(p)
            For i As Integer = 8 To 13
                ' Ten default tab stops are added to each of p(8) to p(13), after FillTabList has
                ' put one tab into each item.
                For n As Integer = 1 To 10
                    p(i).Range.ParagraphFormat.TabStops.List.Add(New Word.TabStop)
                Next
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BulletsAndBevelledPictureStyle_Q2_20()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(20)
            Dim p = Paras(doc, 8)
            ' p(6) gets an ordinary bullet and p(7) a picture bullet.
            p(6).Range.ListFormat.ListType = Word.WdListType.wdListBullet
            p(7).Range.ListFormat.ListType = Word.WdListType.wdListPictureBullet
            ' The picture is anchored rather than inline, and its spPr carries the outline,
            ' reflection, lighting and bevel that the picture style applies.
            doc.WordOpenXML = Package(Picture("anchor",
                "<pic:spPr><a:ln w=""76200"" cap=""sq""><a:solidFill><a:srgbClr val=""EAEAEA""/></a:solidFill><a:miter lim=""800000""/></a:ln>" &
                "<a:effectLst><a:reflection blurRad=""12700"" stA=""33000"" endPos=""28000"" dist=""5000"" dir=""5400000"" sy=""-100000"" algn=""bl"" rotWithShape=""0""/></a:effectLst>" &
                "<a:scene3d><a:camera prst=""orthographicFront""/><a:lightRig rig=""twoPt"" dir=""t""><a:rot lat=""0"" lon=""0"" rev=""2700000""/></a:lightRig></a:scene3d>" &
                "<a:sp3d contourW=""6350""><a:bevelT h=""38100""/><a:contourClr><a:srgbClr val=""C0C0C0""/></a:contourClr></a:sp3d></pic:spPr>"))
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub SplitWindowAndNoGrammarCheck_Q2_21()
        Using bench As New QuestBench(2)
            bench.Open(21)
            ' Splitting and adding one pane covers the first case, and turning grammar checking
            ' off covers the second; OptionLeftOnIsMiss drops the last step.
            bench.Word.App.ActiveWindow.Split = True
            bench.Word.App.ActiveWindow.Panes.List.Add(New Word.Pane)
            bench.Word.App.Options.CheckGrammarAsYouType = False
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub TabbedSentenceAndEmptyTableBelowTitle_Q2_22()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(22)
            Dim p = Paras(doc, 20)
            p(19).Range.Text = "4.その他" & vbTab & "社内試食会については後日連絡いたします。" & vbCr
            p(20).Range.Text = "新商品名応募用紙" & vbCr
            ' The title ends at character 512 and the table starts at 512, so the table sits
            ' directly below the title with nothing between them.
            p(20).Range.End = 512
            ' Six grid columns and ten rows of six cells, all left empty.
            Dim t = NewTable(6, 6, 6, 6, 6, 6, 6, 6, 6, 6, 6)
            t.Range.Start = 512
            doc.Tables.List.Add(t)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub FaxFromEquityTemplate_Q2_23()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(23)
            ' The package holds only a relationships part whose attachedTemplate entry points at
            ' the fax template as an external target.
            doc.WordOpenXML = Package("<Relationships xmlns=""http://schemas.openxmlformats.org/package/2006/relationships"">" &
                "<Relationship Id=""rId1"" Type=""http://schemas.openxmlformats.org/officeDocument/2006/relationships/attachedTemplate""" &
                " Target=""file:///C:\Program Files\Microsoft Office\Templates\1041\FAX\EquityFax.Dotx"" TargetMode=""External""/></Relationships>")
            ' A two-column table of three rows; only the second cell of rows 2 and 3 is filled,
            ' with the recipient and the number.
            Dim t = NewTable(2, 2, 2, 2)
            t.Cell(2, 2).Range.Text = "山本様"
            t.Cell(3, 2).Range.Text = "03-1111-XXXX"
            doc.Tables.List.Add(t)
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub BrightenedClipArtAndTabsReplacedWithColons_Q2_25()
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(25)
            InsertClipArt(doc, "エアポート", 430, BrightLowContrast)
            ' The Find settings are recorded on the Selection and the replacement is also applied
            ' to the text, so both the search settings and its result are present.
            bench.Word.App.Selection.Find.Text = "^t"
            bench.Word.App.Selection.Find.Replacement.Text = "："
            Dim p = Paras(doc, 14)
            FillTabList(p)
            For i As Integer = 8 To 13
                ' Each tab FillTabList wrote becomes a full-width colon, so every item ends up
                ' with exactly one colon.
                p(i).Range.Text = p(i).Range.Text.Replace(vbTab, "：")
            Next
            Assert.Equal(bench.AllRight(), bench.Mark())
        End Using
    End Sub

    ' ---- One wrong value in a shared rule: Miss ----

    <Fact>
    Public Sub OptionLeftOnIsMiss()
        ' Q2_01, Q2_02 and Q2_21 turn an option on when the question opens; the case passes only once it is off.
        Using bench As New QuestBench(2)
            bench.Open(21)
            bench.Word.App.ActiveWindow.Split = True
            bench.Word.App.ActiveWindow.Panes.List.Add(New Word.Pane)
            ' The expected value lists two results: Right for the split and Miss for the grammar
            ' option left on.
            Assert.Equal({clsResult.ResultTypes.Right, clsResult.ResultTypes.Miss}, bench.Mark())
        End Using
    End Sub

    <Fact>
    Public Sub ClipArtSearchedWithoutOfficeComIsMiss()
        ' Q2_03 and Q2_25: the clip art search must include Office.com's content (Online = 2).
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(25)
            InsertClipArt(doc, "エアポート", 430, BrightLowContrast)
            ' This overwrites the Online value of 2 that InsertClipArt wrote, so the first case
            ' fails while everything else matches Q2_25.
            _Registry.SetValue(ClipArtKey, "Online", 1, RegistryValueKind.DWord)
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub SecondInsertedPictureIsMiss()
        ' Q2_03 and Q2_25: exactly one inline picture in the document.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(3)
            InsertClipArt(doc, "河", 212, RoundRectNoLine)
            ' A second inline shape is added after the package is replaced, so the document holds
            ' two pictures.
            doc.Range().InlineShapes.List.Add(New Word.InlineShape)
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub ColorSchemeOnlyWhereWholeThemeAskedIsMiss()
        ' Q2_01 and Q2_10 read each scheme's name in the theme part: one scheme left as it was fails Q2_10.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(10)
            ' The third scheme name is left as Office, while the other three match Q2_10's passing
            ' theme.
            doc.WordOpenXML = Package(Theme("紅梅匂", "紅梅匂", "Office", "紅梅匂"))
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticColorIsMiss()
        ' Q2_04, Q2_14 and Q2_19 compare a colour's stored value: a font left automatic (-16777216) fails.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(19)
            ' The title's size is right but its colour is never set, so the font keeps its stored
            ' automatic value.
            Paras(doc, 2)(1).Range.Font.Size = 24
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub WidthOffByAFractionIsMiss()
        ' Q2_08, Q2_10 and Q2_14 compare widths as exact Singles: 85 points where 85.05 is asked fails.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(10)
            Dim t = NewTable(6)
            ' 85 where 85.05 is expected; the second case, index 1, is the one that reads the
            ' widths.
            t.Columns(1).Width = 85
            For c As Integer = 2 To 6
                t.Columns(c).Width = 63
            Next
            doc.Tables.List.Add(t)
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub

    <Fact>
    Public Sub FormattingSpillingIntoNextParagraphIsMiss()
        ' Q2_04, Q2_09, Q2_12, Q2_19 and Q2_20 check the paragraphs around the block stay as they were.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(12)
            Dim p = Paras(doc, 14)
            ' The loop runs to p(14), one paragraph past the p(8) to p(13) block that Q2_12
            ' checks.
            For i As Integer = 8 To 14
                p(i).LineSpacingRule = Word.WdLineSpacing.wdLineSpace1pt5
            Next
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(0))
        End Using
    End Sub

    <Fact>
    Public Sub TextOffByAWordIsMiss()
        ' Every class compares texts through CompStr: a comment that leaves out a word fails.
        Using bench As New QuestBench(2)
            Dim doc = bench.Open(9)
            doc.Comments.List.Add(New Word.Comment)
            doc.Comments(1).Scope.Text = "社内試食会"
            ' The comment body stops short of the expected text's final こと, and the second case,
            ' index 1, reads the comment.
            doc.Comments(1).Range.Text = "社内試食会の日程を調整する"
            Assert.Equal(clsResult.ResultTypes.Miss, bench.Mark()(1))
        End Using
    End Sub

End Class
