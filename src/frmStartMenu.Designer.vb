<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStartMenu
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.chkUseTimeCount = New System.Windows.Forms.CheckBox()
        Me.chkUseResult = New System.Windows.Forms.CheckBox()
        Me.chkUseAnswer = New System.Windows.Forms.CheckBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pbpAnswer = New ucPictureButtonPanel()
        Me.pbpHistory = New ucPictureButtonPanel()
        Me.pbpExit = New ucPictureButtonPanel()
        Me.ttpHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlMenu = New System.Windows.Forms.Panel()
        Me.pnlTitle = New System.Windows.Forms.Panel()
        Me.picTitle = New System.Windows.Forms.PictureBox()
        Me.picExamHeader = New System.Windows.Forms.PictureBox()
        Me.pnlStart = New System.Windows.Forms.Panel()
        Me.pnlOptionOutline = New System.Windows.Forms.Panel()
        Me.pnlOption = New System.Windows.Forms.Panel()
        Me.pbpUseAnswerHelp = New ucPictureButtonPanel()
        Me.pbpUseResultHelp = New ucPictureButtonPanel()
        Me.pbpUseTimeCountHelp = New ucPictureButtonPanel()
        Me.pbpStart = New ucPictureButtonPanel()
        Me.pbpStartOff = New ucPictureButtonPanel()
        Me.pnlExam = New System.Windows.Forms.Panel()
        Me.pcpExam01 = New ucPictureCheckboxPanel()
        Me.pcpExam03 = New ucPictureCheckboxPanel()
        Me.pcpExam04 = New ucPictureCheckboxPanel()
        Me.pcpExam02 = New ucPictureCheckboxPanel()
        Me.pcpExam05 = New ucPictureCheckboxPanel()
        Me.pcpExamRandom = New ucPictureCheckboxPanel()
        Me.picMenuLeft = New System.Windows.Forms.PictureBox()
        Me.pnlFooter.SuspendLayout()
        Me.pnlMenu.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picExamHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlStart.SuspendLayout()
        Me.pnlOptionOutline.SuspendLayout()
        Me.pnlOption.SuspendLayout()
        Me.pnlExam.SuspendLayout()
        CType(Me.picMenuLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.BackColor = System.Drawing.Color.White
        Me.lblVersion.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblVersion.ForeColor = System.Drawing.Color.Black
        Me.lblVersion.Location = New System.Drawing.Point(946, 9)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(50, 13)
        Me.lblVersion.TabIndex = 1
        Me.lblVersion.Text = "00-000"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkUseTimeCount
        '
        Me.chkUseTimeCount.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkUseTimeCount.BackColor = System.Drawing.Color.Transparent
        Me.chkUseTimeCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseTimeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseTimeCount.Location = New System.Drawing.Point(17, 46)
        Me.chkUseTimeCount.Name = "chkUseTimeCount"
        Me.chkUseTimeCount.Size = New System.Drawing.Size(178, 12)
        Me.chkUseTimeCount.TabIndex = 2
        Me.chkUseTimeCount.UseVisualStyleBackColor = False
        '
        'chkUseResult
        '
        Me.chkUseResult.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkUseResult.BackColor = System.Drawing.Color.Transparent
        Me.chkUseResult.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseResult.Location = New System.Drawing.Point(17, 71)
        Me.chkUseResult.Name = "chkUseResult"
        Me.chkUseResult.Size = New System.Drawing.Size(128, 12)
        Me.chkUseResult.TabIndex = 2
        Me.chkUseResult.UseVisualStyleBackColor = False
        '
        'chkUseAnswer
        '
        Me.chkUseAnswer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.chkUseAnswer.BackColor = System.Drawing.Color.Transparent
        Me.chkUseAnswer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseAnswer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseAnswer.Location = New System.Drawing.Point(17, 97)
        Me.chkUseAnswer.Name = "chkUseAnswer"
        Me.chkUseAnswer.Size = New System.Drawing.Size(178, 12)
        Me.chkUseAnswer.TabIndex = 2
        Me.chkUseAnswer.UseVisualStyleBackColor = False
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pbpAnswer)
        Me.pnlFooter.Controls.Add(Me.pbpHistory)
        Me.pnlFooter.Controls.Add(Me.pbpExit)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 656)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.MaximumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.MinimumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1008, 38)
        Me.pnlFooter.TabIndex = 5
        '
        'pbpAnswer
        '
        Me.pbpAnswer.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpAnswer.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpAnswer.Location = New System.Drawing.Point(696, 6)
        Me.pbpAnswer.Name = "pbpAnswer"
        Me.pbpAnswer.Size = New System.Drawing.Size(114, 26)
        Me.pbpAnswer.TabIndex = 7
        '
        'pbpHistory
        '
        Me.pbpHistory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpHistory.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpHistory.Location = New System.Drawing.Point(815, 6)
        Me.pbpHistory.Name = "pbpHistory"
        Me.pbpHistory.Size = New System.Drawing.Size(114, 26)
        Me.pbpHistory.TabIndex = 6
        '
        'pbpExit
        '
        Me.pbpExit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpExit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpExit.Location = New System.Drawing.Point(934, 6)
        Me.pbpExit.Name = "pbpExit"
        Me.pbpExit.Size = New System.Drawing.Size(64, 26)
        Me.pbpExit.TabIndex = 5
        '
        'ttpHelp
        '
        Me.ttpHelp.AutomaticDelay = 0
        '
        'pnlMenu
        '
        Me.pnlMenu.Controls.Add(Me.pnlTitle)
        Me.pnlMenu.Controls.Add(Me.pnlStart)
        Me.pnlMenu.Controls.Add(Me.pnlExam)
        Me.pnlMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMenu.Location = New System.Drawing.Point(310, 0)
        Me.pnlMenu.Name = "pnlMenu"
        Me.pnlMenu.Size = New System.Drawing.Size(698, 656)
        Me.pnlMenu.TabIndex = 7
        '
        'pnlTitle
        '
        Me.pnlTitle.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlTitle.Controls.Add(Me.picTitle)
        Me.pnlTitle.Controls.Add(Me.picExamHeader)
        Me.pnlTitle.Location = New System.Drawing.Point(82, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(532, 172)
        Me.pnlTitle.TabIndex = 12
        '
        'picTitle
        '
        Me.picTitle.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picTitle.Location = New System.Drawing.Point(16, 33)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(516, 77)
        Me.picTitle.TabIndex = 8
        Me.picTitle.TabStop = False
        '
        'picExamHeader
        '
        Me.picExamHeader.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.picExamHeader.Location = New System.Drawing.Point(16, 144)
        Me.picExamHeader.Name = "picExamHeader"
        Me.picExamHeader.Size = New System.Drawing.Size(220, 18)
        Me.picExamHeader.TabIndex = 8
        Me.picExamHeader.TabStop = False
        '
        'pnlStart
        '
        Me.pnlStart.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlStart.Controls.Add(Me.pnlOptionOutline)
        Me.pnlStart.Controls.Add(Me.pbpStart)
        Me.pnlStart.Controls.Add(Me.pbpStartOff)
        Me.pnlStart.Location = New System.Drawing.Point(83, 466)
        Me.pnlStart.Name = "pnlStart"
        Me.pnlStart.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlStart.Size = New System.Drawing.Size(532, 190)
        Me.pnlStart.TabIndex = 11
        '
        'pnlOptionOutline
        '
        Me.pnlOptionOutline.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlOptionOutline.Controls.Add(Me.pnlOption)
        Me.pnlOptionOutline.Location = New System.Drawing.Point(16, 25)
        Me.pnlOptionOutline.Name = "pnlOptionOutline"
        Me.pnlOptionOutline.Padding = New System.Windows.Forms.Padding(1)
        Me.pnlOptionOutline.Size = New System.Drawing.Size(277, 132)
        Me.pnlOptionOutline.TabIndex = 10
        '
        'pnlOption
        '
        Me.pnlOption.BackColor = System.Drawing.Color.Transparent
        Me.pnlOption.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.pnlOption.Controls.Add(Me.pbpUseAnswerHelp)
        Me.pnlOption.Controls.Add(Me.pbpUseResultHelp)
        Me.pnlOption.Controls.Add(Me.pbpUseTimeCountHelp)
        Me.pnlOption.Controls.Add(Me.chkUseTimeCount)
        Me.pnlOption.Controls.Add(Me.chkUseResult)
        Me.pnlOption.Controls.Add(Me.chkUseAnswer)
        Me.pnlOption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOption.Location = New System.Drawing.Point(1, 1)
        Me.pnlOption.Name = "pnlOption"
        Me.pnlOption.Size = New System.Drawing.Size(275, 130)
        Me.pnlOption.TabIndex = 9
        '
        'pbpUseAnswerHelp
        '
        Me.pbpUseAnswerHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpUseAnswerHelp.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpUseAnswerHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpUseAnswerHelp.Location = New System.Drawing.Point(197, 94)
        Me.pbpUseAnswerHelp.Name = "pbpUseAnswerHelp"
        Me.pbpUseAnswerHelp.Size = New System.Drawing.Size(14, 14)
        Me.pbpUseAnswerHelp.TabIndex = 7
        '
        'pbpUseResultHelp
        '
        Me.pbpUseResultHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpUseResultHelp.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpUseResultHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpUseResultHelp.Location = New System.Drawing.Point(145, 70)
        Me.pbpUseResultHelp.Name = "pbpUseResultHelp"
        Me.pbpUseResultHelp.Size = New System.Drawing.Size(14, 14)
        Me.pbpUseResultHelp.TabIndex = 7
        '
        'pbpUseTimeCountHelp
        '
        Me.pbpUseTimeCountHelp.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpUseTimeCountHelp.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpUseTimeCountHelp.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpUseTimeCountHelp.Location = New System.Drawing.Point(200, 44)
        Me.pbpUseTimeCountHelp.Name = "pbpUseTimeCountHelp"
        Me.pbpUseTimeCountHelp.Size = New System.Drawing.Size(14, 14)
        Me.pbpUseTimeCountHelp.TabIndex = 7
        '
        'pbpStart
        '
        Me.pbpStart.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpStart.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpStart.Location = New System.Drawing.Point(328, 55)
        Me.pbpStart.Name = "pbpStart"
        Me.pbpStart.Size = New System.Drawing.Size(196, 82)
        Me.pbpStart.TabIndex = 0
        '
        'pbpStartOff
        '
        Me.pbpStartOff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpStartOff.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpStartOff.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpStartOff.Location = New System.Drawing.Point(328, 55)
        Me.pbpStartOff.Name = "pbpStartOff"
        Me.pbpStartOff.Size = New System.Drawing.Size(196, 82)
        Me.pbpStartOff.TabIndex = 0
        '
        'pnlExam
        '
        Me.pnlExam.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlExam.Controls.Add(Me.pcpExam01)
        Me.pnlExam.Controls.Add(Me.pcpExam03)
        Me.pnlExam.Controls.Add(Me.pcpExam04)
        Me.pnlExam.Controls.Add(Me.pcpExam02)
        Me.pnlExam.Controls.Add(Me.pcpExam05)
        Me.pnlExam.Controls.Add(Me.pcpExamRandom)
        Me.pnlExam.Location = New System.Drawing.Point(83, 172)
        Me.pnlExam.Name = "pnlExam"
        Me.pnlExam.Size = New System.Drawing.Size(532, 294)
        Me.pnlExam.TabIndex = 10
        '
        'pcpExam01
        '
        Me.pcpExam01.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExam01.Checked = False
        Me.pcpExam01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExam01.Location = New System.Drawing.Point(16, 0)
        Me.pcpExam01.Name = "pcpExam01"
        Me.pcpExam01.Size = New System.Drawing.Size(516, 49)
        Me.pcpExam01.TabIndex = 3
        '
        'pcpExam03
        '
        Me.pcpExam03.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExam03.Checked = False
        Me.pcpExam03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExam03.Location = New System.Drawing.Point(16, 98)
        Me.pcpExam03.Name = "pcpExam03"
        Me.pcpExam03.Size = New System.Drawing.Size(516, 49)
        Me.pcpExam03.TabIndex = 3
        '
        'pcpExam04
        '
        Me.pcpExam04.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExam04.Checked = False
        Me.pcpExam04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExam04.Location = New System.Drawing.Point(16, 147)
        Me.pcpExam04.Name = "pcpExam04"
        Me.pcpExam04.Size = New System.Drawing.Size(516, 49)
        Me.pcpExam04.TabIndex = 3
        '
        'pcpExam02
        '
        Me.pcpExam02.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExam02.Checked = False
        Me.pcpExam02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExam02.Location = New System.Drawing.Point(16, 49)
        Me.pcpExam02.Name = "pcpExam02"
        Me.pcpExam02.Size = New System.Drawing.Size(516, 49)
        Me.pcpExam02.TabIndex = 3
        '
        'pcpExam05
        '
        Me.pcpExam05.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExam05.Checked = False
        Me.pcpExam05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExam05.Location = New System.Drawing.Point(16, 196)
        Me.pcpExam05.Name = "pcpExam05"
        Me.pcpExam05.Size = New System.Drawing.Size(516, 49)
        Me.pcpExam05.TabIndex = 3
        '
        'pcpExamRandom
        '
        Me.pcpExamRandom.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpExamRandom.Checked = False
        Me.pcpExamRandom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpExamRandom.Location = New System.Drawing.Point(16, 245)
        Me.pcpExamRandom.Name = "pcpExamRandom"
        Me.pcpExamRandom.Size = New System.Drawing.Size(516, 49)
        Me.pcpExamRandom.TabIndex = 3
        '
        'picMenuLeft
        '
        Me.picMenuLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.picMenuLeft.Location = New System.Drawing.Point(0, 0)
        Me.picMenuLeft.Name = "picMenuLeft"
        Me.picMenuLeft.Size = New System.Drawing.Size(310, 656)
        Me.picMenuLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picMenuLeft.TabIndex = 8
        Me.picMenuLeft.TabStop = False
        '
        'frmStartMenu
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1000, 655)
        Me.ClientSize = New System.Drawing.Size(1008, 694)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.pnlMenu)
        Me.Controls.Add(Me.picMenuLeft)
        Me.Controls.Add(Me.pnlFooter)
        Me.Name = "frmStartMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmStartMenu"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlMenu.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picExamHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlStart.ResumeLayout(False)
        Me.pnlOptionOutline.ResumeLayout(False)
        Me.pnlOption.ResumeLayout(False)
        Me.pnlExam.ResumeLayout(False)
        CType(Me.picMenuLeft, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents pbpStart As ucPictureButtonPanel
    Friend WithEvents chkUseTimeCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseResult As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseAnswer As System.Windows.Forms.CheckBox
	Friend WithEvents pcpExam01 As ucPictureCheckboxPanel
	Friend WithEvents pcpExam02 As ucPictureCheckboxPanel
	Friend WithEvents pcpExam03 As ucPictureCheckboxPanel
	Friend WithEvents pcpExam04 As ucPictureCheckboxPanel
	Friend WithEvents pcpExam05 As ucPictureCheckboxPanel
	Friend WithEvents pcpExamRandom As ucPictureCheckboxPanel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pbpAnswer As ucPictureButtonPanel
    Friend WithEvents pbpHistory As ucPictureButtonPanel
    Friend WithEvents pbpExit As ucPictureButtonPanel
    Friend WithEvents ttpHelp As System.Windows.Forms.ToolTip
    Friend WithEvents pnlMenu As System.Windows.Forms.Panel
    Friend WithEvents pbpUseAnswerHelp As ucPictureButtonPanel
    Friend WithEvents pbpUseResultHelp As ucPictureButtonPanel
    Friend WithEvents pbpUseTimeCountHelp As ucPictureButtonPanel
    Friend WithEvents picMenuLeft As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOption As System.Windows.Forms.Panel
    Friend WithEvents picExamHeader As System.Windows.Forms.PictureBox
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents pnlExam As System.Windows.Forms.Panel
    Friend WithEvents pnlTitle As System.Windows.Forms.Panel
    Friend WithEvents pnlStart As System.Windows.Forms.Panel
    Friend WithEvents pnlOptionOutline As System.Windows.Forms.Panel
    Friend WithEvents pbpStartOff As ucPictureButtonPanel
End Class
