' Grades a set of Word exercises by reading the live state of the running Word instance through
' _Word.App. Each class derives from clsWordQuest and overrides some of Mark1 to Mark3. Each of
' these methods adds one Boolean per condition to a clsResult and returns IsRight, and any
' exception is caught and recorded as a False entry. Several classes pair an open or load hook
' with a close hook: the first saves an application option into a private field and forces a known
' value, and the second writes the saved value back. Two checks parse the document's WordOpenXML,
' using prefixes registered by clsXml.AddNamespace.
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.Windows.Forms
Imports System
Imports AxWMPLib

Public Class Q5_03 : Inherits clsWordQuest

    ''' <summary>
    ''' 目次が挿入ポイントに挿入されている
    ''' </summary>
    ''' <remarks>目次がきめされている</remarks>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            Dim toc As Word.TablesOfContents = _Word.App.ActiveDocument.TablesOfContents
            ' Exactly one table of contents is required; zero or several record a single False.
            If toc.Count = 1 Then
                ' Start is a character offset in the document, so a table of contents inserted
                ' anywhere but offset 161 fails even if every other setting matches.
                r.AddResult(toc.Item(1).Range.Start = 161)
                r.AddResult(toc.Item(1).IncludePageNumbers)
                r.AddResult(toc.Item(1).LowerHeadingLevel = 3)
                r.AddResult(toc.Item(1).UpperHeadingLevel = 1)
                ' UseFields must be off while UseHeadingStyles is on, so the contents have to be
                ' built from heading levels 1 to 3, not from TC fields.
                r.AddResult(Not toc.Item(1).UseFields)
                r.AddResult(toc.Item(1).UseHeadingStyles)
                r.AddResult(toc.Item(1).UseHyperlinks)
                ' Format is read from the TablesOfContents collection, not from the item.
                r.AddResult(toc.Format = Word.WdTocFormat.wdTOCTemplate)
            Else
                r.AddResult(False)
            End If
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_04 : Inherits clsWordQuest

    ''' <summary>
    ''' Holds the user's setting between AfterOpen and BeforeClose so it can be put back after the
    ''' exercise.
    ''' </summary>
    Private _TmpAutoFormatAsYouTypeMatchParentheses As Boolean
    Public Overrides Sub AfterOpen()
        _TmpAutoFormatAsYouTypeMatchParentheses = _Word.App.Options.AutoFormatAsYouTypeMatchParentheses
        ' Forcing the option off means Mark1 only passes if the student turns it back on during
        ' the exercise.
        _Word.App.Options.AutoFormatAsYouTypeMatchParentheses = False
        MyBase.AfterOpen()
    End Sub

    Public Overrides Sub BeforeClose()
        ' Restores the saved option whatever the marking outcome was.
        _Word.App.Options.AutoFormatAsYouTypeMatchParentheses = _TmpAutoFormatAsYouTypeMatchParentheses
        MyBase.BeforeClose()
    End Sub

    ''' <summary>
    ''' アプリケーション設定 入力中に自動整形する項目の [かっこを正しく組み合わせる] がオンになっている
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            r.AddResult(_Word.App.Options.AutoFormatAsYouTypeMatchParentheses)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
    ''' <summary>
    ''' 表の最終行のセルは空欄のまま残されている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' All seven cells of row 6 must be empty.
            r.AddResult(CompStr(tbl.Cell(6, 1).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 2).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 3).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 4).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 5).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 6).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(6, 7).Range.Text, ""))
            ' The remaining checks sample cells along a diagonal, plus rows 8 to 10, to confirm
            ' the table's existing content is intact.
            r.AddResult(CompStr(tbl.Cell(1, 1).Range.Text, "地区"))

            r.AddResult(CompStr(tbl.Cell(2, 2).Range.Text, "横浜支店"))
            r.AddResult(CompStr(tbl.Cell(3, 3).Range.Text, "1,740,000"))
            r.AddResult(CompStr(tbl.Cell(4, 4).Range.Text, "530,000"))
            r.AddResult(CompStr(tbl.Cell(5, 5).Range.Text, "890,000"))
            r.AddResult(CompStr(tbl.Cell(6, 6).Range.Text, ""))
            r.AddResult(CompStr(tbl.Cell(7, 7).Range.Text, "4,960,000"))
            ' Rows 8 to 10 require a table with at least 10 rows; a smaller table makes Cell
            ' throw, which records False.
            r.AddResult(CompStr(tbl.Cell(8, 1).Range.Text, "関西地区"))
            r.AddResult(CompStr(tbl.Cell(9, 2).Range.Text, "9,440,000"))
            r.AddResult(CompStr(tbl.Cell(10, 3).Range.Text, "775,000"))
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_05 : Inherits clsWordQuest
    Private _TmpCustomMargin As New CustomMargin() ' 標準で抜ける
    Public Overrides Sub BeforeOpen()
        ' Escape(True) here is paired with Restore in AfterClose, so the CustomMargin object keeps
        ' the user's state across the whole exercise.
        _TmpCustomMargin.Escape(True) ' ユーザ設定を抜ける
        MyBase.BeforeOpen()
    End Sub

    Public Overrides Sub AfterClose()
        _TmpCustomMargin.Restore() ' ユーザ設定を戻す
        MyBase.AfterClose()
    End Sub

    ''' <summary>
    ''' ドキュメント全体で自動ハイフネーションを使用している
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            r.AddResult(_Word.App.ActiveDocument.AutoHyphenation())
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
    ''' <summary>
    ''' ドキュメントの上下余白は 2.54 センチ、左右余白は 5.08 センチになっている。
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            ' Reads PageSetup for the whole Sections collection; if sections differ, Word reports
            ' wdUndefined and the equality checks fail.
            Dim ps As Word.PageSetup = _Word.App.ActiveDocument.Sections.PageSetup
            ' Margins are in points: 72 pt is one inch, or 2.54 cm, and 144 pt is 5.08 cm, so the
            ' summary's centimetre values map to these exact numbers.
            r.AddResult(ps.TopMargin = 72)
            r.AddResult(ps.BottomMargin = 72)
            r.AddResult(ps.LeftMargin = 144)
            r.AddResult(ps.RightMargin = 144)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_06 : Inherits clsWordQuest

    Private _TmpDisplayRulers As Boolean
    Public Overrides Sub AfterLoad()
        ' Rulers are hidden on load and the saved value is restored in BeforeClose.
        _TmpDisplayRulers = _Word.App.ActiveWindow.DisplayRulers
        _Word.App.ActiveWindow.DisplayRulers = False
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.DisplayRulers = _TmpDisplayRulers
        MyBase.BeforeClose()
    End Sub

    ''' <summary>
    ''' 図の色と太さが一つ目と同じ
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim xmlDocument As New System.Xml.XmlDocument()
            Dim xmlNameTable As System.Xml.XmlNameTable = xmlDocument.NameTable
            Dim xmlNameSpaceManager As New System.Xml.XmlNamespaceManager(xmlNameTable)
            clsXml.AddNamespace(xmlNameSpaceManager)
            ' Loads the whole document's Flat OPC XML; the prefixes in the queries below resolve
            ' only through the namespaces added on the manager.
            xmlDocument.LoadXml(_Word.App.ActiveDocument.WordOpenXML)

            Dim Exists As Boolean = False '最後の図のテキスト見つかった？
            ' Only pictures in floating (wp:anchor) drawings that sit in runs of top-level body
            ' paragraphs are examined; inline pictures and pictures inside tables never match.
            For Each node As Xml.XmlNode In xmlDocument.SelectNodes("//w:document/w:body/w:p/w:r/w:drawing/wp:anchor/a:graphic/a:graphicData/pic:pic/pic:spPr", xmlNameSpaceManager)
                ' A fresh result for each picture: all of its conditions must hold for that one
                ' picture, and one matching picture is enough to pass.
                Dim rr As New clsResult() '見つかった時は、右を通す
                ' The line width is in EMU at 12700 per point, so 190500 is a 15 pt line, and it
                ' must have square caps.
                rr.AddResult(Not node.SelectSingleNode("./a:ln[@w='190500'][@cap='sq']", xmlNameSpaceManager) Is Nothing)
                rr.AddResult(Not node.SelectSingleNode("./a:ln/a:solidFill/a:srgbClr[@val='FFFFFF']", xmlNameSpaceManager) Is Nothing)
                'a:effectLst ある？なければ、折り返し→→前・背面→背面
                rr.AddResult(Not node.SelectSingleNode("./a:effectLst/a:outerShdw[@blurRad='65000'][@dist='50800'][@dir='12900000'][@kx='195000'][@ky='145000']", xmlNameSpaceManager) Is Nothing)
                ' The 3-D camera rotation attributes must match these exact values.
                rr.AddResult(Not node.SelectSingleNode("./a:scene3d/a:camera/a:rot[@lat='0'][@lon='0'][@rev='360000']", xmlNameSpaceManager) Is Nothing)
                ' contourW of 12700 EMU is a 1 pt contour.
                rr.AddResult(Not node.SelectSingleNode("./a:sp3d[@contourW='12700']", xmlNameSpaceManager) Is Nothing)


                ' Once set, Exists is never cleared; later pictures that fail do not undo an
                ' earlier match.
                If rr.IsRight Then
                    Exists = True
                End If
            Next
            r.AddResult(Exists)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_07 : Inherits clsWordQuest

    ''' <summary>
    ''' 脚注は作成されているが文末脚注は作成されていない。
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            ' No endnotes may exist, and exactly two footnotes must exist.
            r.AddResult(_Word.App.ActiveDocument.Endnotes.Count <= 0)
            r.AddResult(_Word.App.ActiveDocument.Footnotes.Count = 2)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function
    ''' <summary>
    ''' ドキュメントは標準表示モードになっている
    ''' </summary>
    Protected Overrides Function Mark3() As Boolean
        Dim r As New clsResult()
        Try
            r.AddResult(_Word.App.ActiveWindow.View.Type = Word.WdViewType.wdNormalView) '標準
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_08 : Inherits clsWordQuest

    Public Overrides Sub AfterClose()
        ' Calls _Word.CloseOffice before the base AfterClose runs.
        _Word.CloseOffice()
        MyBase.AfterClose()
    End Sub

    ''' <summary>
    ''' 表内に 2 列 3 行の表が挿入されている
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            Dim tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' A 2-column by 3-row table has 6 cells; merging the two cells of row 1 leaves 5,
            ' which the Rows(1) check below confirms. Columns.Count still reports 2.
            r.AddResult(tbl.Range.Cells.Count = 5)
            r.AddResult(tbl.Columns.Count = 2)
            r.AddResult(tbl.Rows.Count = 3)
            r.AddResult(tbl.Rows(1).Cells.Count = 1)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    ''' <summary>
    ''' 差し込み文書の作成 [宛先の選択] の設定が [既存のリスト] になっている。
    ''' </summary>
    ''' <remarks>データソースとして「お得意先リスト.xlsx」を選択している。
    ''' データが「会社名」だけならば、「会社名」フィールドを挿入している。</remarks>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim mm As Word.MailMerge = _Word.App.ActiveDocument.MailMerge

            ' The mail merge task pane must still be open when marking runs.
            r.AddResult(_Word.App.TaskPanes(Word.WdTaskPanes.wdTaskPaneMailMerge).Visible)
            r.AddResult(_Word.App.ActiveDocument.MailMerge.MainDocumentType = Word.WdMailMergeMainDocType.wdFormLetters)
            ' The data source path must equal the workfolder path plus the file name, compared
            ' case-insensitively.
            r.AddResult(mm.DataSource.Name.ToLower = System.IO.Path.Combine(StudyWorkFolderPath, "お得意先リスト.xlsx").ToLower)
            ' TableName must start with the query on Sheet1; anything after that prefix is
            ' ignored.
            r.AddResult(mm.DataSource.TableName.StartsWith("SELECT * FROM `Sheet1$` "))
            r.AddResult(mm.Fields.Count = 1)
            ' The field code is accepted with or without quotes around the field name.
            r.AddResult(CompStr(mm.Fields.Item(1).Code.Text, "MERGEFIELD 会社名") Or _
                        CompStr(mm.Fields.Item(1).Code.Text, "MERGEFIELD ""会社名"""))

            ' The recipient company names; the document passes when its second paragraph shows any
            ' one of them.
            Dim st() As String = New String() { _
                "英国茶株式会社", _
                "株式会社ミルスポーツ", _
                "株式会社ベル建設", _
                "株式会社ブルドン", _
                "株式会社サンデル", _
                "山田設計事務所", _
                "山添商事株式会社", _
                "中田商事株式会社", _
                "トラベル海株式会社", _
                "チャイルドハウス株式会社"}
            Dim fExist As Boolean = False
            '複数段落が返る事があるため、全てチェックしている
            With _Word.App.ActiveDocument.Paragraphs
                For Each s As String In st
                    ' Only paragraph 2 is tested, trimmed, and it must be a company name followed
                    ' by 御中, as it appears when merged data is previewed.
                    If .Item(2).Range.Text.Trim() = s & "御中" Then
                        fExist = True
                        Exit For
                    End If
                Next
            End With
            r.AddResult(fExist)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_09 : Inherits clsWordQuest
    Private _TmpTableGridlines As Boolean
    Private _TmpAutoCorrectReplaceText As Boolean
    Private Shared ReadOnly _TmpAutoCorrectEntryName As String = "おうしゅう"

    Public Overrides Sub AfterLoad()
        ' Saves the gridline and AutoCorrect settings, then forces gridlines on, so Mark1 passes
        ' only if the student turns them off.
        _TmpTableGridlines = _Word.App.ActiveWindow.View.TableGridlines()
        _TmpAutoCorrectReplaceText = _Word.App.AutoCorrect.ReplaceText
        _Word.App.ActiveWindow.View.TableGridlines = True
        MyBase.AfterLoad()
    End Sub

    ''' <summary>
    ''' 表の格子線を非表示にしている
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            r.AddResult(Not _Word.App.ActiveWindow.View.TableGridlines)  ' 起動時に設定した場合、この行も入れる
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    ''' <summary>
    ''' 背景に [セーム皮] の効果が設定されている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim ff As Microsoft.Office.Interop.Word.FillFormat = _
                _Word.App.ActiveDocument.Background.Fill
            ' Every fill property must agree: the preset texture, its localized name, the preset
            ' texture type, a textured fill type and a visible fill.
            r.AddResult(ff.PresetTexture = Microsoft.Office.Core.MsoPresetTexture.msoTextureParchment)
            r.AddResult(CompStr(ff.TextureName, "セーム皮"))
            r.AddResult(ff.TextureType = Microsoft.Office.Core.MsoTextureType.msoTexturePreset)
            r.AddResult(ff.Type = Microsoft.Office.Core.MsoFillType.msoFillTextured)
            r.AddResult(ff.Visible = Microsoft.Office.Core.MsoTriState.msoTrue)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_10 : Inherits clsWordQuest
    Private _TmpViewType As Word.WdViewType
    Public Overrides Sub AfterLoad()
        ' Saves the view type, then sets the revisions display to inline; BeforeClose writes only
        ' the saved view type back.
        _TmpViewType = _Word.App.ActiveWindow.View.Type
        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdInLineRevisions
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        _Word.App.ActiveWindow.View.Type = _TmpViewType
        MyBase.BeforeClose()
    End Sub

    ''' <summary>
    ''' 校閲履歴がすべて表示されている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            ' Either mixed or balloon display passes; the inline mode forced at load fails, so the
            ' student must change it.
            r.AddResult(_Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdMixedRevisions Or _
                        _Word.App.ActiveWindow.View.RevisionsMode = Word.WdRevisionsMode.wdBalloonRevisions)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_11 : Inherits clsWordQuest

    ''' <summary>
    ''' 表内に 2 列 5 行の表が挿入されている
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            Dim tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' Ten cells matching 5 rows by 2 columns means no cells were merged or split.
            r.AddResult(tbl.Range.Cells.Count = 10)
            r.AddResult(tbl.Rows.Count = 5)
            r.AddResult(tbl.Columns.Count = 2)
            r.AddResult(CompStr(tbl.Cell(1, 1).Range.Text, "級"))
            r.AddResult(CompStr(tbl.Cell(2, 2).Range.Text, "2名"))
            r.AddResult(CompStr(tbl.Cell(3, 1).Range.Text, "2級"))
            r.AddResult(CompStr(tbl.Cell(4, 2).Range.Text, "62名"))
            r.AddResult(CompStr(tbl.Cell(5, 1).Range.Text, "4級"))
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    ''' <summary>
    ''' [スイミング検定内容] の前に、表 1 へのクロスリファレンスとして[図]キャプションが挿入されている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim xmlDocument As New System.Xml.XmlDocument()
            Dim xmlNameTable As System.Xml.XmlNameTable = xmlDocument.NameTable
            Dim xmlNameSpaceManager As New System.Xml.XmlNamespaceManager(xmlNameTable)
            clsXml.AddNamespace(xmlNameSpaceManager)
            xmlDocument.LoadXml(_Word.App.ActiveDocument.WordOpenXML)
            Dim Exists As Boolean = False '最後の図のテキスト見つかった？
            ' Each body paragraph's InnerText joins all its text nodes, including the field
            ' instruction, so the caption paragraph reads as its label, the SEQ field code, the
            ' number 1 and the caption text.
            For Each node As Xml.XmlNode In xmlDocument.SelectNodes("//w:document/w:body/w:p", xmlNameSpaceManager)
                If CompStr(node.InnerText, "図  SEQ 図 \* ARABIC 1スイミング検定内容") Then
                    ' SelectSingleNode returns the first sibling that follows, which is the
                    ' paragraph immediately after the caption.
                    Dim nextNode As System.Xml.XmlNode = node.SelectSingleNode("./following-sibling::node()", xmlNameSpaceManager)
                    ' That next paragraph must hold an inline drawing named 図表 1, so the caption
                    ' has to sit directly above the figure.
                    If Not IsNothing(nextNode) AndAlso _
                        Not IsNothing(nextNode.SelectSingleNode("./w:r/w:drawing/wp:inline/wp:docPr[@name='図表 1']", xmlNameSpaceManager)) Then
                        Exists = True
                        Exit For
                    End If
                End If
            Next
            r.AddResult(Exists)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_12 : Inherits clsWordQuest

    ''' <summary>
    ''' 表の外枠と内枠に罫線が設定されていない
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            Dim tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' Both inside and outside borders must be None; a table with only some borders removed
            ' fails.
            r.AddResult(tbl.Borders.InsideLineStyle = Word.WdLineStyle.wdLineStyleNone)
            r.AddResult(tbl.Borders.OutsideLineStyle = Word.WdLineStyle.wdLineStyleNone)

            ' 15 cells confirms the table's structure was not changed while the borders were
            ' removed.
            r.AddResult(tbl.Range.Cells.Count = 15)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_13 : Inherits clsWordQuest

    ''' <summary>
    ''' フッター内のページ番号が [A, B, C, ...] の書式で 0 から始まっている
    ''' </summary>
    ''' <remarks>
    ''' フッター</remarks>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Dim s As Word.Section
        Try
            s = _Word.App.ActiveDocument.Sections(1)
            ' The primary footer of section 1 must restart numbering at 0 using uppercase letters.
            r.AddResult(s.Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers.StartingNumber = 0)
            r.AddResult(s.Footers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).PageNumbers.NumberStyle = Word.WdPageNumberStyle.wdPageNumberStyleUppercaseLetter)
        Catch ex As Exception
            r.AddResult(False)
        End Try

        ' Header cleanup runs after the results are recorded, and its errors are swallowed, so it
        ' never affects the returned mark.
        Dim p As Word.Paragraphs
        Try
            p = _Word.App.ActiveDocument.Sections(1).Headers(Word.WdHeaderFooterIndex.wdHeaderFooterPrimary).Range.Paragraphs

            ' 表示されてる改行記号の行があればそれを削除
            p.Add()
            ' Deletes the last header paragraph, which is the one just added by Add.
            p.Item(p.Count).Range.Delete()
        Catch ex As Exception
            ' 元がヘッダー段落１つならエラーになるが無視する
        End Try

        Return r.IsRight
    End Function

    ''' <summary>
    ''' ドキュメントはアウトライン表示モードになっている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            ' Besides outline view, the first five paragraphs must be the five headings in this
            ' order.
            r.AddResult(_Word.App.ActiveWindow.View.Type = Word.WdViewType.wdOutlineView)

            With _Word.App.ActiveDocument.Paragraphs
                r.AddResult(CompStr(.Item(1).Range.Text, "ビタミンA"))
                r.AddResult(CompStr(.Item(2).Range.Text, "ビタミンB1"))
                r.AddResult(CompStr(.Item(3).Range.Text, "ビタミンB2"))
                r.AddResult(CompStr(.Item(4).Range.Text, "ビタミンC"))
                r.AddResult(CompStr(.Item(5).Range.Text, "ビタミンD"))
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
Public Class Q5_14 : Inherits clsWordQuest

    Public Overrides Sub AfterLoad()
        ' ClearFindOption is called both on load and before close, bracketing the exercise.
        ClearFindOption(_Word.App)
        MyBase.AfterLoad()
    End Sub

    Public Overrides Sub BeforeClose()
        ClearFindOption(_Word.App)
        MyBase.BeforeClose()
    End Sub

    ''' <summary>
    ''' [検索と置換] でタブが […] に置き換えられている
    ''' </summary>
    Protected Overrides Function Mark1() As Boolean
        Dim r As New clsResult()
        Try
            Dim sel As Word.Selection = _Word.App.Selection
            ' In UTF-16 a literal tab is one code unit, the bytes 09 00, so the search text passes
            ' either as the ^t code or as a real tab character.
            Dim b() As Byte = System.Text.Encoding.Unicode.GetBytes(sel.Find.Text)
            Dim rsub As New clsResult
            If b.Length = 2 Then
                rsub.AddResult(b(0) = &H9)
                rsub.AddResult(b(1) = &H0)
            Else
                rsub.AddResult(False)
            End If
            r.AddResult(sel.Find.Text = "^t" Or rsub.IsRight)
            ' The replacement is accepted either as the ^j code or as a literal ellipsis.
            r.AddResult(sel.Find.Replacement.Text = "^j" Or _
                        sel.Find.Replacement.Text = "…")

            With _Word.App.ActiveDocument.Paragraphs
                Dim lCap As Integer = 0
                ' Finds the heading paragraph; if it is absent, lCap stays 0 and paragraphs 1 to 3
                ' are checked instead.
                For l As Integer = 1 To .Count
                    If CompStr(.Item(l).Range.Text, "●記入上の注意") Then
                        lCap = l
                        Exit For
                    End If
                Next
                ' The ellipsis must be the second character of each of the three paragraphs after
                ' the heading; a paragraph shorter than two characters makes Substring throw,
                ' which records False.
                r.AddResult(.Item(lCap + 1).Range.Text.Substring(1, 1) = "…")
                r.AddResult(.Item(lCap + 2).Range.Text.Substring(1, 1) = "…")
                r.AddResult(.Item(lCap + 3).Range.Text.Substring(1, 1) = "…")
            End With
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

    ''' <summary>
    ''' 表内に　8 行 4 列の表が挿入され、列幅が変更されている
    ''' </summary>
    Protected Overrides Function Mark2() As Boolean
        Dim r As New clsResult()
        Try
            Dim tbl As Word.Table = _Word.App.ActiveDocument.Tables(1)
            ' Row 1 has 2 cells and rows 2 to 8 have 4 each: 2 + 7 × 4 = 30, not 18, so some other
            ' rows must also be merged for the count to match.
            r.AddResult(tbl.Range.Cells.Count = 18)
            r.AddResult(tbl.Rows.Count = 8)
            r.AddResult(tbl.Columns.Count = 4)
            r.AddResult(tbl.Rows(1).Cells.Count = 2)

            r.AddResult(CompStr(tbl.Cell(1, 1).Range.Text, "所属"))
            r.AddResult(CompStr(tbl.Cell(1, 2).Range.Text, ""))
            ' Widths are in points and compared exactly, except where a small range is allowed.
            ' Row 1 totals 76.55 + 354.35 = 430.9, and row 2 totals 76.55 + 99 + 81 + 174.35 =
            ' 430.9, so both rows span the same width.
            r.AddResult(tbl.Cell(1, 1).Width = 76.55F)
            r.AddResult(tbl.Cell(1, 2).Width >= 354.35F And _
                        tbl.Cell(1, 2).Width <= 354.4F) ' 誤差発生中の救済

            r.AddResult(tbl.Cell(2, 1).Width = 76.55F)
            r.AddResult(tbl.Cell(2, 2).Width = 99)
            r.AddResult(tbl.Cell(2, 3).Width = 81)
            ' The same small range is allowed for the last cell of row 2 as for the wide cell of
            ' row 1.
            r.AddResult(tbl.Cell(2, 4).Width >= 174.35F And _
                        tbl.Cell(2, 4).Width <= 174.4F)
        Catch ex As Exception
            r.AddResult(False)
        End Try
        Return r.IsRight
    End Function

End Class
