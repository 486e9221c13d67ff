' Runs one exam or review session as a footer strip under the office window, working through a
' queue of question containers whose head is always the question on screen. _QuestStart writes a
' backup and prepares the study folder, the office application and the file for the head;
' _QuestEnd saves the bookmark and closes the file. The Skip and Next buttons move or remove the
' head around these two calls, and _ExamEnd scores the session and deletes the backup. Every
' button first asks _CanClose whether a blocking window is open and pauses the exam timer around
' its dialogs, while two timers update the clock and keep the office windows sized.
Imports System.IO

Public Class frmExam
    Private _StartMenu As frmStartMenu
    Private _OfcApp As clsOfficeWindow
    Private _ExamTime As clsExamTimer
    ''' <summary>
    ''' Becomes True once the user chooses to keep working after the time-out dialog, so that dialog
    ''' shows only once; the flag is also passed to every SetMark call.
    ''' </summary>
    Private _IsTimeOutChecked As Boolean = False
    ''' <summary>
    ''' None means a real exam; any other value filters the queue in _IsReviewQuest and switches
    ''' timing and results to ReviewTime and ReviewResult. On resume it is overwritten from the
    ''' backup.
    ''' </summary>
    Public ReviewMode As ReviewModes = ReviewModes.None
    '付番中に未回答の管理キーを格納
    Private _QuestContainerList As New List(Of clsExamQuestContainer)

    ''' <summary>
    ''' Question count of the whole exam, not the queue length, so the strip keeps showing the full
    ''' total as questions are removed.
    ''' </summary>
    Private _QuestQty As Short
    ''' <summary>
    ''' Counts distinct skipped containers; on resume it is recounted from the IsSkip flags in the
    ''' backup.
    ''' </summary>
    Private _SkipQty As Short

    '================================================================================
    '= プロパティ
    '--------------------------------------------------------------------------------
    Public ReadOnly Property IsReview() As Boolean
        Get
            Return ReviewMode <> ReviewModes.None
        End Get
    End Property
    ''' <summary>
    ''' The current question is always the queue head, so the queue must not be empty when this is
    ''' read; timOfficeSize_Tick checks for that before using it.
    ''' </summary>
    Private ReadOnly Property _NowQuest() As clsExamQuest
        Get
            Return _QuestContainerList.Item(0).ExamQuest
        End Get
    End Property

    '================================================================================
    '= コンストラクタ
    '--------------------------------------------------------------------------------
    Public Sub New()
        InitializeComponent()
        Me.Icon = clsMosBase.GetMainIcon


        '操作クラスのインスタンスを生成
        _OfcApp = CType(Activator.CreateInstance(clsMos.GetOfficeType), clsOfficeWindow)

        'フッター部分を設定
        Me.pnlFooter.BackgroundImage = clsCommon.GetImageFromFile("bg_footer.png")
        Me.pnlQuestNo.BackgroundImage = clsCommon.GetImageFromFile("bg_exam_quest_no.png")
        Me.pnlTime.BackgroundImage = clsCommon.GetImageFromFile("bg_exam_time.png")

        '結果画面部分の画像を設定
        Me.picResult.BackgroundImage = clsCommon.GetImageFromFile("img_exam_real_result.png")
        Me.pnlResult.BackColor = Color.FromArgb(218, 226, 239)

        '.BackColorを設定
        Me.lblResult1.BackColor = pnlResult.BackColor
        Me.lblResult2.BackColor = pnlResult.BackColor
        Me.lblResult3.BackColor = pnlResult.BackColor

        'ボタンの画像を設定
        Me.pbpResult.SetImageFiles("btn_real_result.png", "btn_real_result_on.png", "btn_real_result_on.png", "btn_real_result_on.png", False)
        Me.pbpAnswer.SetImageFiles("btn_to_answer.png", "btn_to_answer_on.png", "btn_to_answer_on.png", "btn_to_answer_on.png", False)
        Me.pcpBookMark.SetImageFiles("btn_bookmark_none.png", "btn_bookmark.png", "btn_bookmark_none_on.png", "btn_bookmark_on.png")
        Me.pbpExit.SetImageFiles("btn_exam_exit.png", "btn_exam_exit_on.png", "btn_exam_exit_on.png", "btn_exam_exit_on.png", False)
        Me.pbpStop.SetImageFiles("btn_stop.png", "btn_stop_on.png", "btn_stop_on.png", "btn_stop_on.png", False)
        Me.pbpSkip.SetImageFiles("btn_skip.png", "btn_skip_on.png", "btn_skip_on.png", "btn_skip_on.png", False)
        Me.pbpReset.SetImageFiles("btn_reset.png", "btn_reset_on.png", "btn_reset_on.png", "btn_reset_on.png", False)
        Me.pbpNext.SetImageFiles("btn_next.png", "btn_next_on.png", "btn_next_on.png", "btn_next_on.png", False)

        'メインメニュー格納プロパティをセット
        Me._StartMenu = frmStartMenu

        ' Load and the size timer are wired here rather than with Handles, so frmExam_Load runs
        ' when the form first loads.
        AddHandler Me.Load, AddressOf frmExam_Load
        AddHandler Me.timOfficeSize.Tick, AddressOf timOfficeSize_Tick
    End Sub

    '================================================================================
    '= 内部関数（問題の開始・終了）
    '--------------------------------------------------------------------------------
    Private Sub _QuestStart()
        '試験時間をセットする
        If IsReview = False Then
            ' The elapsed time is stored in the exam before the backup is written, so a resumed
            ' session restores the time used up to this question.
            _StartMenu.Exam.ExamTime = _ExamTime.UseTime
        Else
            _StartMenu.Exam.ReviewTime = _ExamTime.UseTime
        End If

        'バックアップファイルを作成する
        Dim Backup As New clsBackup
        ' The backup holds the queue in its current order and the review mode; frmExam_Load reads
        ' it back whenever clsBackup.IsExist, and _ExamEnd deletes it.
        Backup.WriteBackupXml(_StartMenu.Exam, _QuestContainerList, Me.ReviewMode)

        'オブジェクトの初期化
        _NowQuest.Result.Initialize(Me, _OfcApp, _StartMenu.StudyFolder.Path, _NowQuest, IsReview)

        'フォルダをクリアする
        If _StartMenu.StudyFolder.Clear() = False Then
            ' If the first clear fails, the office application is closed and the folder is cleared
            ' once more; the second result is not checked.
            _OfcApp.CloseOffice()
            _StartMenu.StudyFolder.Clear()
        End If

        'ファイル名をセット
        Dim ExamFile As String = _NowQuest.FileName

        'ファイル名が設定されていれば、元ファイルをテンポラリにコピーする
        If IsNothing(ExamFile) = False Then
            'コピー元のPathをセット
            Dim ExamFileOld As String = clsMosBase.GetExamFilePath(_NowQuest.ExamNo, ExamFile)
            '学習テンポラリフォルダPathをセット
            Dim ExamFileNew As String = System.IO.Path.Combine(_StartMenu.StudyFolder.Path, ExamFile)

            'テンポラリにファイルが存在しなければ、コピーする
            If File.Exists(ExamFileOld) = True AndAlso _
               File.Exists(ExamFileNew) = False Then
                ' An existing copy in the study folder is never overwritten.
                File.Copy(ExamFileOld, ExamFileNew, True)
            End If
        End If

        '3. ワークフォルダの設定
        '-------------------------------------------------------------------
        Dim StudyWorkFolder As String = clsMosBase.GetExamFilePath(_NowQuest.ExamNo, _NowQuest.Result.StudyWorkFolderName)

        'フォルダが存在していればコピーする
        If Directory.Exists(StudyWorkFolder) = True Then
            ' The question's work folder from the exam data is copied into the result's own work
            ' folder path when it exists.
            clsCommon.CopyDirectory(StudyWorkFolder, _NowQuest.Result.StudyWorkFolderPath)
        End If

        '結果クラスで設定したオープン前処理を実行
        Try
            ' Errors from the result hooks are discarded so the question still starts; the hooks
            ' run in the order BeforeOpen, office start, AfterOpen, file open, AfterLoad.
            _NowQuest.Result.BeforeOpen()
        Catch ex As Exception
        End Try

        'OFFICEを起動
        If _OfcApp.Hwnd = Nothing AndAlso _
           _OfcApp.OpenOffice(_NowQuest.Result.StudyCurrentFolderPath) = False Then
            ' The office application is launched only while no window handle exists, so one
            ' running instance is reused across questions; if the launch fails, End terminates the
            ' whole process after ZombiBuster.
            dlgMessage.ShowDialog(clsMos.TextName & " の起動に失敗しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
            _OfcApp.ZombiBuster()
            End
        End If

        '結果クラスで設定したオープン後処理を実行
        Try
            _NowQuest.Result.AfterOpen()
        Catch ex As Exception
        End Try

        'ファイルを開く
        If IsNothing(ExamFile) = False Then
            ' A failed file open is reported, but the question still starts.
            If _OfcApp.OpenFile(System.IO.Path.Combine(_StartMenu.StudyFolder.Path, ExamFile)) = False Then
                dlgMessage.ShowDialog("ファイルのオープンに失敗しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If

        '結果クラスで設定したロード後処理を実行
        Try
            _NowQuest.Result.AfterLoad()
        Catch ex As Exception
        End Try

        clsMosBase.WriteQuestText(Me.rtbQuest, _NowQuest, _StartMenu.Exam.IsRandom)
        ' The strip then shows the head's 1-based exam position, the total and the skip count; for
        ' QuestIndex 4 in a 50-question exam with 3 skips it reads "5", "/50" and "(スキップ数  3)",
        ' {0,2} padding the count to two characters.
        Me.pnlResult.Visible = False

        '問題番号
        Me.lblQIndex.Text = CType(_QuestContainerList(0).QuestIndex + 1, String)
        '問題数
        Me.lblQQty.Text = "/" & CType(_QuestQty, String)
        'スキップ数
        Me.lblSkip.Text = String.Format("(スキップ数 {0,2})", _SkipQty)
        'ブックマークをセット
        Me.pcpBookMark.Checked = _NowQuest.BookMark

        'フォームをコントロールできるように
        _OfcApp.Enabled = True

        'OFFICEにフォーカス
        _OfcApp.SetForeground()
    End Sub

    ''' <summary>
    ''' Saves the bookmark, then closes the file with the result's BeforeClose and AfterClose hooks
    ''' around it; the office application is closed only when its window disappeared during
    ''' CloseFile, otherwise it stays open for the next question.
    ''' </summary>
    Private Sub _QuestEnd()
        Try
            '1. ブックマークをデータクラスに格納
            '-------------------------------------------------------------------
            _NowQuest.BookMark = Me.pcpBookMark.Checked

            ' IsWindow returns 0 once the office window is gone. In that case closing the file is
            ' skipped; the bookmark is already saved. The outer Try discards any error.
            If clsWinApi.IsWindow(_OfcApp.Hwnd) <> 0 Then

                '2. ファイルのクローズ処理
                '-------------------------------------------------------------------

                'ファイルのチェック
                Try
                    ' BeforeClose runs while the file is still open; its errors are discarded so
                    ' the file is still closed.
                    _NowQuest.Result.BeforeClose()
                Catch ex As Exception
                End Try

                'ファイルをクローズ
                _OfcApp.CloseFile()

                'OFFICEがクローズされていればOFFICEも閉じる
                If clsWinApi.IsWindow(_OfcApp.Hwnd) = 0 Then
                    _OfcApp.CloseOffice()
                End If

                '終了処理
                Try
                    _NowQuest.Result.AfterClose()
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Marks the current question first, while its file is still open, then closes the question and
    ''' the office application before recording time and scores.
    ''' </summary>
    Private Sub _ExamEnd()

        'エラー時処理的には結果を残すほうがよい
        _NowQuest.Result.SetMark(_IsTimeOutChecked)

        '問題の終了処理
        _QuestEnd()

        'OFFICEの終了
        _OfcApp.CloseOffice()

        If IsReview = False Then
            '試験時間・点数をセットする
            _StartMenu.Exam.ExamTime = _ExamTime.UseTime
            ' Index 0 is the current question, already marked above; every later container,
            ' whether never reached or skipped, gets each case set to Miss, so a queue of 3 sets
            ' containers 1 and 2.
            For QuestIndex As Integer = 1 To _QuestContainerList.Count - 1
                For CaseIndex As Integer = 0 To _QuestContainerList.Item(QuestIndex).ExamQuest.CaseList.Count - 1
                    _QuestContainerList.Item(QuestIndex).ExamQuest.CaseList(CaseIndex).Result = clsResult.ResultTypes.Miss
                Next
            Next
            ' History is written only for a real exam; a review stores only its elapsed time.
            clsHistory.WriteDataXml(_StartMenu.Exam)
        Else
            _StartMenu.Exam.ReviewTime = _ExamTime.UseTime
        End If

        'ゾンビを排除する
        _OfcApp.ZombiBuster()

        'バックアップ情報を削除
        clsBackup.DeleteBackupXml()
    End Sub

    '================================================================================
    '= 内部関数（ボタン制御）
    '--------------------------------------------------------------------------------
    Private Sub _RefreshButton()
        '結果ボタンが押されていれば戻す
        Me.pnlResult.Visible = False

        'ブックマークのチェック状態を切り替える
        Me.pcpBookMark.Checked = _NowQuest.BookMark

        '次の問題がなければ、ボタンを無効化する
        If _QuestContainerList.Count <= 1 Then
            ' With only the head left, Skip and Next are hidden and nothing here shows them again,
            ' so Next never empties the queue that _NowQuest reads.
            Me.pbpSkip.Visible = False
            Me.pbpNext.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Shows one message for each kind of blocking window found (browser, PDF viewer, XPS viewer,
    ''' help, office dialog) and keeps the handle of the last one found; it returns False when any
    ''' was found, so callers do nothing. With both a browser and a dialog open, two messages appear
    ''' and the dialog is brought forward.
    ''' </summary>
    Private Function _CanClose() As Boolean
        'メッセージウィンドウを生成
        Dim msg As New dlgMessage

        'メッセージの表示処理
        Dim BlockingHwnd As IntPtr = IntPtr.Zero

        '処理前にフォームを操作無効にする
        _OfcApp.Enabled = False

        'ブラウザがあればメッセージを表示
        If _OfcApp.IeHwndList.Count > 0 Then
            BlockingHwnd = _OfcApp.IeHwndList.Item(0)
            msg.ShowDialog("Internet Explorerを一旦終了して、この操作を行ってください。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'PDFがあればメッセージを表示
        If _OfcApp.AcrobatHwndList.Count > 0 Then
            BlockingHwnd = _OfcApp.AcrobatHwndList.Item(0)
            msg.ShowDialog("Adobe ReaderまたはAdobe Acrobatを一旦終了して、この操作を行ってください。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'XpsViewerがあればメッセージを表示
        If _OfcApp.XpsViewerHwndList.Count > 0 Then
            BlockingHwnd = _OfcApp.XpsViewerHwndList.Item(0)
            msg.ShowDialog("XPSビューアーを一旦終了して、この操作を行ってください。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'ヘルプウィンドウがあればメッセージを表示
        If _OfcApp.HelpHwndList.Count > 0 Then
            BlockingHwnd = _OfcApp.HelpHwndList.Item(0)
            msg.ShowDialog("ヘルプウィンドウを一旦終了して、この操作を行ってください。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'ダイアログボックスがあればメッセージを表示
        Dim DlgHwnd As IntPtr = _OfcApp.GetDialogBox()
        ' Comparing the IntPtr with Nothing tests it against IntPtr.Zero.
        If DlgHwnd <> Nothing Then
            BlockingHwnd = DlgHwnd
            msg.ShowDialog("学習中の" & clsMos.TextName & "のダイアログボックスを閉じてから、" & vbNewLine & _
                           "この操作を行ってください。", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        'メッセージフォームの後始末を実施
        msg.Dispose()

        'フォームへの操作を可能にする
        _OfcApp.Enabled = True

        'ダイアログがあるならメイン画面にFocusを移動
        If BlockingHwnd <> IntPtr.Zero Then
            ' If the blocking window closed while the message was shown, nothing is activated, but
            ' the result is still False.
            If clsWinApi.IsWindow(BlockingHwnd) = 0 Then

            Else
                clsWinApi.SetForegroundWindow(BlockingHwnd)
            End If

            Return False
        Else
            Return True
        End If
    End Function

    '================================================================================
    '= 試験フォーム全体のイベント処理
    '--------------------------------------------------------------------------------
    Private Sub rtbQuest_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtbQuest.Enter
        ' Focus is moved to the panel so the question text box never keeps the focus.
        Me.pnlQuest.Focus()
    End Sub

    '================================================================================
    '= 試験フォームの開始
    '--------------------------------------------------------------------------------
    ''' <summary>
    ''' Builds the queue of questions still to answer: from the backup when the exam is resumed,
    ''' otherwise from the exam's list (in review mode only the questions of that review).
    ''' </summary>
    Private Sub frmExam_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim exam As clsExam = _StartMenu.Exam
        ' Whether to resume is decided only by the existence of the backup.
        Dim isResume As Boolean = clsBackup.IsExist

        _SkipQty = 0
        If isResume Then
            Dim backup As New clsBackup
            ' The review mode is restored from the backup before the queue, replacing the value
            ' the caller set.
            Me.ReviewMode = backup.ReadBackupReviewModeXml()
            _QuestContainerList = backup.ReadBackupContainerListXml(exam)
            For Each container As clsExamQuestContainer In _QuestContainerList
                If container.IsSkip Then _SkipQty += 1
            Next
        Else
            _QuestContainerList.Clear()
            For i As Integer = 0 To exam.QuestList.Count - 1
                ' QuestIndex keeps the question's place in the exam, which can differ from its
                ' place in the queue once questions are filtered or skipped.
                If _IsReviewQuest(exam.QuestList(i)) Then
                    Dim container As New clsExamQuestContainer
                    container.QuestIndex = i
                    container.ExamQuest = exam.QuestList(i)
                    _QuestContainerList.Add(container)
                End If
            Next
            If Not IsReview Then
                ' The start date is set only for a new real exam, not on resume or review.
                exam.StartDate = Now
            End If
        End If

        ' QuestIndex is the question's place in the exam: Answer (dlgAnswer) opens Exam.QuestList
        ' at it, and the strip shows it against the exam's question count.
        _QuestQty = CShort(exam.QuestList.Count)

        '画面下部に配置し、その上をOFFICEの領域とする
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        ' The form keeps its designed height and spans the bottom of the working area; the office
        ' gets the rest, so a 1920x1040 area and a 200-pixel form give the form y 840 and DefRect
        ' 0,0,1920,840.
        Me.SetBounds(area.Left, area.Bottom - Me.Height, area.Width, Me.Height)
        _OfcApp.DefRect = New Rectangle(area.Left, area.Top, area.Width, Me.Top - area.Top)

        '試験時間 (試験は50分のカウントダウン、振り返りはカウントアップ)
        _IsTimeOutChecked = False
        _ExamTime = New clsExamTimer(IsReview)
        _ExamTime.Start()
        If IsReview Then
            ' The stored time replaces the started timer's value, so a resumed exam or review
            ' continues from the time already used.
            _ExamTime.UseTime = exam.ReviewTime
        Else
            _ExamTime.UseTime = exam.ExamTime
        End If
        Me.lblTime.Text = _ExamTime.GetTimeString
        ' The clock panel is hidden when the exam does not count time; timExamCount_Tick then does
        ' nothing.
        Me.pnlTime.Visible = Not exam.NoUseTimeCount

        Me.pbpResult.Visible = exam.UseResult
        Me.pbpAnswer.Visible = exam.UseAnswer

        ' The first question is started before the buttons are refreshed and before either timer
        ' runs, so the timers always find a current question.
        _QuestStart()
        _RefreshButton()

        Me.timExamCount.Enabled = True
        Me.timOfficeSize.Enabled = True
    End Sub

    ''' <summary>
    ''' For a real exam (None) the Select matches no case and every question is included.
    ''' </summary>
    Private Function _IsReviewQuest(ByVal quest As clsExamQuest) As Boolean
        Select Case ReviewMode
            Case ReviewModes.Miss
                Return Not quest.IsAllRight
            Case ReviewModes.CheckOn
                Return quest.Check
            Case ReviewModes.BookMark
                Return quest.BookMark
        End Select
        Return True
    End Function

    ''' <summary>
    ''' Keeps the office windows tracked and at DefRect while a question runs.
    ''' </summary>
    Private Sub timOfficeSize_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Returns early on an empty queue because _NowQuest reads item 0.
        If _QuestContainerList.Count = 0 Then Return
        _OfcApp.RefreshWindowHandleList()
        _OfcApp.FixWindowSize()
        ' The current result gets its own tick after the office windows are refreshed and resized.
        _NowQuest.Result.TimerTick()
    End Sub

    '================================================================================
    '= タイマーイベント
    '--------------------------------------------------------------------------------
    Private Sub timExamCount_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timExamCount.Tick
        If _StartMenu.Exam.NoUseTimeCount = False Then
            ' When IsOverMaxViewTime holds, this tick timer stops, but the clock label is still
            ' updated once below.
            If _ExamTime.IsOverMaxViewTime = True Then
                '制限時間を大幅に超え続ければ試験時計終了
                Me.timExamCount.Enabled = False
            End If
            '時計表示を更新
            Me.lblTime.Text = _ExamTime.GetTimeString

            ' The dialog appears only on the first tick past the limit; after Yes,
            ' _IsTimeOutChecked keeps it from showing again.
            If _ExamTime.IsTimeOver = True AndAlso _
               _IsTimeOutChecked = False Then
                'メッセージ表示前に試験時間を停止する
                Me.lblTime.ForeColor = Color.Red
                Me.lblTime.Refresh()
                ' The exam timer and this tick timer are both stopped while the dialog is open, so
                ' time spent answering it is not counted.
                _ExamTime.Pause()

                'フォームへの操作を無効にする
                _OfcApp.Enabled = False

                'タイマーを停止（メッセージを閉じるまで時間をカウントしない）
                Me.timExamCount.Enabled = False

                Me.Activate()       '何故かフォーカスを取れないことがあるため、処理を追加する
                Dim msg As New dlgMessage
                If msg.ShowDialog("試験時間が終了しました。試験を続けた場合、これ以降は採点の対象になりません。" & vbNewLine & _
                               "試験を続けますか？", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.No Then
                    msg.Dispose()
                    _OfcApp.Enabled = True

                    ' Answering No ends the exam and moves to the result form; Return skips the
                    ' rest of the handler.
                    _ExamEnd()

                    _StartMenu.ChangeForm(Me, GetType(frmResult))

                    Return
                Else
                    '１回目にアラームが出てから、２回目のアラームが出るまでの時間をリセットする
                    msg.Dispose()

                    Me.timExamCount.Enabled = True
                    ' Answering Yes sets the flag that later SetMark calls receive.
                    _IsTimeOutChecked = True

                    'フォームへの操作を可能にする
                    _OfcApp.Enabled = True
                    'OFFICEにフォーカス
                    _OfcApp.SetForeground()

                    '一時停止された試験時間を再開する
                    _ExamTime.Restart()
                End If
            End If
        End If
    End Sub

    '================================================================================
    '= ボタンのイベント処理
    '--------------------------------------------------------------------------------
    Private Sub pbpResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpResult.Click
        ' The exam timer is paused before _CanClose and restarted at the end whether or not a
        ' result was shown.
        _ExamTime.Pause()

        'フォームへの操作を無効にする
        _OfcApp.Enabled = False

        'マウスポインタの形を砂時計にする
        Me.Cursor = Cursors.WaitCursor

        If _CanClose() = True Then
            'この中にはメッセージ表示が存在する
            _NowQuest.Result.SetMark(_IsTimeOutChecked)

            Dim Labels As New List(Of Label)
            Labels.Add(Me.lblResult1)
            Labels.Add(Me.lblResult2)
            Labels.Add(Me.lblResult3)

            For i As Integer = 0 To Labels.Count - 1
                If _NowQuest.CaseList.Count >= i + 1 Then
                    Dim strResult As String = "×"
                    If IsReview Then
                        ' A review shows ReviewResult, so results of the real exam are left as
                        ' they were.
                        If _NowQuest.CaseList(i).ReviewResult = clsResult.ResultTypes.Right Then
                            strResult = "○"
                        Else
                            strResult = "×"
                        End If
                    Else
                        If _NowQuest.CaseList(i).Result = clsResult.ResultTypes.Right Then
                            strResult = "○"
                        Else
                            strResult = "×"
                        End If
                    End If
                    Labels(i).Text = String.Format("（{0}）　{1}", i + 1, strResult)
                    Labels(i).Visible = True
                Else
                    Labels(i).Visible = False
                End If
            Next

            Me.pnlResult.Visible = True

            'フォームをコントロールできるように
            _OfcApp.Enabled = True

            'OFFICEにフォーカス
            _OfcApp.SetForeground()
        End If

        'マウスポインタを元に戻す
        Me.Cursor = Cursors.Default

        'フォームへの操作を可能にする
        _OfcApp.Enabled = True
        _ExamTime.Restart()
    End Sub

    Private Sub pcpBookMark_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pcpBookMark.MouseUp
        ' Returns focus to the office window after each bookmark toggle; the checked state is
        ' stored in the question by _QuestEnd.
        _OfcApp.SetForeground()
    End Sub

    Private Sub pbpAnswer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpAnswer.Click
        _ExamTime.Pause()

        If _CanClose() = True Then
            'この中にはメッセージ表示が存在する
            _OfcApp.Enabled = False

            ' The answer dialog is opened at the question's exam position, not its queue position.
            Dim msg As New dlgAnswer(Me._QuestContainerList(0).QuestIndex, 0, True)
            msg.ShowDialog()
            msg.Dispose()

            'フォームをコントロールできるように
            _OfcApp.Enabled = True

            'OFFICEにフォーカス
            _OfcApp.SetForeground()
        End If

        _ExamTime.Restart()
    End Sub

    Private Sub pbpExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpExit.Click
        ' Unlike Result and Answer, the timer is paused only after _CanClose passes.
        If _CanClose() = True Then
            _ExamTime.Pause()

            'フォームへの操作を無効にする
            _OfcApp.Enabled = False

            Dim msg As New dlgMessage
            If msg.ShowDialog("試験を終了しますか？", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                msg.Dispose()

                'マウスポインタの形を砂時計にする
                Me.Cursor = Cursors.WaitCursor

                'フォームへの操作を可能にする
                _OfcApp.Enabled = True

                ' On Yes the exam is scored and closed, then the result form replaces this one;
                ' the timer is not restarted.
                _ExamEnd()

                _StartMenu.ChangeForm(Me, GetType(frmResult))

                'マウスポインタを元に戻す
                Me.Cursor = Cursors.Default
            Else
                msg.Dispose()

                _OfcApp.Enabled = True
                'OFFICEにフォーカス
                _OfcApp.SetForeground()
                '一時停止された試験時間を再開する
                _ExamTime.Restart()
            End If
        End If
    End Sub

    Private Sub pbpStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpStop.Click
        If _CanClose() = True Then
            _ExamTime.Pause()

            'フォームへの操作を無効にする
            _OfcApp.Enabled = False

            Dim msg As New dlgMessage
            ' The dialog offers only the 再開 button, and the exam timer stays paused until it is
            ' closed.
            msg.ShowDialog("試験を一時停止しました。" & vbNewLine & _
                           "再開する場合は、《再開》ボタンをクリックしてください。", "再開", MessageBoxIcon.Information)
            msg.Dispose()

            _OfcApp.Enabled = True
            'OFFICEにフォーカス
            _OfcApp.SetForeground()
            '一時停止された試験時間を再開する
            _ExamTime.Restart()
        End If
    End Sub

    ''' <summary>
    ''' The skipped question is closed without SetMark and moved to the back of the queue;
    ''' _RefreshButton is not called because the queue length does not change.
    ''' </summary>
    Private Sub pbpSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpSkip.Click
        If _CanClose() = True Then
            _ExamTime.Pause()

            'フォームへの操作を無効にする
            _OfcApp.Enabled = False

            Dim msg As New dlgMessage
            'ダイアログの確認状況によりOFFICEにフォーカス
            If msg.ShowDialog("この問題をスキップしますか？", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                'マウスポインタの形を砂時計にする
                Me.Cursor = Cursors.WaitCursor

                '問題の終了処理
                _QuestEnd()

                '現在のデータを取得
                Dim ContainerMove As clsExamQuestContainer = _QuestContainerList(0)

                'スキップされていなければ加算
                If ContainerMove.IsSkip = False Then
                    ' A question is counted only on its first skip, so skipping the same question
                    ' twice adds one.
                    ContainerMove.IsSkip = True
                    _SkipQty += 1
                End If

                '未回答のリストから現在の先頭を削除し、末尾に追加する
                _QuestContainerList.Remove(ContainerMove)  '先頭を削除
                _QuestContainerList.Add(ContainerMove)  '末尾に追加

                _QuestStart()

                'マウスポインタを元に戻す
                Me.Cursor = Cursors.Default
            Else
                _OfcApp.Enabled = True
                'OFFICEにフォーカス
                _OfcApp.SetForeground()
            End If
            'メッセージフォームの後始末を実施
            msg.Dispose()
            '一時停止された試験時間を再開する
            _ExamTime.Restart()
        End If
    End Sub

    ''' <summary>
    ''' Restarts the same head question: _QuestEnd saves the bookmark and closes the file, then
    ''' _QuestStart clears the study folder and copies the exam file again, and restores the
    ''' bookmark.
    ''' </summary>
    Private Sub pbpReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpReset.Click
        If _CanClose() = True Then
            _ExamTime.Pause()

            'フォームへの操作を無効にする
            _OfcApp.Enabled = False

            Dim msg As New dlgMessage
            'ダイアログの確認状況によりOFFICEにフォーカス
            If msg.ShowDialog("この問題をリセットしますか？", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                'メッセージフォームの後始末を実施
                msg.Dispose()

                'マウスポインタの形を砂時計にする
                Me.Cursor = Cursors.WaitCursor

                '問題の終了処理
                _QuestEnd()

                _QuestStart()

                'マウスポインタを元に戻す
                Me.Cursor = Cursors.Default
            Else
                'メッセージフォームの後始末を実施
                msg.Dispose()

                _OfcApp.Enabled = True
                'OFFICEにフォーカス
                _OfcApp.SetForeground()
            End If
            '一時停止された試験時間を再開する
            _ExamTime.Restart()
        End If
    End Sub

    ''' <summary>
    ''' Marks the head unless the result panel already did, closes it, removes it from the queue for
    ''' good and starts the next one; the queue always has another question here because the button
    ''' is hidden when only one remains.
    ''' </summary>
    Private Sub pbpNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbpNext.Click
        If _CanClose() = True Then
            '試験時間を一時停止する
            _ExamTime.Pause()

            'フォームへの操作を無効にする
            _OfcApp.Enabled = False

            'マウスポインタの形を砂時計にする
            Me.Cursor = Cursors.WaitCursor

            '表示中でなければ結果を格納
            If Me.pnlResult.Visible = False Then _NowQuest.Result.SetMark(_IsTimeOutChecked)

            '問題の終了処理
            _QuestEnd()

            '今回の問題を未回答リストから削除
            _QuestContainerList.RemoveAt(0)

            '問題の開始処理
            _QuestStart()

            'ボタン表示の処理
            _RefreshButton()

            'マウスポインタを元に戻す
            Me.Cursor = Cursors.Default

            '一時停止された試験時間を再開する
            _ExamTime.Restart()

            'フォームをコントロールできるように
            _OfcApp.Enabled = True
        End If
    End Sub

    '================================================================================
    '= フォームのイベント処理
    '--------------------------------------------------------------------------------
    Private Sub frmExam_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        'OFFICEにフォーカス
        _OfcApp.SetForeground()
    End Sub
    ''' <summary>
    ''' A close request is refused while the form is visible, so the exam window cannot be closed
    ''' directly; it can close only once hidden.
    ''' </summary>
    Private Sub frmExam_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Visible = True Then
            e.Cancel = True
        End If
    End Sub

    Private Sub lblTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTime.Click
    End Sub

    Private Sub lblTime_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTime.DoubleClick
    End Sub

    '================================================================================
    '= Enum
    '--------------------------------------------------------------------------------
    Enum ReviewModes
        ''' <summary>
        ''' None is the real exam; each other value picks the questions of a review in
        ''' _IsReviewQuest.
        ''' </summary>
        None
        Miss
        CheckOn
        BookMark
    End Enum
End Class
