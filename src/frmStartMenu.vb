''' <summary>
''' Runs the exam start menu: on load it refuses to continue unless a series of environment checks
''' pass, then lets the user pick one of five exams or a random set, toggle three exam options, and
''' move to the exam, history or answer-animation screens. The selection is held in _ExamNo and the
''' chosen exam is built into the public Exam field just before leaving for another screen.
''' ChangeForm is the hand-off point for screen changes: it carries position, size and window state
''' between this form and the next one through _tmpWindowState. This form is hidden rather than
''' closed while other screens are open, so it is reused. A named mutex taken on load and released
''' on close stops a second copy from running.
''' </summary>
Public Class frmStartMenu
    Public Exam As clsExam
    ''' <summary>
    ''' Opened in Load and closed in FormClosed, so the study folder stays open for the whole life
    ''' of the menu.
    ''' </summary>
    Public StudyFolder As New clsMosBase.clsStudyFolder

    ''' <summary>
    ''' Order matters: index i maps to exam number i + 1, and the last entry must be the random
    ''' button, which pcpExam_MouseUp detects by position.
    ''' </summary>
    Private _ExamButtonList As New List(Of ucPictureCheckboxPanel)

    ''' <summary>
    ''' 0 means nothing is selected, 1 to 5 are the fixed exams, and clsMosBase.ExamRandomNo is the
    ''' random set; pbpAnswer_Click and pbpStart_Click read it.
    ''' </summary>
    Private _ExamNo As Short

    Private MenuLeftDefaultSize As Size

    ''' <summary>
    ''' Designer heights of the right-hand panels, used as the base for proportional scaling in
    ''' frmStartMenu_Resize.
    ''' </summary>
    Private _InitMenuHeight As Integer
    Private _InitTitleHeight As Integer
    Private _InitExamHeight As Integer
    Private _InitStartHeight As Integer

    ''' <summary>
    ''' Window state handed between screens: ChangeForm stores the state of the form being left, and
    ''' both _OpenForm and the return to this menu apply it.
    ''' </summary>
    Private _tmpWindowState As FormWindowState
    ''' <summary>
    ''' Kept in a field so the mutex stays owned for as long as the menu runs; FormClosed releases
    ''' it.
    ''' </summary>
    Private _Mutex As System.Threading.Mutex = Nothing

    Public Sub New()
        InitializeComponent()

        Icon = clsMosBase.GetMainIcon()
        Text = clsMos.AppConstName
        lblVersion.Text = clsMos.VersionCode

        BackColor = System.Drawing.Color.White

        picMenuLeft.Image = clsCommon.GetImageFromFile("bg_start_menu_left.jpg")

        pnlMenu.BackColor = System.Drawing.Color.White
        pnlFooter.BackgroundImage = clsCommon.GetImageFromFile("bg_footer.png")
        picTitle.Image = clsCommon.GetImageFromFile("bg_start_menu_title.png")
        picExamHeader.Image = clsCommon.GetImageFromFile("bg_start_menu_exam_header.png")
        pnlOption.BackgroundImage = clsCommon.GetImageFromFile("bg_start_menu_option.png")

        ' 枠ボーダーと角2
        pnlOption.BackColor = Color.FromArgb(&HFFF0F0F0)
        pnlOptionOutline.BackColor = Color.FromArgb(&HFF4A62BC)

        ' 試験ボタン
        pcpExam01.SetImageFiles( _
            "btn_to_exam01.png", _
            "btn_to_exam01_on.png")

        pcpExam02.SetImageFiles( _
            "btn_to_exam02.png", _
            "btn_to_exam02_on.png")

        pcpExam03.SetImageFiles( _
            "btn_to_exam03.png", _
            "btn_to_exam03_on.png")

        pcpExam04.SetImageFiles( _
            "btn_to_exam04.png", _
            "btn_to_exam04_on.png")

        pcpExam05.SetImageFiles( _
            "btn_to_exam05.png", _
            "btn_to_exam05_on.png")

		pcpExamRandom.SetImageFiles( _
			"btn_to_exam99.png", _
			"btn_to_exam99_on.png")

        ' 《？》ボタン

        pbpUseTimeCountHelp.SetImageFiles( _
            "btn_help.png", _
            "btn_help_on.png", _
            False)

        pbpUseResultHelp.SetImageFiles( _
            "btn_help.png", _
            "btn_help_on.png", _
            False)

        pbpUseAnswerHelp.SetImageFiles( _
            "btn_help.png", _
            "btn_help_on.png", _
            False)

        ' 《試験開始》ボタン
        pbpStart.SetImageFiles( _
            "btn_to_exam.png", _
            False)

        ' 《試験開始》非活性ボタン
        pbpStartOff.SetImageFiles( _
            "btn_to_exam_dis.png", _
            False)

        ' 下部の《解答をアニメで見る》《採点履歴を見る》《終了》ボタン
        pbpAnswer.SetImageFiles( _
            "btn_to_answer.png", _
            "btn_to_answer_on.png", _
            "btn_to_answer_on.png", _
            "btn_to_answer_on.png", _
			False)

		pbpHistory.SetImageFiles( _
			"btn_to_history.png", _
			"btn_to_history_on.png", _
			"btn_to_history_on.png", _
			"btn_to_history_on.png", _
			False)

        pbpExit.SetImageFiles( _
            "btn_exit.png", _
            "btn_exit_on.png", _
            "btn_exit_on.png", _
            "btn_exit_on.png", _
            False)

        ' List position doubles as the exam number, so the Add order below must match the button
        ' order on screen.
        _ExamButtonList.Clear()
		With _ExamButtonList
			.Add(pcpExam01)
			.Add(pcpExam02)
			.Add(pcpExam03)
			.Add(pcpExam04)
			.Add(pcpExam05)
			.Add(pcpExamRandom)
        End With

        ' ウィンドウサイズの初期幅、高さを記録する
        MenuLeftDefaultSize = picMenuLeft.Size

        ' These are captured here, before any Resize, so the ratios in frmStartMenu_Resize are
        ' based on the designer sizes.
        _InitMenuHeight = pnlMenu.Height

        _InitTitleHeight = pnlTitle.Height
        _InitExamHeight = pnlExam.Height
        _InitStartHeight = pnlStart.Height
    End Sub

    ' Private
    Private Sub frmStartMenu_Load( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles MyBase.Load

        ' Checked first, so a second copy exits before running any of the slower checks below; End
        ' stops the process at once without raising FormClosing or FormClosed.
        If _IsDuplicateRun() Then
            dlgMessage.ShowDialog( _
                "このプログラムは、すでに起動しています。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        Dim res As Integer
        Dim fileName As String
        Dim officeWindow As clsOfficeWindow

        fileName = Nothing
        ' A result of 0 is treated as the disc with clsMos.CdRomVolumeLabel not being present, and
        ' the program ends.
        res = clsVALVITIXUtil.VALVITIXUtilIsCDROMInsert(fileName, clsMos.CdRomVolumeLabel)
        If res = 0 Then
            dlgMessage.ShowDialog(String.Format("「{0}」のCD-ROMをセットしてください。", clsMos.AppConstName), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' アプリケーション終了
            End
        End If

        Dim rect As Rectangle
        rect = Screen.PrimaryScreen.Bounds
        ' Either dimension below its minimum is enough to stop, because the condition uses Or.
        If rect.Width < clsMosBase.MinScreenWidth Or rect.Height < clsMosBase.MinScreenHeight Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、画面の解像度を変更して" & ControlChars.CrLf & "ください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        Dim dpi As clsCommon.Dpi
        dpi = clsCommon.GetDpi()
        ' Both axes must equal RequirementDpi exactly; larger and smaller settings are both
        ' rejected.
        If dpi.x <> clsMosBase.RequirementDpi Or dpi.y <> clsMosBase.RequirementDpi Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Windowsのフォントサイズを96DPIに設定してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Exclamation _
            )

            ' アプリケーション終了
            End
        End If

        ' Outlook が起動している場合
        fileName = "rctrl_renwnd32"
        ' Each check below looks for a top-level window by class name only (title is Nothing), and
        ' any match ends the program after the message.
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Outlookを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' Excel が起動している場合
        fileName = "XLMAIN"
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Excelを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' Word が起動している場合
        fileName = "OpusApp"
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            ' The window class alone is not enough here: the program stops only when a WINWORD
            ' process is also running, so a leftover window with no process is ignored.
            Dim processes() As Process
            processes = Process.GetProcessesByName("WINWORD")

            If processes.Length > 0 Then
                dlgMessage.ShowDialog( _
                    "プログラムを一旦終了して、Wordを終了してください。", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
                )

                ' アプリケーション終了
                End
            End If
        End If

        ' PowerPoint が起動している場合
        fileName = "PPTFrameClass"
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、PowerPointを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' Access が起動している場合
        fileName = "OMAIN"
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Accessを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' Internet Explorerが起動している場合
        fileName = "IEFrame"
        If clsWinApi.FindWindow( _
                fileName, _
                Nothing) <> IntPtr.Zero Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Internet Explorerを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' PDFビューアーが起動している場合
        If clsWinApi.FindWindow( _
                "AdobeAcrobat", _
                Nothing) <> IntPtr.Zero _
                Or clsWinApi.FindWindow( _
                    "AcrobatSDIWindow", _
                    Nothing) <> IntPtr.Zero _
                Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、Adobe ReaderまたはAdobe Acrobatを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' XPSビューアーが起動している場合
        If clsWinApi.FindWindow( _
                "MUSHYBAR", _
                Nothing) <> IntPtr.Zero _
                Or clsWinApi.FindWindow( _
                    "AcrobatSDIWindow", _
                    Nothing) <> IntPtr.Zero _
                Then
            dlgMessage.ShowDialog( _
                "プログラムを一旦終了して、XPSビューアーを終了してください。", _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error _
            )

            ' アプリケーション終了
            End
        End If

        ' Microsoft Office、Adobe、Internet Explorer以外のプロセスが
        ' 起動している場合
        ' ボタンが「はい」以外を選択されたときはプログラムを終了する
        If clsVALVITIXUtil.VALVITIXUtilIsOtherAppRun() = 0 AndAlso dlgMessage.ShowDialog( _
                "起動中のほかのアプリケーションをすべて終了してください。" _
                & " ほかのアプリケーションを起動していると" _
                & "、正常に処理が行われない可能性があります。" _
                & ControlChars.CrLf _
                & "このまま処理を続けますか？", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation _
            ) <> Windows.Forms.DialogResult.Yes Then
            ' アプリケーション終了
            End
        End If

        ' 学習用フォルダの作成
        If Not StudyFolder.Open Then
            ' アプリケーション終了
            End
        End If

        ' The Office helper type is chosen at run time by clsMos.GetOfficeType and created by
        ' reflection, so it must have a public parameterless constructor and derive from
        ' clsOfficeWindow.
        officeWindow = CType(System.Activator.CreateInstance(clsMos.GetOfficeType()), clsOfficeWindow)
        officeWindow.ZombiBuster()

        _tmpWindowState = Me.WindowState

        ' The active start button stays hidden until pcpExam_MouseUp records a selection.
        pbpStart.Visible = False
    End Sub

    Private Sub frmStartMenu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' A backup means an exam was interrupted, so the user is told it will be restored before
        ' the menu is used.
        If clsBackup.IsExist Then
            ' バックアップファイルがある(試験を中断している)
            dlgMessage.ShowDialog( _
                "これまでの問題の結果を復元し、中断された問題から試験を再開します。" & ControlChars.CrLf _
                & "《復元》ボタンをクリックしてください。", _
                "復元", _
                MessageBoxIcon.Information _
            )

            ' バックアップXMLから試験情報を読み込む
            Dim backup As New clsBackup()
            Exam = Nothing
            Exam = backup.ReadBackupXml()
            ' A backup that cannot be read is deleted after the error message, and the menu stays
            ' usable; a good one hides this menu and opens the exam screen directly.
            If IsNothing(Exam) Then
                dlgMessage.ShowDialog("復元ファイルの読み込みに失敗しました。", MessageBoxButtons.OK, MessageBoxIcon.Error)
                clsBackup.DeleteBackupXml()
            Else
                Me.Visible = False
                frmExam.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the screen for toFormType and then closes or hides fromForm; callers pass Me as
    ''' fromForm when leaving this menu, and other screens pass themselves to come back.
    ''' </summary>
    Public Sub ChangeForm(ByVal fromForm As Form, ByVal toFormType As Type)

        ' 画面遷移中はマウスカーソルをビジー状態に
        Cursor.Current = Cursors.WaitCursor

        ' Modeless の子フォームを開いたままメインを最上位に上げて
        ' ブロックするメソッドだと子フォームが前面に登場しないため。
        fromForm.TopMost = True

        ' Types are compared by name. Geometry is copied only from a non-exam form in the Normal
        ' state, because a maximized or minimized form has no useful bounds; the exam screen's
        ' state is never stored.
        If fromForm.GetType().Name <> GetType(frmExam).Name Then
            If fromForm.WindowState = FormWindowState.Normal Then
                Me.Left = fromForm.Left
                Me.Top = fromForm.Top
                Me.Width = fromForm.Width
                Me.Height = fromForm.Height
            End If
            _tmpWindowState = fromForm.WindowState
        End If

		' frmExam is shown as it is, while frmResult and frmHistory go through _OpenForm so they
		' appear at this menu's position and size.
		Select Case toFormType.Name
			Case GetType(frmExam).Name
				frmExam.Show()
			Case GetType(frmResult).Name
				_OpenForm(frmResult)
			Case GetType(frmHistory).Name
				_OpenForm(frmHistory)
			' Any other target means a return to this menu: the selection is cleared so the user
			' must pick an exam again before starting.
			Case Else
				' 試験開始メニュー画面

				For Each button As ucPictureCheckboxPanel In _ExamButtonList
					button.Checked = False
				Next
				_ExamNo = 0
				pbpStart.Visible = False
				Me.Show()
				Me.WindowState = _tmpWindowState
		End Select

        ' This menu is only hidden and its TopMost flag cleared so it can be shown again later;
        ' any other source form is closed.
        If fromForm.GetType().Name <> GetType(frmStartMenu).Name Then
            ' 変更元のフォームを閉じる
            fromForm.Visible = False
            fromForm.Close()
        Else
            ' 変更元が「試験メニュー」の場合
            ' 再表示用に閉じない
            fromForm.Hide()
            fromForm.TopMost = False
        End If

        ' マウスカーソルを通常状態に
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' メインウィンドウを既に生成しているかどうかを判定します。
    ''' 新規生成した場合、mutexオブジェクトを使用中にして次の呼び出しも同一オブジェクトであることを判定。
    ''' </summary>
    ''' <returns>
    ''' true:既に生成している
    ''' false:初めての呼び出しである
    ''' </returns>
    ''' <remarks></remarks>
    Private Function _IsDuplicateRun() As Boolean
        Dim blnNew As Boolean

        Try
            Dim mutexName As String
            mutexName = "Global\" + clsMos.AppConstName
            _Mutex = New System.Threading.Mutex( _
                    True, _
                    mutexName, _
                    blnNew)
        Catch ex As Exception
            ' 失敗した場合は重複起動と判定する
            blnNew = False
        End Try

        ' A failed create leaves blnNew False, so any error counts as a duplicate run and the
        ' program exits.
        Return Not blnNew
    End Function

    Private Sub _OpenForm(ByVal targetForm As Form)
        ' The form starts transparent so that it is not seen at its default position before it is
        ' moved to match this menu.
        targetForm.Opacity = 0

        targetForm.Show()

        ' Bounds are copied only when this menu is in the Normal state; in every case the saved
        ' window state is applied afterwards.
        If Me.WindowState = FormWindowState.Normal Then
            targetForm.Left = Me.Left
            targetForm.Top = Me.Top
            targetForm.Width = Me.Width
            targetForm.Height = Me.Height
        End If
        targetForm.WindowState = _tmpWindowState
        targetForm.Opacity = 100
    End Sub

    ' Private
    Private Sub pcpExam_MouseUp( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles pcpExam01.MouseUp, _
                   pcpExam02.MouseUp, _
                   pcpExam03.MouseUp, _
                   pcpExam04.MouseUp, _
                   pcpExam05.MouseUp, _
                   pcpExamRandom.MouseUp

        ' 試験用ボタンの《ランダム》以外を排他でチェック
        Dim cnt As Integer
        ' cnt is the last index, so with six buttons cnt is 5 and the random button is the only
        ' index above cnt - 1.
        cnt = _ExamButtonList.Count - 1
        For i As Integer = 0 To cnt
            ' Every button except the sender is unchecked, the random one included, so at most one
            ' selection remains; the sender's Checked value is read as it stands when MouseUp
            ' fires.
            If Not _ExamButtonList(i).Equals(sender) Then
                _ExamButtonList(i).Checked = False
            ElseIf _ExamButtonList(i).Checked Then
                _ExamNo = CType(i + 1, Short)
                ' Example: clicking the third button gives i = 2 and _ExamNo = 3; clicking the
                ' random button gives i = 5, which is above 4, so _ExamNo becomes ExamRandomNo.
                If i > cnt - 1 Then
                    _ExamNo = clsMosBase.ExamRandomNo
                End If
                pbpStart.Visible = True
            Else
                ' Clicking the selected button again leaves it unchecked, which clears the
                ' selection and hides the start button.
                _ExamNo = 0
                pbpStart.Visible = False
            End If

        Next

    End Sub

    ' Private
    Private Sub pbpStart_Click( _
             ByVal sender As System.Object,
             ByVal e As System.EventArgs) _
             Handles pbpStart.Click

        ' A new exam object is built on every start, so nothing from an earlier run is carried
        ' over; the three option check boxes are copied onto it before the switch.
        Exam = Nothing
        Exam = New clsExam()
        Exam.SetQuest(_ExamNo)
        Exam.NoUseTimeCount = chkUseTimeCount.Checked
        Exam.UseResult = chkUseResult.Checked
        Exam.UseAnswer = chkUseAnswer.Checked

        ' フォームを使いまわす場合
        frmExam.ReviewMode = frmExam.ReviewModes.None
        ChangeForm(Me, GetType(frmExam))
    End Sub

    ' Private
    Private Sub pbpStartOff_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles pbpStartOff.Click

        ' Answers clicks on the inactive start image with a prompt to choose an exam.
        Call dlgMessage.ShowDialog( _
            "試験回を選択してください。", MessageBoxButtons.OK, MessageBoxIcon.Information _
        )
    End Sub

    ' Private
    Private Sub pbpAnswer_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbpAnswer.Click

        ' The answer animation needs one fixed exam, so both the empty selection (0) and the
        ' random set are rejected.
        If _ExamNo <> 0 And _ExamNo <> clsMosBase.ExamRandomNo Then
            Exam = Nothing
            Exam = New clsExam()
            Exam.SetQuest(_ExamNo)

			' The dialog is modal and disposed straight after it closes, so every click gets a new
			' instance.
			Dim dialog As dlgAnswer = New dlgAnswer(False)
			dialog.ShowDialog()
			dialog.Dispose()
        Else
            dlgMessage.ShowDialog("解答アニメを再生する試験回を選択してください。", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ' Private
    Private Sub pbpHistory_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbpHistory.Click

        ChangeForm(Me, GetType(frmHistory))
    End Sub

    ' Private
    Private Sub pbpExit_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) _
            Handles pbpExit.Click

        ' Close raises FormClosing with UserClosing, so the exit button also asks for
        ' confirmation.
        Me.Close()
    End Sub

    Private Sub frmStartMenu_FormClosing( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles MyBase.FormClosing

        ' Only closes started by the user are confirmed; closes for other reasons, such as a
        ' Windows shutdown, go ahead without asking.
        If e.CloseReason = CloseReason.UserClosing Then

            If dlgMessage.ShowDialog( _
                    String.Format("{0}を終了します。" & ControlChars.CrLf & _
                                  "終了後、CD-ROMを取り出して、所定の場所に保管して" & ControlChars.CrLf & _
                                  "ください。" _
                                  , clsMos.AppConstName) _
                    , MessageBoxButtons.YesNo, MessageBoxIcon.Information _
                ) = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmStartMenu_FormClosed( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosedEventArgs) _
            Handles MyBase.FormClosed

        ' The same Office clean-up as in Load runs again on the way out.
        Dim officeWindow As clsOfficeWindow = CType(System.Activator.CreateInstance(clsMos.GetOfficeType()), clsOfficeWindow)
        officeWindow.ZombiBuster()

        StudyFolder.Close()

        ' _Mutex is Nothing only when creating it threw; ReleaseMutex runs on the UI thread, the
        ' same thread that took ownership in Load.
        If Not IsNothing(_Mutex) Then
            _Mutex.ReleaseMutex()
            _Mutex.Close()
        End If
    End Sub

    Private Sub pbpUseTimeCountHelp_MouseHover( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles pbpUseTimeCountHelp.MouseHover

        Call _ViewHelp("オンにすると、試験実施画面でタイマーが表示されません。" & ControlChars.CrLf & _
                       "試験時間をカウントしないので、時間を気にせずじっくり学習できます。")
    End Sub

    Private Sub pbpUseResultHelp_MouseHover( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles pbpUseResultHelp.MouseHover

        Call _ViewHelp("オンにすると、試験実施画面で《採点》ボタンが表示されます。" & ControlChars.CrLf & _
                       "《採点》ボタンを使うと、試験中に問題ごとの正誤を確認できます。")
    End Sub

    Private Sub pbpUseAnswerHelp_MouseHover( _
             ByVal sender As Object, _
             ByVal e As System.EventArgs) _
             Handles pbpUseAnswerHelp.MouseHover

        Call _ViewHelp("オンにすると、試験実施画面に《解答アニメ》ボタンが表示されます。" & ControlChars.CrLf & _
                       "《解答アニメ》ボタンを使うと、試験中に標準解答のアニメーションとナレーションを確認できま" _
                        & "す。")
    End Sub

    Private Sub _ViewHelp(ByVal message As String)

        ' The tooltip is placed in form coordinates by subtracting the form's screen origin from
        ' the cursor position, then moved 24 pixels down so it sits below the pointer; 60000 ms
        ' keeps it up until MouseLeave hides it.
        Call ttpHelp.Show( _
            message, _
            Me, _
            System.Windows.Forms.Control.MousePosition.X - Me.Left, _
            System.Windows.Forms.Control.MousePosition.Y - Me.Top + 24, _
            60000 _
        )
    End Sub

    Private Sub pbpHelp_MouseLeave( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles pbpUseTimeCountHelp.MouseLeave, _
                    pbpUseResultHelp.MouseLeave, _
                    pbpUseAnswerHelp.MouseLeave

        Call ttpHelp.Hide(Me)
    End Sub

    Private Sub frmStartMenu_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' 左の写真の幅
        If MenuLeftDefaultSize.Height > 0 Then
            ' Keeps the left picture's aspect ratio: with a 300x600 default and a new height of
            ' 450, the width becomes 300 * (450 / 600) = 225.
            picMenuLeft.Width = MenuLeftDefaultSize.Width * (picMenuLeft.Height / MenuLeftDefaultSize.Height)
        End If

        ' Skipped while the panel has no height, for example when minimized, so that zero sizes
        ' are not stored.
        If pnlMenu.Height > 0 And _InitMenuHeight > 0 Then
            '----------------------------------------------------------------------
            ' 右側の模擬試験項目

            ' ・タイトル

            pnlTitle.Height = (_InitTitleHeight * pnlMenu.ClientSize.Height) / _InitMenuHeight

            ' ・試験ボタン

            pnlExam.Top = pnlTitle.Bottom
            pnlExam.Height = (_InitExamHeight * pnlMenu.ClientSize.Height) / _InitMenuHeight

            ' ・《試験開始》ボタン
            pnlStart.Top = pnlExam.Bottom
            pnlStart.Height = (_InitStartHeight * pnlMenu.ClientSize.Height) / _InitMenuHeight
        End If

        ' ・試験ボタンの間隔
        Dim sp As Integer
        ' Six buttons need seven equal gaps, one above each button and one below the last; with a
        ' 490-pixel panel and 60-pixel buttons, floor((490 - 360) / 7) gives 18.
        sp = Math.Floor((pnlExam.Height - (pcpExamRandom.Height * 6)) / 7)

        pcpExam01.Top = sp
        pcpExam02.Top = pcpExam01.Bottom + sp
        pcpExam03.Top = pcpExam02.Bottom + sp
        pcpExam04.Top = pcpExam03.Bottom + sp
        pcpExam05.Top = pcpExam04.Bottom + sp
        ' The buttons are stacked from the top of pnlExam in list order, so every gap uses the
        ' same sp value.
        pcpExamRandom.Top = pcpExam05.Bottom + sp
    End Sub
End Class
