<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResult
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
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.pnlQuestList1 = New System.Windows.Forms.Panel
        Me.pnlQuestList2 = New System.Windows.Forms.Panel
        Me.pnlStandardList = New System.Windows.Forms.Panel
        Me.lblStandardListLeftLine = New System.Windows.Forms.Label
        Me.lblStandardListRightLine = New System.Windows.Forms.Label
        Me.lblStandardListFooterLine = New System.Windows.Forms.Label
        Me.pnlStandardListHeader = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.picRadar = New System.Windows.Forms.PictureBox
        Me.picRate = New System.Windows.Forms.PictureBox
        Me.picExamName = New System.Windows.Forms.PictureBox
        Me.ttpHelp = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnlRate = New System.Windows.Forms.Panel
        Me.lblRateLeftLine = New System.Windows.Forms.Label
        Me.lblRateRightLine = New System.Windows.Forms.Label
        Me.lblRateFooterLine = New System.Windows.Forms.Label
        Me.picRateScale = New System.Windows.Forms.PictureBox
        Me.pnlRateHeader = New System.Windows.Forms.Panel
        Me.lblRateHeader = New System.Windows.Forms.Label
        Me.picRateHeaderLeft = New System.Windows.Forms.PictureBox
        Me.picRateHeaderRight = New System.Windows.Forms.PictureBox
        Me.lblRateHeaderFooterLine = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.pnlStatus = New System.Windows.Forms.Panel
        Me.lblExamTime = New System.Windows.Forms.Label
        Me.lblReviewTime = New System.Windows.Forms.Label
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.chkUseTimeCount = New System.Windows.Forms.CheckBox
        Me.chkUseResult = New System.Windows.Forms.CheckBox
        Me.chkUseAnswer = New System.Windows.Forms.CheckBox
        Me.lblHeadLine = New System.Windows.Forms.Label
        Me.picTitle = New System.Windows.Forms.PictureBox
        Me.pnlBody = New System.Windows.Forms.Panel
        Me.timRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.pbpExit = New MOS2010.ucPictureButtonPanel
        Me.pbpHistory = New MOS2010.ucPictureButtonPanel
        Me.pbpPrint = New MOS2010.ucPictureButtonPanel
        Me.pbpAnswer = New MOS2010.ucPictureButtonPanel
        Me.pbpReviewBookMark = New MOS2010.ucPictureButtonPanel
        Me.pbpReviewCheckOn = New MOS2010.ucPictureButtonPanel
        Me.pbpReviewMiss = New MOS2010.ucPictureButtonPanel
        Me.pbpStartMenu = New MOS2010.ucPictureButtonPanel
        Me.pnlStandardList.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        CType(Me.picRadar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picExamName, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRate.SuspendLayout()
        CType(Me.picRateScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRateHeader.SuspendLayout()
        CType(Me.picRateHeaderLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRateHeaderRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlHeader.SuspendLayout()
        Me.pnlStatus.SuspendLayout()
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBody.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlQuestList1
        '
        Me.pnlQuestList1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlQuestList1.Location = New System.Drawing.Point(9, 298)
        Me.pnlQuestList1.Name = "pnlQuestList1"
        Me.pnlQuestList1.Size = New System.Drawing.Size(492, 284)
        Me.pnlQuestList1.TabIndex = 10
        '
        'pnlQuestList2
        '
        Me.pnlQuestList2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlQuestList2.Location = New System.Drawing.Point(507, 298)
        Me.pnlQuestList2.Name = "pnlQuestList2"
        Me.pnlQuestList2.Size = New System.Drawing.Size(492, 284)
        Me.pnlQuestList2.TabIndex = 11
        '
        'pnlStandardList
        '
        Me.pnlStandardList.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlStandardList.Controls.Add(Me.lblStandardListLeftLine)
        Me.pnlStandardList.Controls.Add(Me.lblStandardListRightLine)
        Me.pnlStandardList.Controls.Add(Me.lblStandardListFooterLine)
        Me.pnlStandardList.Controls.Add(Me.pnlStandardListHeader)
        Me.pnlStandardList.Location = New System.Drawing.Point(348, 8)
        Me.pnlStandardList.Name = "pnlStandardList"
        Me.pnlStandardList.Size = New System.Drawing.Size(652, 258)
        Me.pnlStandardList.TabIndex = 9
        '
        'lblStandardListLeftLine
        '
        Me.lblStandardListLeftLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStandardListLeftLine.BackColor = System.Drawing.Color.Black
        Me.lblStandardListLeftLine.Location = New System.Drawing.Point(0, 27)
        Me.lblStandardListLeftLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblStandardListLeftLine.MinimumSize = New System.Drawing.Size(1, 15)
        Me.lblStandardListLeftLine.Name = "lblStandardListLeftLine"
        Me.lblStandardListLeftLine.Size = New System.Drawing.Size(1, 230)
        Me.lblStandardListLeftLine.TabIndex = 86
        '
        'lblStandardListRightLine
        '
        Me.lblStandardListRightLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStandardListRightLine.BackColor = System.Drawing.Color.Black
        Me.lblStandardListRightLine.Location = New System.Drawing.Point(651, 27)
        Me.lblStandardListRightLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblStandardListRightLine.MinimumSize = New System.Drawing.Size(1, 15)
        Me.lblStandardListRightLine.Name = "lblStandardListRightLine"
        Me.lblStandardListRightLine.Size = New System.Drawing.Size(1, 230)
        Me.lblStandardListRightLine.TabIndex = 85
        '
        'lblStandardListFooterLine
        '
        Me.lblStandardListFooterLine.BackColor = System.Drawing.Color.Black
        Me.lblStandardListFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStandardListFooterLine.Location = New System.Drawing.Point(0, 257)
        Me.lblStandardListFooterLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblStandardListFooterLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblStandardListFooterLine.Name = "lblStandardListFooterLine"
        Me.lblStandardListFooterLine.Size = New System.Drawing.Size(652, 1)
        Me.lblStandardListFooterLine.TabIndex = 81
        '
        'pnlStandardListHeader
        '
        Me.pnlStandardListHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStandardListHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlStandardListHeader.MaximumSize = New System.Drawing.Size(0, 27)
        Me.pnlStandardListHeader.MinimumSize = New System.Drawing.Size(0, 27)
        Me.pnlStandardListHeader.Name = "pnlStandardListHeader"
        Me.pnlStandardListHeader.Size = New System.Drawing.Size(652, 27)
        Me.pnlStandardListHeader.TabIndex = 49
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pbpExit)
        Me.pnlFooter.Controls.Add(Me.pbpHistory)
        Me.pnlFooter.Controls.Add(Me.pbpPrint)
        Me.pnlFooter.Controls.Add(Me.pbpAnswer)
        Me.pnlFooter.Controls.Add(Me.pbpReviewBookMark)
        Me.pnlFooter.Controls.Add(Me.pbpReviewCheckOn)
        Me.pnlFooter.Controls.Add(Me.pbpReviewMiss)
        Me.pnlFooter.Controls.Add(Me.pbpStartMenu)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 656)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.MaximumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.MinimumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1008, 38)
        Me.pnlFooter.TabIndex = 44
        '
        'picRadar
        '
        Me.picRadar.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picRadar.Location = New System.Drawing.Point(1, 83)
        Me.picRadar.Name = "picRadar"
        Me.picRadar.Size = New System.Drawing.Size(328, 174)
        Me.picRadar.TabIndex = 46
        Me.picRadar.TabStop = False
        '
        'picRate
        '
        Me.picRate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picRate.Location = New System.Drawing.Point(10, 43)
        Me.picRate.Name = "picRate"
        Me.picRate.Size = New System.Drawing.Size(312, 40)
        Me.picRate.TabIndex = 47
        Me.picRate.TabStop = False
        '
        'picExamName
        '
        Me.picExamName.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picExamName.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.picExamName.Location = New System.Drawing.Point(13, 276)
        Me.picExamName.Name = "picExamName"
        Me.picExamName.Size = New System.Drawing.Size(132, 16)
        Me.picExamName.TabIndex = 48
        Me.picExamName.TabStop = False
        '
        'ttpHelp
        '
        Me.ttpHelp.AutomaticDelay = 0
        '
        'pnlRate
        '
        Me.pnlRate.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.pnlRate.Controls.Add(Me.lblRateLeftLine)
        Me.pnlRate.Controls.Add(Me.lblRateRightLine)
        Me.pnlRate.Controls.Add(Me.lblRateFooterLine)
        Me.pnlRate.Controls.Add(Me.picRateScale)
        Me.pnlRate.Controls.Add(Me.picRate)
        Me.pnlRate.Controls.Add(Me.picRadar)
        Me.pnlRate.Controls.Add(Me.pnlRateHeader)
        Me.pnlRate.Location = New System.Drawing.Point(9, 8)
        Me.pnlRate.Name = "pnlRate"
        Me.pnlRate.Size = New System.Drawing.Size(332, 258)
        Me.pnlRate.TabIndex = 49
        '
        'lblRateLeftLine
        '
        Me.lblRateLeftLine.BackColor = System.Drawing.Color.Black
        Me.lblRateLeftLine.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblRateLeftLine.Location = New System.Drawing.Point(0, 27)
        Me.lblRateLeftLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblRateLeftLine.MinimumSize = New System.Drawing.Size(1, 15)
        Me.lblRateLeftLine.Name = "lblRateLeftLine"
        Me.lblRateLeftLine.Size = New System.Drawing.Size(1, 230)
        Me.lblRateLeftLine.TabIndex = 85
        '
        'lblRateRightLine
        '
        Me.lblRateRightLine.BackColor = System.Drawing.Color.Black
        Me.lblRateRightLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRateRightLine.Location = New System.Drawing.Point(331, 27)
        Me.lblRateRightLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblRateRightLine.MinimumSize = New System.Drawing.Size(1, 15)
        Me.lblRateRightLine.Name = "lblRateRightLine"
        Me.lblRateRightLine.Size = New System.Drawing.Size(1, 230)
        Me.lblRateRightLine.TabIndex = 84
        '
        'lblRateFooterLine
        '
        Me.lblRateFooterLine.BackColor = System.Drawing.Color.Black
        Me.lblRateFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblRateFooterLine.Location = New System.Drawing.Point(0, 257)
        Me.lblRateFooterLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblRateFooterLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblRateFooterLine.Name = "lblRateFooterLine"
        Me.lblRateFooterLine.Size = New System.Drawing.Size(332, 1)
        Me.lblRateFooterLine.TabIndex = 82
        '
        'picRateScale
        '
        Me.picRateScale.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picRateScale.Location = New System.Drawing.Point(10, 27)
        Me.picRateScale.Name = "picRateScale"
        Me.picRateScale.Size = New System.Drawing.Size(312, 16)
        Me.picRateScale.TabIndex = 47
        Me.picRateScale.TabStop = False
        '
        'pnlRateHeader
        '
        Me.pnlRateHeader.Controls.Add(Me.lblRateHeader)
        Me.pnlRateHeader.Controls.Add(Me.picRateHeaderLeft)
        Me.pnlRateHeader.Controls.Add(Me.picRateHeaderRight)
        Me.pnlRateHeader.Controls.Add(Me.lblRateHeaderFooterLine)
        Me.pnlRateHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRateHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlRateHeader.MaximumSize = New System.Drawing.Size(0, 27)
        Me.pnlRateHeader.MinimumSize = New System.Drawing.Size(0, 27)
        Me.pnlRateHeader.Name = "pnlRateHeader"
        Me.pnlRateHeader.Size = New System.Drawing.Size(332, 27)
        Me.pnlRateHeader.TabIndex = 48
        '
        'lblRateHeader
        '
        Me.lblRateHeader.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblRateHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblRateHeader.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRateHeader.ForeColor = System.Drawing.Color.White
        Me.lblRateHeader.Location = New System.Drawing.Point(8, 0)
        Me.lblRateHeader.Name = "lblRateHeader"
        Me.lblRateHeader.Size = New System.Drawing.Size(316, 26)
        Me.lblRateHeader.TabIndex = 4
        Me.lblRateHeader.Text = "正答率"
        Me.lblRateHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picRateHeaderLeft
        '
        Me.picRateHeaderLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.picRateHeaderLeft.Location = New System.Drawing.Point(0, 0)
        Me.picRateHeaderLeft.Name = "picRateHeaderLeft"
        Me.picRateHeaderLeft.Size = New System.Drawing.Size(8, 26)
        Me.picRateHeaderLeft.TabIndex = 3
        Me.picRateHeaderLeft.TabStop = False
        '
        'picRateHeaderRight
        '
        Me.picRateHeaderRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.picRateHeaderRight.Location = New System.Drawing.Point(324, 0)
        Me.picRateHeaderRight.Name = "picRateHeaderRight"
        Me.picRateHeaderRight.Size = New System.Drawing.Size(8, 26)
        Me.picRateHeaderRight.TabIndex = 2
        Me.picRateHeaderRight.TabStop = False
        '
        'lblRateHeaderFooterLine
        '
        Me.lblRateHeaderFooterLine.BackColor = System.Drawing.Color.Black
        Me.lblRateHeaderFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblRateHeaderFooterLine.Location = New System.Drawing.Point(0, 26)
        Me.lblRateHeaderFooterLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblRateHeaderFooterLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblRateHeaderFooterLine.Name = "lblRateHeaderFooterLine"
        Me.lblRateHeaderFooterLine.Size = New System.Drawing.Size(332, 1)
        Me.lblRateHeaderFooterLine.TabIndex = 81
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.pnlStatus)
        Me.pnlHeader.Controls.Add(Me.lblHeadLine)
        Me.pnlHeader.Controls.Add(Me.picTitle)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.MaximumSize = New System.Drawing.Size(0, 72)
        Me.pnlHeader.MinimumSize = New System.Drawing.Size(0, 72)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1008, 72)
        Me.pnlHeader.TabIndex = 50
        '
        'pnlStatus
        '
        Me.pnlStatus.Controls.Add(Me.lblExamTime)
        Me.pnlStatus.Controls.Add(Me.lblReviewTime)
        Me.pnlStatus.Controls.Add(Me.lblStartDate)
        Me.pnlStatus.Controls.Add(Me.chkUseTimeCount)
        Me.pnlStatus.Controls.Add(Me.chkUseResult)
        Me.pnlStatus.Controls.Add(Me.chkUseAnswer)
        Me.pnlStatus.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlStatus.Location = New System.Drawing.Point(608, 0)
        Me.pnlStatus.MaximumSize = New System.Drawing.Size(400, 71)
        Me.pnlStatus.MinimumSize = New System.Drawing.Size(400, 71)
        Me.pnlStatus.Name = "pnlStatus"
        Me.pnlStatus.Size = New System.Drawing.Size(400, 71)
        Me.pnlStatus.TabIndex = 1
        '
        'lblExamTime
        '
        Me.lblExamTime.BackColor = System.Drawing.Color.White
        Me.lblExamTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblExamTime.ForeColor = System.Drawing.Color.Black
        Me.lblExamTime.Location = New System.Drawing.Point(70, 32)
        Me.lblExamTime.Name = "lblExamTime"
        Me.lblExamTime.Size = New System.Drawing.Size(100, 13)
        Me.lblExamTime.TabIndex = 4
        Me.lblExamTime.Text = "00:00"
        '
        'lblReviewTime
        '
        Me.lblReviewTime.BackColor = System.Drawing.Color.White
        Me.lblReviewTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblReviewTime.ForeColor = System.Drawing.Color.Black
        Me.lblReviewTime.Location = New System.Drawing.Point(70, 51)
        Me.lblReviewTime.Name = "lblReviewTime"
        Me.lblReviewTime.Size = New System.Drawing.Size(100, 13)
        Me.lblReviewTime.TabIndex = 5
        Me.lblReviewTime.Text = "00:00"
        '
        'lblStartDate
        '
        Me.lblStartDate.BackColor = System.Drawing.Color.White
        Me.lblStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(70, 13)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(100, 13)
        Me.lblStartDate.TabIndex = 3
        Me.lblStartDate.Text = "2010.01.01"
        '
        'chkUseTimeCount
        '
        Me.chkUseTimeCount.AutoCheck = False
        Me.chkUseTimeCount.BackColor = System.Drawing.Color.White
        Me.chkUseTimeCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseTimeCount.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseTimeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseTimeCount.Location = New System.Drawing.Point(197, 13)
        Me.chkUseTimeCount.Name = "chkUseTimeCount"
        Me.chkUseTimeCount.Size = New System.Drawing.Size(12, 12)
        Me.chkUseTimeCount.TabIndex = 6
        Me.chkUseTimeCount.TabStop = False
        Me.chkUseTimeCount.UseVisualStyleBackColor = False
        '
        'chkUseResult
        '
        Me.chkUseResult.AutoCheck = False
        Me.chkUseResult.BackColor = System.Drawing.Color.White
        Me.chkUseResult.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseResult.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseResult.Location = New System.Drawing.Point(197, 31)
        Me.chkUseResult.Name = "chkUseResult"
        Me.chkUseResult.Size = New System.Drawing.Size(12, 12)
        Me.chkUseResult.TabIndex = 7
        Me.chkUseResult.TabStop = False
        Me.chkUseResult.UseVisualStyleBackColor = False
        '
        'chkUseAnswer
        '
        Me.chkUseAnswer.AutoCheck = False
        Me.chkUseAnswer.BackColor = System.Drawing.Color.White
        Me.chkUseAnswer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseAnswer.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseAnswer.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.chkUseAnswer.Location = New System.Drawing.Point(197, 50)
        Me.chkUseAnswer.Name = "chkUseAnswer"
        Me.chkUseAnswer.Size = New System.Drawing.Size(12, 12)
        Me.chkUseAnswer.TabIndex = 8
        Me.chkUseAnswer.TabStop = False
        Me.chkUseAnswer.UseVisualStyleBackColor = False
        '
        'lblHeadLine
        '
        Me.lblHeadLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblHeadLine.Location = New System.Drawing.Point(0, 71)
        Me.lblHeadLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblHeadLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblHeadLine.Name = "lblHeadLine"
        Me.lblHeadLine.Size = New System.Drawing.Size(1008, 1)
        Me.lblHeadLine.TabIndex = 51
        '
        'picTitle
        '
        Me.picTitle.Location = New System.Drawing.Point(0, 0)
        Me.picTitle.MaximumSize = New System.Drawing.Size(170, 71)
        Me.picTitle.MinimumSize = New System.Drawing.Size(170, 71)
        Me.picTitle.Name = "picTitle"
        Me.picTitle.Size = New System.Drawing.Size(170, 71)
        Me.picTitle.TabIndex = 0
        Me.picTitle.TabStop = False
        '
        'pnlBody
        '
        Me.pnlBody.Controls.Add(Me.pnlRate)
        Me.pnlBody.Controls.Add(Me.picExamName)
        Me.pnlBody.Controls.Add(Me.pnlQuestList1)
        Me.pnlBody.Controls.Add(Me.pnlQuestList2)
        Me.pnlBody.Controls.Add(Me.pnlStandardList)
        Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBody.Location = New System.Drawing.Point(0, 72)
        Me.pnlBody.Name = "pnlBody"
        Me.pnlBody.Size = New System.Drawing.Size(1008, 584)
        Me.pnlBody.TabIndex = 51
        '
        'pbpExit
        '
        Me.pbpExit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpExit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpExit.Location = New System.Drawing.Point(936, 6)
        Me.pbpExit.Name = "pbpExit"
        Me.pbpExit.Size = New System.Drawing.Size(64, 26)
        Me.pbpExit.TabIndex = 7
        '
        'pbpHistory
        '
        Me.pbpHistory.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpHistory.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpHistory.Location = New System.Drawing.Point(817, 6)
        Me.pbpHistory.Name = "pbpHistory"
        Me.pbpHistory.Size = New System.Drawing.Size(114, 26)
        Me.pbpHistory.TabIndex = 7
        '
        'pbpPrint
        '
        Me.pbpPrint.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpPrint.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpPrint.Location = New System.Drawing.Point(546, 6)
        Me.pbpPrint.Name = "pbpPrint"
        Me.pbpPrint.Size = New System.Drawing.Size(114, 26)
        Me.pbpPrint.TabIndex = 5
        '
        'pbpAnswer
        '
        Me.pbpAnswer.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpAnswer.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpAnswer.Location = New System.Drawing.Point(427, 6)
        Me.pbpAnswer.Name = "pbpAnswer"
        Me.pbpAnswer.Size = New System.Drawing.Size(114, 26)
        Me.pbpAnswer.TabIndex = 5
        '
        'pbpReviewBookMark
        '
        Me.pbpReviewBookMark.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpReviewBookMark.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpReviewBookMark.Location = New System.Drawing.Point(288, 6)
        Me.pbpReviewBookMark.Name = "pbpReviewBookMark"
        Me.pbpReviewBookMark.Size = New System.Drawing.Size(134, 26)
        Me.pbpReviewBookMark.TabIndex = 5
        '
        'pbpReviewCheckOn
        '
        Me.pbpReviewCheckOn.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpReviewCheckOn.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpReviewCheckOn.Location = New System.Drawing.Point(149, 6)
        Me.pbpReviewCheckOn.Name = "pbpReviewCheckOn"
        Me.pbpReviewCheckOn.Size = New System.Drawing.Size(134, 26)
        Me.pbpReviewCheckOn.TabIndex = 5
        '
        'pbpReviewMiss
        '
        Me.pbpReviewMiss.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pbpReviewMiss.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpReviewMiss.Location = New System.Drawing.Point(10, 6)
        Me.pbpReviewMiss.Name = "pbpReviewMiss"
        Me.pbpReviewMiss.Size = New System.Drawing.Size(134, 26)
        Me.pbpReviewMiss.TabIndex = 5
        '
        'pbpStartMenu
        '
        Me.pbpStartMenu.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpStartMenu.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpStartMenu.Location = New System.Drawing.Point(698, 6)
        Me.pbpStartMenu.Name = "pbpStartMenu"
        Me.pbpStartMenu.Size = New System.Drawing.Size(114, 26)
        Me.pbpStartMenu.TabIndex = 0
        '
        'frmResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1000, 655)
        Me.ClientSize = New System.Drawing.Size(1008, 694)
        Me.Controls.Add(Me.pnlBody)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Name = "frmResult"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmResult"
        Me.pnlStandardList.ResumeLayout(False)
        Me.pnlFooter.ResumeLayout(False)
        CType(Me.picRadar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picExamName, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRate.ResumeLayout(False)
        CType(Me.picRateScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRateHeader.ResumeLayout(False)
        CType(Me.picRateHeaderLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRateHeaderRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlStatus.ResumeLayout(False)
        CType(Me.picTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBody.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlQuestList1 As System.Windows.Forms.Panel
    Friend WithEvents pnlQuestList2 As System.Windows.Forms.Panel
    Friend WithEvents pnlStandardList As System.Windows.Forms.Panel
    Friend WithEvents pbpStartMenu As MOS2010.ucPictureButtonPanel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pbpReviewMiss As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpHistory As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpPrint As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpAnswer As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpReviewBookMark As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpReviewCheckOn As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpExit As MOS2010.ucPictureButtonPanel
    Friend WithEvents picRadar As System.Windows.Forms.PictureBox
    Friend WithEvents picRate As System.Windows.Forms.PictureBox
    Friend WithEvents picExamName As System.Windows.Forms.PictureBox
    Friend WithEvents ttpHelp As System.Windows.Forms.ToolTip
    Friend WithEvents pnlRate As System.Windows.Forms.Panel
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblReviewTime As System.Windows.Forms.Label
    Friend WithEvents lblExamTime As System.Windows.Forms.Label
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents chkUseTimeCount As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseResult As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseAnswer As System.Windows.Forms.CheckBox
    Friend WithEvents picTitle As System.Windows.Forms.PictureBox
    Friend WithEvents pnlStatus As System.Windows.Forms.Panel
    Friend WithEvents pnlBody As System.Windows.Forms.Panel
    Friend WithEvents pnlRateHeader As System.Windows.Forms.Panel
    Friend WithEvents lblRateHeader As System.Windows.Forms.Label
    Friend WithEvents picRateHeaderLeft As System.Windows.Forms.PictureBox
    Friend WithEvents picRateHeaderRight As System.Windows.Forms.PictureBox
    Friend WithEvents pnlStandardListHeader As System.Windows.Forms.Panel
    Friend WithEvents lblRateHeaderFooterLine As System.Windows.Forms.Label
    Friend WithEvents lblStandardListFooterLine As System.Windows.Forms.Label
    Friend WithEvents lblRateFooterLine As System.Windows.Forms.Label
    Friend WithEvents lblRateLeftLine As System.Windows.Forms.Label
    Friend WithEvents lblRateRightLine As System.Windows.Forms.Label
    Friend WithEvents picRateScale As System.Windows.Forms.PictureBox
    Friend WithEvents lblStandardListLeftLine As System.Windows.Forms.Label
    Friend WithEvents lblStandardListRightLine As System.Windows.Forms.Label
    Friend WithEvents timRefresh As System.Windows.Forms.Timer
    Friend WithEvents lblHeadLine As System.Windows.Forms.Label
End Class
