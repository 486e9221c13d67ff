Public Class frmResult
    ''' <summary>
    ''' Set in Load to the default frmStartMenu instance. Every handler reads the exam through it
    ''' and hands navigation back to it, so it must be set before any other method here runs.
    ''' </summary>
    Private _StartMenu As frmStartMenu
    ''' <summary>
    ''' These four sizes are captured once in the constructor from the designer layout.
    ''' timRefresh_Tick uses the rate and quest-list heights as a fixed ratio for splitting the body
    ''' height on every resize.
    ''' </summary>
    Private _InitRateWidth As Integer       'レート部分の初期の幅
    Private _InitStandartListWidth As Integer
    Private _InitRateHeight As Integer
    Private _InitQuestListHeight As Integer
    ''' <summary>
    ''' Last size seen by timRefresh_Tick. The layout is rebuilt only when a tick finds the size
    ''' unchanged from the previous tick.
    ''' </summary>
    Private LastWidth As Integer
    Private LastHeight As Integer

    ''' <summary>
    ''' コンストラクター
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.Icon = GetMainIcon()     'アイコンの設定
        Me.Text = AppConstName

        'ヘッダー部分
        Me.pnlHeader.BackColor = Color.White
        Me.picTitle.Image = GetImageFromFile("bg_result_title.png")

        Me.pnlBody.BackColor = Color.FromArgb(220, 230, 245)

        '表紙部の見出し行
        Me.lblHeadLine.BackColor = Color.FromArgb(144, 178, 226)

        pnlStatus.BackgroundImage = GetImageFromFile("bg_result_status.png")

        picRateScale.Image = GetImageFromFile("img_graph_scale_lerge.png")
        pnlRate.BackColor = Color.White
        lblRateHeader.BackgroundImage = GetImageFromFile("bg_result_panel_header.png")
        picRateHeaderLeft.Image = GetImageFromFile("bg_result_panel_header_left.png")
        picRateHeaderRight.Image = GetImageFromFile("bg_result_panel_header_right.png")
        lblRateHeaderFooterLine.BackColor = Color.FromArgb(144, 178, 242)
        lblRateLeftLine.BackColor = Color.FromArgb(144, 178, 242)
        lblRateRightLine.BackColor = Color.FromArgb(144, 178, 242)
        lblRateFooterLine.BackColor = Color.FromArgb(144, 178, 242)

        pnlStandardList.BackColor = Color.White
        lblStandardListLeftLine.BackColor = Color.FromArgb(144, 178, 242)
        lblStandardListRightLine.BackColor = Color.FromArgb(144, 178, 242)
        lblStandardListFooterLine.BackColor = Color.FromArgb(144, 178, 242)

        pnlFooter.BackgroundImage = GetImageFromFile("bg_footer.png")

        'ボタン画像
        pbpReviewMiss.SetImageFiles( _
            "btn_to_review_miss.png", _
            "btn_to_review_miss_on.png", _
            "btn_to_review_miss_on.png", _
            "btn_to_review_miss_on.png")
        ' Like the button above, each button takes its normal image first and the same highlighted
        ' image in the remaining three slots.
        pbpReviewCheckOn.SetImageFiles( _
            "btn_to_review_check_on.png", _
            "btn_to_review_check_on_on.png", _
            "btn_to_review_check_on_on.png", _
            "btn_to_review_check_on_on.png")
        pbpReviewBookMark.SetImageFiles( _
            "btn_to_review_bookmark.png", _
            "btn_to_review_bookmark_on.png", _
            "btn_to_review_bookmark_on.png", _
            "btn_to_review_bookmark_on.png")
        pbpAnswer.SetImageFiles( _
            "btn_to_answer.png", _
            "btn_to_answer_on.png", _
            "btn_to_answer_on.png", _
            "btn_to_answer_on.png")
        pbpPrint.SetImageFiles( _
            "btn_to_print.png", _
            "btn_to_print_on.png", _
            "btn_to_print_on.png", _
            "btn_to_print_on.png")
        pbpStartMenu.SetImageFiles( _
            "btn_to_start_menu.png", _
            "btn_to_start_menu_on.png", _
            "btn_to_start_menu_on.png", _
            "btn_to_start_menu_on.png")
        pbpHistory.SetImageFiles( _
            "btn_to_history.png", _
            "btn_to_history_on.png", _
            "btn_to_history_on.png", _
            "btn_to_history_on.png")
        pbpExit.SetImageFiles( _
            "btn_exit.png", _
            "btn_exit_on.png", _
            "btn_exit_on.png", _
            "btn_exit_on.png")

        ' Read right after InitializeComponent, while the panels still have their designer sizes
        ' and before Load or any resize changes them.
        Me._InitRateWidth = Me.pnlRate.Width
        Me._InitStandartListWidth = Me.pnlStandardList.Width
        Me._InitRateHeight = Me.pnlRate.Height
        Me._InitQuestListHeight = Me.pnlQuestList1.Height

    End Sub

    ''' <summary>
    ''' フォームロード、フォームを作成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub frmResult_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Uses the default frmStartMenu instance, whose Exam supplies all data on this screen.
        Me._StartMenu = frmStartMenu

        Dim i As Integer
        Dim RadarChart As clsRadarChart

        '標準課題ごとの全体に対する比率
        Dim StandardList As List(Of clsStandard) = Me._StartMenu.Exam.GetStandardCountList
        ' A bound of Count - 1 gives exactly one slot per standard, so an empty list yields an
        ' empty array.
        Dim Standard(StandardList.Count - 1) As Integer

        For i = 0 To Standard.Length - 1
            ' Each standard's right-answer rate becomes one axis value of the radar chart, in list
            ' order.
            Standard(i) = StandardList(i).GetRightRate
        Next

        ' The {0:00} format pads the exam number to two digits, so exam 3 loads
        ' img_exam_name03.png.
        Me.picExamName.Image = GetImageFromFile(String.Format("img_exam_name{0:00}.png", _StartMenu.Exam.ExamNo))

        RadarChart = New clsRadarChart(Me.picRadar)
        RadarChart.WriteChart(Standard)


        ' These must run before the tick below, because the tick resizes the row controls they add
        ' to the standard and quest panels.
        _MakeStandard()   '標準
        _MakeQuest() '問題ごとの情報
        _MakeExam()

        SetMaxToolTipWidth(ttpHelp, 384)
        ' On this first call LastWidth and LastHeight are still zero, so the tick only records the
        ' current size. The actual layout happens on a later tick, once the size is seen
        ' unchanged.
        timRefresh_Tick(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' 情報パネルを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _MakeExam()
        ' One timer object formats both the exam time and the review time, by setting UseTime
        ' before each GetResultTimeString call.
        Dim ExamTimer As New clsExamTimer(True)
        Dim BarGraph As clsBarGraph

        Me.lblStartDate.Text = Me._StartMenu.Exam.StartDate.ToString("yyyy.MM.dd")

        'タイムカウント
        If Me._StartMenu.Exam.NoUseTimeCount Then
            Me.lblExamTime.Text = "--:--"
        Else
            ExamTimer.UseTime = Me._StartMenu.Exam.ExamTime
            Me.lblExamTime.Text = ExamTimer.GetResultTimeString
        End If
        'レビュータイム
        If Me._StartMenu.Exam.NoUseTimeCount _
            Or frmExam.IsReview = False Then
            Me.lblReviewTime.Text = "--:--"
        Else
            ExamTimer.UseTime = Me._StartMenu.Exam.ReviewTime
            Me.lblReviewTime.Text = ExamTimer.GetResultTimeString
        End If

        '現在の状態
        Me.chkUseTimeCount.Checked = Me._StartMenu.Exam.NoUseTimeCount
        Me.chkUseResult.Checked = Me._StartMenu.Exam.UseResult
        Me.chkUseAnswer.Checked = Me._StartMenu.Exam.UseAnswer

        'バーグラフ
        BarGraph = New clsBarGraph(Me.picRate)

        'バーグラフの画像設定
        BarGraph.BackgroundColor = Color.FromArgb(224, 224, 224)
        BarGraph.GridColor = Color.FromArgb(170, 170, 170)
        BarGraph.BarTexture = GetImageFromFile("bg_graph_large.png")

        Dim NumberP As Image
        ' Slot n holds the image for digit n, and the percent sign image is passed separately.
        ' SetNumberImageList relies on this order.
        Dim NumberImageArry(9) As Image
        NumberImageArry(0) = GetImageFromFile("img_num0_large.png")
        NumberImageArry(1) = GetImageFromFile("img_num1_large.png")
        NumberImageArry(2) = GetImageFromFile("img_num2_large.png")
        NumberImageArry(3) = GetImageFromFile("img_num3_large.png")
        NumberImageArry(4) = GetImageFromFile("img_num4_large.png")
        NumberImageArry(5) = GetImageFromFile("img_num5_large.png")
        NumberImageArry(6) = GetImageFromFile("img_num6_large.png")
        NumberImageArry(7) = GetImageFromFile("img_num7_large.png")
        NumberImageArry(8) = GetImageFromFile("img_num8_large.png")
        NumberImageArry(9) = GetImageFromFile("img_num9_large.png")
        NumberP = GetImageFromFile("img_nump_large.png")
        BarGraph.SetNumberImageList(NumberImageArry, NumberP)

        '割合のセット
        BarGraph.WriteGraph(Me._StartMenu.Exam.GetAnswerRate)
    End Sub

    ''' <summary>
    ''' 標準項目のパネル配置
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _MakeStandard()
        Dim i As Integer
        ' Sized by the global standard list rather than by the exam's list. The loop below
        ' therefore needs GetStandardCountList to hold at least clsMos.StandardList.Length
        ' entries.
        Dim pnlStandard(clsMos.StandardList.Length - 1) As ucResultStandard
        Dim Standard As List(Of clsStandard)
        Dim pnlHeader As ucResultStandardHeader

        'テストに使用する標準課題
        Standard = Me._StartMenu.Exam.GetStandardCountList

        'フォームに配置
        For i = pnlStandard.Length - 1 To 0 Step -1
            pnlStandard(i) = New ucResultStandard
            pnlStandard(i).SetData(Standard(i))
            pnlStandard(i).Dock = DockStyle.Top

            ' The header takes tab index 0 and rows follow from 1, so tab order matches the visual
            ' order.
            pnlStandard(i).TabIndex = i + 1
            Me.pnlStandardList.Controls.Add(pnlStandard(i))
        Next
        pnlHeader = New ucResultStandardHeader
        pnlHeader.Dock = DockStyle.Top
        pnlHeader.TabIndex = 0
        Me.pnlStandardList.Controls.Add(pnlHeader)
    End Sub

    ''' <summary>
    ''' 問題ごとの結果
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub _MakeQuest()
        Dim i, j As Integer
        Dim QuestProcCount As Integer()     '処理済みの部品の数

        ' A VB bound of Count gives Count + 1 slots, so at least the final slot is filled by
        ' SetBlank. For example, 25 questions give 26 slots, 13 per column, with slot 25 blank.
        Dim QuestList(Me._StartMenu.Exam.QuestList.Count) As ucResultQuest
        Dim pnlHeader As ucResultQuestHeader

        ' Running top offset for each column. Index 0 is pnlQuestList1 and index 1 is
        ' pnlQuestList2, and each starts below its own header.
        QuestProcCount = New Integer(1) {}
        QuestProcCount(0) = 0
        QuestProcCount(1) = 0

        pnlHeader = New ucResultQuestHeader
        pnlHeader.Location = New Point(0, QuestProcCount(0)) : pnlHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right : QuestProcCount(0) += pnlHeader.Height : Me.pnlQuestList1.Controls.Add(pnlHeader)
        pnlHeader = New ucResultQuestHeader
        pnlHeader.Location = New Point(0, QuestProcCount(1)) : pnlHeader.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right : QuestProcCount(1) += pnlHeader.Height : Me.pnlQuestList2.Controls.Add(pnlHeader)

        For i = 0 To QuestList.Length - 1
            '配置する問題リスト件数を調べる
            j = Math.Floor(i / 13)
            QuestList(i) = New ucResultQuest
            QuestList(i).Location = New Point(0, QuestProcCount(j))
            If i < Me._StartMenu.Exam.QuestList.Count Then
                ' The first argument is offset by the column index j, while the second is the
                ' plain question index. ttpHelp is shared so every row uses the tooltip width set
                ' in Load.
                QuestList(i).SetData(i + j, i, Me._StartMenu.Exam.QuestList(i), Me._StartMenu.Exam.IsRandom, Me.ttpHelp)
            Else
                QuestList(i).SetBlank(i + j)
            End If
            QuestList(i).Anchor = AnchorStyles.Left Or AnchorStyles.Right
            ' Advances only the current column's offset, so the next row in the same column is
            ' placed directly beneath this one.
            QuestProcCount(j) += QuestList(i).Height '右側の配置をずらす

            Select Case j
                Case 0
                    Me.pnlQuestList1.Controls.Add(QuestList(i))
                Case 1
                    Me.pnlQuestList2.Controls.Add(QuestList(i))
            End Select
            ' The rows raise UserResultClick with one of their inner buttons as sender.
            ' ucQuestResult_Click relies on that to find the row again.
            AddHandler QuestList(i).UserResultClick, AddressOf Me.ucQuestResult_Click
        Next
    End Sub

    ''' <summary>
    ''' フォームを閉じる
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmResult_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While this form is visible, a close request closes the start menu instead and cancels
        ' this form's own close. Once hidden, the close goes through.
        If Me.Visible Then
            Me._StartMenu.Close()
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' 不正解の問題を見る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpReviewMiss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpReviewMiss.Click
        '不正解の問題を見る
        If Not Me._StartMenu.Exam.IsAllRight Then
            ' Each review button first checks that a matching question exists, so frmExam is never
            ' opened with nothing to review.
            frmExam.ReviewMode = frmExam.ReviewModes.Miss
            Me._StartMenu.ChangeForm(Me, GetType(frmExam))
        Else
            dlgMessage.ShowDialog("すべて正解です。不正解の問題はありません。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' チェックマークがオン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpReviewCheckOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpReviewCheckOn.Click
        If Me._StartMenu.Exam.IsCheckExist Then
            frmExam.ReviewMode = frmExam.ReviewModes.CheckOn
            Me._StartMenu.ChangeForm(Me, GetType(frmExam))
        Else
            dlgMessage.ShowDialog("チェックがオンになっている問題はありません。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' ブックマークあり
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpReviewBookMark_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpReviewBookMark.Click
        If Me._StartMenu.Exam.IsBookMarkExist Then
            frmExam.ReviewMode = frmExam.ReviewModes.BookMark
            Me._StartMenu.ChangeForm(Me, GetType(frmExam))
        Else
            dlgMessage.ShowDialog("付箋が付いている問題はありません。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' 解答を見る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpAnswer.Click
        '解答の表示
        Dim dlgAnswer As New dlgAnswer(False)
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
        ' explicitly.
        dlgAnswer.ShowDialog()
        dlgAnswer.Dispose()
    End Sub

    ''' <summary>
    ''' 印刷する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbpPrint.Click

        Dim Print As New clsPrint '印刷オブジェクト

        ' Checked before the name dialog so that no name is requested when printing is impossible.
        If Not clsPrint.IsSetPrinter Then
            dlgMessage.ShowDialog("プリンタがセットアップされていません。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            '名前入力ダイアログ
            Dim NameInput As New dlgInputName
            NameInput.ShowDialog()
            ' Lets pending messages run so the name dialog is fully gone before the print form is
            ' shown.
            My.Application.DoEvents()
            ' Printing proceeds only on Yes. Any other result skips printing, but the dialog is
            ' still disposed below.
            If NameInput.DialogResult = Windows.Forms.DialogResult.Yes Then
                'はいが押されていたら印刷プロセスに入る
                frmPrintResult.lblName.Text = NameInput.tbxName.Text '名前の設定

                'フォームを裏回し
                frmPrintResult.Visible = False
                ' The form must be shown for pnlPrint to be created and laid out. Zero opacity,
                ' negative coordinates equal to its own size and SendToBack keep it out of sight
                ' while that happens.
                frmPrintResult.Opacity = 0
                frmPrintResult.Show()
                frmPrintResult.Left = frmPrintResult.Width * -1
                frmPrintResult.Top = frmPrintResult.Height * -1
                frmPrintResult.SendToBack()
                frmPrintResult.Opacity = 100

                Print.PrintControl(frmPrintResult.pnlPrint) '印刷実行

                ''元に戻す
                frmPrintResult.Close()
            End If
            ' Runs whether or not printing happened, because ShowDialog leaves the dialog
            ' undisposed.
            NameInput.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' スタートメニューに帰る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpStartMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbpStartMenu.Click
        Me._StartMenu.ChangeForm(Me, GetType(frmStartMenu))
    End Sub

    ''' <summary>
    ''' 履歴を見る
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbpHistory.Click
        Me._StartMenu.ChangeForm(Me, GetType(frmHistory))
    End Sub

    ''' <summary>
    ''' 終了する
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbpExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbpExit.Click
        ' Close raises FormClosing. While this form is visible, that handler closes the start menu
        ' and cancels this form's close.
        Me.Close()
    End Sub
#Region " クイック問題の判定部分"

    ''' <summary>
    ''' 問題がクリックされた
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ucQuestResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' DirectCast throws unless the row raised the event with a ucPictureButtonPanel as sender.
        Dim ClickedButton As ucPictureButtonPanel = DirectCast(sender, ucPictureButtonPanel)
        Dim CaseIndex As Integer
        Dim ucQuest As ucResultQuest

        ' The button is nested two levels below its ucResultQuest row. Its QuestIndex identifies
        ' which question to show.
        ucQuest = CType(ClickedButton.Parent.Parent, ucResultQuest)

        ' Buttons named pbpResult2 and pbpResult3 map to case indexes 1 and 2. Any other name,
        ' including the first result button, maps to 0.
        Select Case ClickedButton.Name

            Case "pbpResult2"
                CaseIndex = 1

            Case "pbpResult3"
                CaseIndex = 2

            Case Else
                CaseIndex = 0
        End Select

        '表示ダイアログ
        Dim Answer As New dlgAnswer(ucQuest.QuestIndex, CaseIndex, False)
        Answer.ShowDialog()
        Answer.Dispose()
    End Sub

    ''' <summary>
    ''' フォームのサイズ変更
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmResult_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Each resize only enables the timer, so the layout below runs once the size stops
        ' changing instead of on every Resize event.
        Me.timRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' タイマーをセットする
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub timRefresh_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timRefresh.Tick
        ' A tick finding the same size as the previous tick means resizing has settled. A
        ' different size is just recorded, and the timer keeps running until a later tick matches.
        If Me.LastWidth = Me.Width _
            And Me.LastHeight = Me.Height Then
            Dim AvailableHeight As Integer

            Dim i As Integer

            Dim Pedding As Integer
            Dim TotalHeight, QuestRowCount As Integer
            Dim HeaderHeight As Integer
            Dim QuestTop As Integer

            Pedding = 5

            'レート表示パネルの高さを調整
            AvailableHeight = Me.pnlBody.ClientSize.Height - picExamName.Height - (Pedding * 4)
            ' Body height, less the exam name strip and four paddings, is split in the designer
            ' ratio 258 : 284, so TotalHeight is 542. With the designer body height of 584 and a
            ' name strip of 16, AvailableHeight is 548, which gives a rate panel of 261 and quest
            ' lists of 287.
            TotalHeight = Me._InitRateHeight + Me._InitQuestListHeight
            ' Guards the ratio division. If both designer heights were zero, the panels would keep
            ' their current heights.
            If TotalHeight > 0 Then

                Me.pnlRate.Top = Pedding
                ' CType rounds the scaled height, so the two parts can differ from AvailableHeight
                ' by a pixel. The standard list is then given the same top and height as the rate
                ' panel.
                Me.pnlRate.Height = CType(AvailableHeight * (Me._InitRateHeight / TotalHeight), Integer)
                Me.pnlStandardList.Top = Pedding
                Me.pnlStandardList.Height = Me.pnlRate.Height

                Me.picExamName.Top = Me.pnlRate.Bottom + Pedding
                Me.pnlQuestList1.Top = Me.picExamName.Bottom + Pedding
                Me.pnlQuestList1.Height = CType(AvailableHeight * (Me._InitQuestListHeight / TotalHeight), Integer)
                Me.pnlQuestList2.Top = Me.picExamName.Bottom + Pedding
                Me.pnlQuestList2.Height = Me.pnlQuestList1.Height
            End If

            '標準リストの要素を調整
            HeaderHeight = 0
            For i = 0 To Me.pnlStandardList.Controls.Count - 1
                ' Types are matched by name. HeaderHeight ends up as the height of the last header
                ' found, or 0 if there is none.
                If Me.pnlStandardList.Controls(i).GetType.Name = GetType(ucResultStandardHeader).Name Then
                    HeaderHeight = Me.pnlStandardList.Controls(i).Height
                End If
            Next
            For i = 0 To Me.pnlStandardList.Controls.Count - 1
                If Me.pnlStandardList.Controls(i).GetType.Name = GetType(ucResultStandard).Name Then
                    ' Splits the space below the header evenly among clsMos.StandardList.Length
                    ' rows and floors the result. For example, 261 minus a 21 header over 6 rows
                    ' gives 40 each. Docking keeps them stacked.
                    Me.pnlStandardList.Controls(i).Height = Math.Floor((Me.pnlStandardList.ClientSize.Height - HeaderHeight) / clsMos.StandardList.Length)
                End If
            Next

            'クイックリストの要素を調節
            HeaderHeight = 0
            For i = 0 To Me.pnlQuestList1.Controls.Count - 1
                If Me.pnlQuestList1.Controls(i).GetType.Name = GetType(ucResultQuestHeader).Name Then
                    HeaderHeight = Me.pnlQuestList1.Controls(i).Height
                End If
            Next
            ' Assumes exactly one header per list, so every other control counts as a row, blank
            ' rows included.
            QuestRowCount = Me.pnlQuestList1.Controls.Count - 1
            QuestTop = HeaderHeight

            For i = 0 To Me.pnlQuestList1.Controls.Count - 1
                If Me.pnlQuestList1.Controls(i).GetType.Name = GetType(ucResultQuest).Name Then
                    Me.pnlQuestList1.Controls(i).Top = QuestTop
                    '全体の枠の高さ-ヘッダーの高さ ÷　問題数
                    Me.pnlQuestList1.Controls(i).Height = Math.Floor((Me.pnlQuestList1.ClientSize.Height - HeaderHeight) / QuestRowCount)
                    ' Each row starts where the previous one ends, so rows are stacked without
                    ' gaps after their heights change.
                    QuestTop = Me.pnlQuestList1.Controls(i).Bottom
                End If
            Next

            QuestRowCount = Me.pnlQuestList2.Controls.Count - 1
            ' Reuses the header height measured in the first list, since both lists were given the
            ' same header type in _MakeQuest.
            QuestTop = HeaderHeight
            ' If this list holds only its header, QuestRowCount is 0 but no control matches, so
            ' the division is never reached.
            For i = 0 To Me.pnlQuestList2.Controls.Count - 1
                If Me.pnlQuestList2.Controls(i).GetType.Name = GetType(ucResultQuest).Name Then
                    Me.pnlQuestList2.Controls(i).Top = QuestTop
                    '全体の枠の高さ-ヘッダーの高さ ÷　問題数
                    Me.pnlQuestList2.Controls(i).Height = Math.Floor((Me.pnlQuestList2.ClientSize.Height - HeaderHeight) / QuestRowCount)
                    QuestTop = Me.pnlQuestList2.Controls(i).Bottom
                End If
            Next

            ' The timer is disabled only after a full layout. A new Resize event turns it back on.
            Me.timRefresh.Enabled = False
        Else
            Me.LastWidth = Me.Width
            Me.LastHeight = Me.Height
        End If
    End Sub
#End Region
End Class
