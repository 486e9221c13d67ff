' Shows the exam history screen: the constructor sets the icon, colours and images, and both the
' Load event and a row's delete click rebuild the result list from a freshly read clsHistory. Rows
' are ucResultExam controls docked to the top of pnlResultList, and a header panel is added after
' them. Clicking a row reads that exam with ReadExamXml into the start menu's Exam and switches to
' frmResult. The frmStartMenu reference taken in the constructor is used by the row, start-menu
' and closing handlers.
Imports System.Windows.Forms.PictureBox

Public Class frmHistory

    Private _StartMenu As frmStartMenu
    Private _Data As clsHistory

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        ' フォームアイコンをセット
        Icon = clsMosBase.GetMainIcon()

        'フォーム右上タイトル部分にアプリケーション名をセット
        Text = clsMos.AppConstName

        ' Keeps the default frmStartMenu instance, which the handlers below use to share the
        ' chosen exam and to switch or close forms.
        _StartMenu = frmStartMenu

        'フォームの設定
        '【背景色】変更
        pnlHeader.BackColor = Color.White

        '【背景色】変更
        lblHeadLine.BackColor = Color.FromArgb(&HFF90B2E2)

        '【背景画像】変更
        picTitle.Image = clsCommon.GetImageFromFile("bg_history_title.png")

        pnlResultListHeader.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        picResultListHeaderLeft.Image = clsCommon.GetImageFromFile("bg_result_panel_header_left.png")
        picResultListHeaderRight.Image = clsCommon.GetImageFromFile("bg_result_panel_header_right.png")
        lblExamNo.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblCount.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblStartDate.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblRate.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")

        pnlResultList.BackColor = Color.FromArgb(&HFFDCE6F5)
        BackColor = Color.FromArgb(&HFFDCE6F5)

        pnlFooter.BackgroundImage = clsCommon.GetImageFromFile("bg_footer.png")

        pbpStartMenu.SetImageFiles("btn_to_start_menu.png", "btn_to_start_menu_on.png", "btn_to_start_menu_on.png", "btn_to_start_menu_on.png", False)
        pbpExit.SetImageFiles("btn_exit.png", "btn_exit_on.png", "btn_exit_on.png", "btn_exit_on.png", False)
    End Sub

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        _MakeResult()
    End Sub

    Private Sub _MakeResult()
        ' A new clsHistory is read on every rebuild, so _Data and the rows always match the latest
        ' list read.
        _Data = New clsHistory
        _Data.ReadListXml()

        ' Clearing first keeps a rebuild after a delete from stacking a second copy of every row.
        pnlResultList.Controls.Clear()

        ' Running row number across all difficulty groups, starting at 1; it also sets each row's
        ' TabIndex.
        Dim _NoCount As Integer = 1
        ' 難易度（難易度 試験回 回数 試験データのコレクション）　
        For Each _DifficultyNo In _Data.ExamList.Items.Keys
            ' Starts at the group's exam count and drops by one per row, so a group of 3 is
            ' labelled 3回目, 2回目, 1回目 in order.
            Dim _Count As Integer = _Data.ExamList.Items(_DifficultyNo).Count
            ' 試験回 回数 試験データ　
            For Each _ExamNumber In _Data.ExamList.Items(_DifficultyNo).Keys

                'ucResultExam生成
                Dim _ResultItem As ucResultExam = New ucResultExam

                ' A width of 0 in both limits leaves the width free while pinning the height to
                ' the control's designed height.
                _ResultItem.MinimumSize = New Drawing.Size(0, _ResultItem.Height) '最小表示
                _ResultItem.MaximumSize = New Drawing.Size(0, _ResultItem.Height)  '最大表示
                _ResultItem.TabStop = False 'コントロールは必要がない限りタブによるナビゲーションは行わない

                '【レイアウト】項目の表示位置を設定
                _ResultItem.Dock = DockStyle.Top  '上揃え

                _ResultItem.SetData(_NoCount, _Data.ExamList.Items(_DifficultyNo).Item(_ExamNumber))

                ' Only the row whose count has reached 1 (the last one in its group) shows the
                ' exam name. The other rows hide the label, so each group shows one name.
                If _Count <= 1 Then
                    If CInt(_DifficultyNo) = clsMosBase.ExamRandomNo Then
                        _ResultItem.lblExamNo.Text = "ランダム試験"
                    Else
                        _ResultItem.lblExamNo.Text = String.Format("第{0}回模擬試験", CInt(_DifficultyNo))
                    End If

                Else
                    _ResultItem.lblExamNo.Visible = False
                End If
                ' StrConv with vbWide turns the digits full-width, e.g. 3 becomes ３.
                _ResultItem.lblCount.Text = String.Format("{0}回目", StrConv(CStr(_Count), vbWide))  '数字を全角に変更
                _ResultItem.TabIndex = (_NoCount + 1)
                'ユーザーコントロールのクリックイベントを追加する
                AddHandler _ResultItem.UserResultClick, AddressOf ucResultExam_MouseUp
                ' The delete handler only rebuilds the list from a fresh read.
                AddHandler _ResultItem.UserDeleteClick, AddressOf ucDeleteExam_MouseUp
                pnlResultList.Controls.Add(_ResultItem)

                _Count -= 1 '回数を一回減らす
                _NoCount += 1 'カウント変数
            Next
        Next

        ' 試験ヘッダー生成
        Dim _ExamHeader As Panel = New Panel
        _ExamHeader.BackgroundImage = clsCommon.GetImageFromFile("bg_history_exam_header.png")
        ' The header is sized to its background image.
        _ExamHeader.Width = _ExamHeader.BackgroundImage.Width
        _ExamHeader.Height = _ExamHeader.BackgroundImage.Height

        _ExamHeader.TabStop = False 'コントロールは必要がない限りタブによるナビゲーションは行わない
        _ExamHeader.MinimumSize = New Drawing.Size(0, _ExamHeader.Height) '最小表示
        _ExamHeader.MaximumSize = New Drawing.Size(0, _ExamHeader.Height)  '最大表示

        '【レイアウト】項目の表示位置を設定
        _ExamHeader.Dock = DockStyle.Top  '上揃え
        ' TabIndex 0 puts the header ahead of the rows, whose indexes start at 2.
        _ExamHeader.TabIndex = 0

        Dim _ExamTitle As New PictureBox
        _ExamTitle.Image = clsCommon.GetImageFromFile("bg_history_exam_header_title.png")
        _ExamTitle.Width = _ExamTitle.Image.Width
        _ExamTitle.Height = _ExamTitle.Image.Height
        _ExamTitle.Location = New Point(0, 0)

        ' _ExamHeaderへTITLEコントロール設定　
        _ExamHeader.Controls.Add(_ExamTitle)

        ' _ExamHeader付加
        pnlResultList.Controls.Add(_ExamHeader)

        ' 履歴リスト位置を初期値に設定
        pnlResultList.VerticalScroll.Value = pnlResultList.VerticalScroll.Minimum
    End Sub

    Sub ucResultExam_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Clearing first means no earlier exam is left in place if the read throws.
        _StartMenu.Exam = Nothing

        _StartMenu.Exam = _Data.ReadExamXml(CType(sender, ucResultExam).XmlIndex)

        ' A Nothing result from the read shows the error dialog and keeps this screen open.
        If Not IsNothing(_StartMenu.Exam) Then
            frmStartMenu.ChangeForm(Me, frmResult.GetType)
        Else
            dlgMessage.ShowDialog("ファイルの読み込みに失敗しました。", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    Sub ucDeleteExam_MouseUp(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Hiding the panel while it is rebuilt stops the user from seeing the rows cleared and
        ' added one by one.
        Me.Cursor = Cursors.WaitCursor

        ' 削除項目再描画中画面ブランク　
        pnlResultList.Visible = False

        ' 削除項目からリスト再生成　
        _MakeResult()

        ' リスト表示
        pnlResultList.Visible = True

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub pbpStartMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpStartMenu.Click
        _StartMenu.ChangeForm(Me, GetType(frmStartMenu))
    End Sub

    Private Sub pbpExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpExit.Click
        Me.Close()
    End Sub

    Private Sub frmHistory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While this form is visible, a close attempt (Exit button or title bar) closes the start
        ' menu and cancels this form's own close. Once the form is hidden, the close goes ahead.
        If Me.Visible = True Then
            'フォームを閉じる
            _StartMenu.Close()
            e.Cancel = True
        End If

    End Sub

End Class
