<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintResult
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlQuestList = New System.Windows.Forms.Panel
        Me.Label15 = New System.Windows.Forms.Label
        Me.pnlStandardList = New System.Windows.Forms.Panel
        Me.picRadar = New System.Windows.Forms.PictureBox
        Me.chkUseAnswer = New System.Windows.Forms.CheckBox
        Me.chkUseResult = New System.Windows.Forms.CheckBox
        Me.chkUseTimeCount = New System.Windows.Forms.CheckBox
        Me.lblStartDate = New System.Windows.Forms.Label
        Me.lblExamTime = New System.Windows.Forms.Label
        Me.lblReviewTime = New System.Windows.Forms.Label
        Me.lblReviewTimeName = New System.Windows.Forms.Label
        Me.lblExamTimeName = New System.Windows.Forms.Label
        Me.lblStartDateName = New System.Windows.Forms.Label
        Me.lblQuest = New System.Windows.Forms.Label
        Me.lblStandard = New System.Windows.Forms.Label
        Me.lblAppName = New System.Windows.Forms.Label
        Me.lblSelectExam = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblExamRate = New System.Windows.Forms.Label
        Me.lblExamRatePercent = New System.Windows.Forms.Label
        Me.pnlQuestListHeader = New System.Windows.Forms.Panel
        Me.lblLine4 = New System.Windows.Forms.Label
        Me.lblLine3 = New System.Windows.Forms.Label
        Me.lblLine2 = New System.Windows.Forms.Label
        Me.lblLine1 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.lblResult3 = New System.Windows.Forms.Label
        Me.lblStandard3 = New System.Windows.Forms.Label
        Me.lblResult2 = New System.Windows.Forms.Label
        Me.lblStandard2 = New System.Windows.Forms.Label
        Me.lblExamQuest = New System.Windows.Forms.Label
        Me.lblMemo = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblResult1 = New System.Windows.Forms.Label
        Me.lblStandard1 = New System.Windows.Forms.Label
        Me.lblQuestName = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.lblLevelName = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.lblTextName = New System.Windows.Forms.Label
        Me.pnlPrint = New System.Windows.Forms.Panel
        Me.pnlQuestList.SuspendLayout()
        CType(Me.picRadar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlQuestListHeader.SuspendLayout()
        Me.pnlPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlQuestList
        '
        Me.pnlQuestList.Controls.Add(Me.Label15)
        Me.pnlQuestList.Location = New System.Drawing.Point(30, 565)
        Me.pnlQuestList.Name = "pnlQuestList"
        Me.pnlQuestList.Size = New System.Drawing.Size(900, 600)
        Me.pnlQuestList.TabIndex = 12
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.SteelBlue
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(0, 599)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.MaximumSize = New System.Drawing.Size(0, 1)
        Me.Label15.MinimumSize = New System.Drawing.Size(0, 1)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(900, 1)
        Me.Label15.TabIndex = 72
        '
        'pnlStandardList
        '
        Me.pnlStandardList.Location = New System.Drawing.Point(30, 230)
        Me.pnlStandardList.Name = "pnlStandardList"
        Me.pnlStandardList.Size = New System.Drawing.Size(500, 240)
        Me.pnlStandardList.TabIndex = 14
        '
        'picRadar
        '
        Me.picRadar.Location = New System.Drawing.Point(635, 230)
        Me.picRadar.Name = "picRadar"
        Me.picRadar.Size = New System.Drawing.Size(240, 240)
        Me.picRadar.TabIndex = 48
        Me.picRadar.TabStop = False
        '
        'chkUseAnswer
        '
        Me.chkUseAnswer.AutoCheck = False
        Me.chkUseAnswer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseAnswer.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseAnswer.ForeColor = System.Drawing.Color.Black
        Me.chkUseAnswer.Location = New System.Drawing.Point(650, 167)
        Me.chkUseAnswer.Name = "chkUseAnswer"
        Me.chkUseAnswer.Size = New System.Drawing.Size(260, 20)
        Me.chkUseAnswer.TabIndex = 23
        Me.chkUseAnswer.TabStop = False
        Me.chkUseAnswer.Text = "試験中に解答アニメを見る"
        Me.chkUseAnswer.UseVisualStyleBackColor = True
        '
        'chkUseResult
        '
        Me.chkUseResult.AutoCheck = False
        Me.chkUseResult.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseResult.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseResult.ForeColor = System.Drawing.Color.Black
        Me.chkUseResult.Location = New System.Drawing.Point(650, 142)
        Me.chkUseResult.Name = "chkUseResult"
        Me.chkUseResult.Size = New System.Drawing.Size(260, 20)
        Me.chkUseResult.TabIndex = 22
        Me.chkUseResult.TabStop = False
        Me.chkUseResult.Text = "試験中に採点する"
        Me.chkUseResult.UseVisualStyleBackColor = True
        '
        'chkUseTimeCount
        '
        Me.chkUseTimeCount.AutoCheck = False
        Me.chkUseTimeCount.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkUseTimeCount.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkUseTimeCount.ForeColor = System.Drawing.Color.Black
        Me.chkUseTimeCount.Location = New System.Drawing.Point(650, 115)
        Me.chkUseTimeCount.Name = "chkUseTimeCount"
        Me.chkUseTimeCount.Size = New System.Drawing.Size(260, 20)
        Me.chkUseTimeCount.TabIndex = 21
        Me.chkUseTimeCount.TabStop = False
        Me.chkUseTimeCount.Text = "試験時間をカウントしない"
        Me.chkUseTimeCount.UseVisualStyleBackColor = True
        '
        'lblStartDate
        '
        Me.lblStartDate.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStartDate.ForeColor = System.Drawing.Color.Black
        Me.lblStartDate.Location = New System.Drawing.Point(460, 119)
        Me.lblStartDate.Name = "lblStartDate"
        Me.lblStartDate.Size = New System.Drawing.Size(130, 18)
        Me.lblStartDate.TabIndex = 18
        Me.lblStartDate.Text = "2010.01.01"
        '
        'lblExamTime
        '
        Me.lblExamTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExamTime.ForeColor = System.Drawing.Color.Black
        Me.lblExamTime.Location = New System.Drawing.Point(460, 144)
        Me.lblExamTime.Name = "lblExamTime"
        Me.lblExamTime.Size = New System.Drawing.Size(130, 18)
        Me.lblExamTime.TabIndex = 19
        Me.lblExamTime.Text = "00:00"
        '
        'lblReviewTime
        '
        Me.lblReviewTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReviewTime.ForeColor = System.Drawing.Color.Black
        Me.lblReviewTime.Location = New System.Drawing.Point(460, 169)
        Me.lblReviewTime.Name = "lblReviewTime"
        Me.lblReviewTime.Size = New System.Drawing.Size(130, 18)
        Me.lblReviewTime.TabIndex = 20
        Me.lblReviewTime.Text = "00:00"
        '
        'lblReviewTimeName
        '
        Me.lblReviewTimeName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReviewTimeName.ForeColor = System.Drawing.Color.Black
        Me.lblReviewTimeName.Location = New System.Drawing.Point(365, 169)
        Me.lblReviewTimeName.Name = "lblReviewTimeName"
        Me.lblReviewTimeName.Size = New System.Drawing.Size(90, 18)
        Me.lblReviewTimeName.TabIndex = 17
        Me.lblReviewTimeName.Text = "復習時間"
        '
        'lblExamTimeName
        '
        Me.lblExamTimeName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExamTimeName.ForeColor = System.Drawing.Color.Black
        Me.lblExamTimeName.Location = New System.Drawing.Point(365, 144)
        Me.lblExamTimeName.Name = "lblExamTimeName"
        Me.lblExamTimeName.Size = New System.Drawing.Size(90, 18)
        Me.lblExamTimeName.TabIndex = 16
        Me.lblExamTimeName.Text = "試験時間"
        '
        'lblStartDateName
        '
        Me.lblStartDateName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStartDateName.ForeColor = System.Drawing.Color.Black
        Me.lblStartDateName.Location = New System.Drawing.Point(365, 119)
        Me.lblStartDateName.Name = "lblStartDateName"
        Me.lblStartDateName.Size = New System.Drawing.Size(90, 18)
        Me.lblStartDateName.TabIndex = 15
        Me.lblStartDateName.Text = "実施日"
        '
        'lblQuest
        '
        Me.lblQuest.BackColor = System.Drawing.Color.White
        Me.lblQuest.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuest.ForeColor = System.Drawing.Color.Black
        Me.lblQuest.Location = New System.Drawing.Point(2, 490)
        Me.lblQuest.Name = "lblQuest"
        Me.lblQuest.Size = New System.Drawing.Size(928, 20)
        Me.lblQuest.TabIndex = 56
        Me.lblQuest.Text = "■問題別詳細"
        '
        'lblStandard
        '
        Me.lblStandard.BackColor = System.Drawing.Color.White
        Me.lblStandard.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard.ForeColor = System.Drawing.Color.Black
        Me.lblStandard.Location = New System.Drawing.Point(2, 205)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Size = New System.Drawing.Size(928, 20)
        Me.lblStandard.TabIndex = 57
        Me.lblStandard.Text = "■内容評価基準別正答率"
        '
        'lblAppName
        '
        Me.lblAppName.BackColor = System.Drawing.Color.White
        Me.lblAppName.Font = New System.Drawing.Font("Verdana", 42.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAppName.ForeColor = System.Drawing.Color.Black
        Me.lblAppName.Location = New System.Drawing.Point(4, 10)
        Me.lblAppName.Name = "lblAppName"
        Me.lblAppName.Size = New System.Drawing.Size(590, 65)
        Me.lblAppName.TabIndex = 64
        Me.lblAppName.Text = "アプリケーション名"
        '
        'lblSelectExam
        '
        Me.lblSelectExam.BackColor = System.Drawing.Color.White
        Me.lblSelectExam.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelectExam.ForeColor = System.Drawing.Color.Black
        Me.lblSelectExam.Location = New System.Drawing.Point(140, 169)
        Me.lblSelectExam.Name = "lblSelectExam"
        Me.lblSelectExam.Size = New System.Drawing.Size(210, 18)
        Me.lblSelectExam.TabIndex = 68
        Me.lblSelectExam.Text = "試験名"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.White
        Me.Label11.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(27, 169)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(110, 18)
        Me.Label11.TabIndex = 69
        Me.Label11.Text = "選択試験"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblName.ForeColor = System.Drawing.Color.Black
        Me.lblName.Location = New System.Drawing.Point(12, 84)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(920, 20)
        Me.lblName.TabIndex = 15
        Me.lblName.Text = "名前"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.SteelBlue
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(0, 480)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(942, 2)
        Me.Label5.TabIndex = 70
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.SteelBlue
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 193)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(942, 2)
        Me.Label2.TabIndex = 71
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.SteelBlue
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(0, 109)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(942, 2)
        Me.Label3.TabIndex = 71
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.SteelBlue
        Me.Label6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(595, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(180, 45)
        Me.Label6.TabIndex = 65
        Me.Label6.Text = "試 験 結 果"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblExamRate
        '
        Me.lblExamRate.BackColor = System.Drawing.Color.White
        Me.lblExamRate.Font = New System.Drawing.Font("Verdana", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExamRate.ForeColor = System.Drawing.Color.Black
        Me.lblExamRate.Location = New System.Drawing.Point(780, 18)
        Me.lblExamRate.Name = "lblExamRate"
        Me.lblExamRate.Size = New System.Drawing.Size(132, 60)
        Me.lblExamRate.TabIndex = 64
        Me.lblExamRate.Text = "100"
        Me.lblExamRate.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblExamRatePercent
        '
        Me.lblExamRatePercent.BackColor = System.Drawing.Color.White
        Me.lblExamRatePercent.Font = New System.Drawing.Font("Verdana", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExamRatePercent.ForeColor = System.Drawing.Color.Black
        Me.lblExamRatePercent.Location = New System.Drawing.Point(900, 13)
        Me.lblExamRatePercent.Name = "lblExamRatePercent"
        Me.lblExamRatePercent.Size = New System.Drawing.Size(45, 60)
        Me.lblExamRatePercent.TabIndex = 64
        Me.lblExamRatePercent.Text = "%"
        Me.lblExamRatePercent.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'pnlQuestListHeader
        '
        Me.pnlQuestListHeader.Controls.Add(Me.Label4)
        Me.pnlQuestListHeader.Controls.Add(Me.Label1)
        Me.pnlQuestListHeader.Controls.Add(Me.lblLine4)
        Me.pnlQuestListHeader.Controls.Add(Me.lblLine3)
        Me.pnlQuestListHeader.Controls.Add(Me.lblLine2)
        Me.pnlQuestListHeader.Controls.Add(Me.lblLine1)
        Me.pnlQuestListHeader.Controls.Add(Me.Label10)
        Me.pnlQuestListHeader.Controls.Add(Me.Label9)
        Me.pnlQuestListHeader.Controls.Add(Me.lblResult3)
        Me.pnlQuestListHeader.Controls.Add(Me.lblStandard3)
        Me.pnlQuestListHeader.Controls.Add(Me.lblResult2)
        Me.pnlQuestListHeader.Controls.Add(Me.lblStandard2)
        Me.pnlQuestListHeader.Controls.Add(Me.lblExamQuest)
        Me.pnlQuestListHeader.Controls.Add(Me.lblMemo)
        Me.pnlQuestListHeader.Controls.Add(Me.lblResult1)
        Me.pnlQuestListHeader.Controls.Add(Me.lblStandard1)
        Me.pnlQuestListHeader.Controls.Add(Me.lblQuestName)
        Me.pnlQuestListHeader.Location = New System.Drawing.Point(30, 515)
        Me.pnlQuestListHeader.Name = "pnlQuestListHeader"
        Me.pnlQuestListHeader.Size = New System.Drawing.Size(900, 50)
        Me.pnlQuestListHeader.TabIndex = 12
        '
        'lblLine4
        '
        Me.lblLine4.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine4.Location = New System.Drawing.Point(510, 0)
        Me.lblLine4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine4.Name = "lblLine4"
        Me.lblLine4.Size = New System.Drawing.Size(1, 50)
        Me.lblLine4.TabIndex = 74
        '
        'lblLine3
        '
        Me.lblLine3.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine3.Location = New System.Drawing.Point(350, 0)
        Me.lblLine3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine3.Name = "lblLine3"
        Me.lblLine3.Size = New System.Drawing.Size(1, 50)
        Me.lblLine3.TabIndex = 73
        '
        'lblLine2
        '
        Me.lblLine2.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine2.Location = New System.Drawing.Point(220, 0)
        Me.lblLine2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(1, 50)
        Me.lblLine2.TabIndex = 73
        '
        'lblLine1
        '
        Me.lblLine1.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine1.Location = New System.Drawing.Point(100, 0)
        Me.lblLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(1, 50)
        Me.lblLine1.TabIndex = 73
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.SteelBlue
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(0, 49)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.MaximumSize = New System.Drawing.Size(0, 1)
        Me.Label10.MinimumSize = New System.Drawing.Size(0, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(900, 1)
        Me.Label10.TabIndex = 72
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.SteelBlue
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.MaximumSize = New System.Drawing.Size(0, 1)
        Me.Label9.MinimumSize = New System.Drawing.Size(0, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(900, 1)
        Me.Label9.TabIndex = 71
        '
        'lblResult3
        '
        Me.lblResult3.BackColor = System.Drawing.Color.White
        Me.lblResult3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult3.Location = New System.Drawing.Point(181, 28)
        Me.lblResult3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblResult3.Name = "lblResult3"
        Me.lblResult3.Size = New System.Drawing.Size(38, 18)
        Me.lblResult3.TabIndex = 35
        Me.lblResult3.Text = "(3)"
        Me.lblResult3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStandard3
        '
        Me.lblStandard3.BackColor = System.Drawing.Color.White
        Me.lblStandard3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard3.Location = New System.Drawing.Point(306, 28)
        Me.lblStandard3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStandard3.Name = "lblStandard3"
        Me.lblStandard3.Size = New System.Drawing.Size(38, 18)
        Me.lblStandard3.TabIndex = 36
        Me.lblStandard3.Text = "(3)"
        Me.lblStandard3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblResult2
        '
        Me.lblResult2.BackColor = System.Drawing.Color.White
        Me.lblResult2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult2.Location = New System.Drawing.Point(144, 28)
        Me.lblResult2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblResult2.Name = "lblResult2"
        Me.lblResult2.Size = New System.Drawing.Size(38, 18)
        Me.lblResult2.TabIndex = 34
        Me.lblResult2.Text = "(2)"
        Me.lblResult2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStandard2
        '
        Me.lblStandard2.BackColor = System.Drawing.Color.White
        Me.lblStandard2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard2.Location = New System.Drawing.Point(268, 28)
        Me.lblStandard2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStandard2.Name = "lblStandard2"
        Me.lblStandard2.Size = New System.Drawing.Size(38, 18)
        Me.lblStandard2.TabIndex = 33
        Me.lblStandard2.Text = "(2)"
        Me.lblStandard2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblExamQuest
        '
        Me.lblExamQuest.BackColor = System.Drawing.Color.White
        Me.lblExamQuest.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExamQuest.Location = New System.Drawing.Point(355, 6)
        Me.lblExamQuest.Margin = New System.Windows.Forms.Padding(0)
        Me.lblExamQuest.Name = "lblExamQuest"
        Me.lblExamQuest.Size = New System.Drawing.Size(150, 40)
        Me.lblExamQuest.TabIndex = 31
        Me.lblExamQuest.Text = "もとになる問題"
        Me.lblExamQuest.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMemo
        '
        Me.lblMemo.BackColor = System.Drawing.Color.White
        Me.lblMemo.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMemo.Location = New System.Drawing.Point(630, 6)
        Me.lblMemo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMemo.Name = "lblMemo"
        Me.lblMemo.Size = New System.Drawing.Size(130, 40)
        Me.lblMemo.TabIndex = 31
        Me.lblMemo.Text = "メモ欄"
        Me.lblMemo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(220, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 18)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "内容評価基準"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(110, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 18)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "採点結果"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblResult1
        '
        Me.lblResult1.BackColor = System.Drawing.Color.White
        Me.lblResult1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult1.Location = New System.Drawing.Point(106, 28)
        Me.lblResult1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblResult1.Name = "lblResult1"
        Me.lblResult1.Size = New System.Drawing.Size(38, 18)
        Me.lblResult1.TabIndex = 31
        Me.lblResult1.Text = "(1)"
        Me.lblResult1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblStandard1
        '
        Me.lblStandard1.BackColor = System.Drawing.Color.White
        Me.lblStandard1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard1.Location = New System.Drawing.Point(230, 28)
        Me.lblStandard1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblStandard1.Name = "lblStandard1"
        Me.lblStandard1.Size = New System.Drawing.Size(38, 18)
        Me.lblStandard1.TabIndex = 32
        Me.lblStandard1.Text = "(1)"
        Me.lblStandard1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblQuestName
        '
        Me.lblQuestName.BackColor = System.Drawing.Color.White
        Me.lblQuestName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuestName.Location = New System.Drawing.Point(9, 6)
        Me.lblQuestName.Name = "lblQuestName"
        Me.lblQuestName.Size = New System.Drawing.Size(84, 40)
        Me.lblQuestName.TabIndex = 30
        Me.lblQuestName.Text = "問題"
        Me.lblQuestName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.White
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(27, 144)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(110, 18)
        Me.Label16.TabIndex = 69
        Me.Label16.Text = "試験レベル"
        '
        'lblLevelName
        '
        Me.lblLevelName.BackColor = System.Drawing.Color.White
        Me.lblLevelName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLevelName.ForeColor = System.Drawing.Color.Black
        Me.lblLevelName.Location = New System.Drawing.Point(140, 144)
        Me.lblLevelName.Name = "lblLevelName"
        Me.lblLevelName.Size = New System.Drawing.Size(210, 18)
        Me.lblLevelName.TabIndex = 68
        Me.lblLevelName.Text = "試験レベル名"
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.White
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(27, 119)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(110, 18)
        Me.Label18.TabIndex = 69
        Me.Label18.Text = "試験科目"
        '
        'lblTextName
        '
        Me.lblTextName.BackColor = System.Drawing.Color.White
        Me.lblTextName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTextName.ForeColor = System.Drawing.Color.Black
        Me.lblTextName.Location = New System.Drawing.Point(140, 119)
        Me.lblTextName.Name = "lblTextName"
        Me.lblTextName.Size = New System.Drawing.Size(210, 18)
        Me.lblTextName.TabIndex = 68
        Me.lblTextName.Text = "試験科目名"
        '
        'pnlPrint
        '
        Me.pnlPrint.Controls.Add(Me.lblAppName)
        Me.pnlPrint.Controls.Add(Me.Label6)
        Me.pnlPrint.Controls.Add(Me.pnlStandardList)
        Me.pnlPrint.Controls.Add(Me.pnlQuestList)
        Me.pnlPrint.Controls.Add(Me.lblExamRate)
        Me.pnlPrint.Controls.Add(Me.pnlQuestListHeader)
        Me.pnlPrint.Controls.Add(Me.Label3)
        Me.pnlPrint.Controls.Add(Me.lblStartDateName)
        Me.pnlPrint.Controls.Add(Me.Label2)
        Me.pnlPrint.Controls.Add(Me.lblName)
        Me.pnlPrint.Controls.Add(Me.Label5)
        Me.pnlPrint.Controls.Add(Me.lblExamTimeName)
        Me.pnlPrint.Controls.Add(Me.lblTextName)
        Me.pnlPrint.Controls.Add(Me.lblReviewTimeName)
        Me.pnlPrint.Controls.Add(Me.Label18)
        Me.pnlPrint.Controls.Add(Me.lblReviewTime)
        Me.pnlPrint.Controls.Add(Me.lblLevelName)
        Me.pnlPrint.Controls.Add(Me.lblExamTime)
        Me.pnlPrint.Controls.Add(Me.Label16)
        Me.pnlPrint.Controls.Add(Me.lblStartDate)
        Me.pnlPrint.Controls.Add(Me.lblSelectExam)
        Me.pnlPrint.Controls.Add(Me.chkUseTimeCount)
        Me.pnlPrint.Controls.Add(Me.Label11)
        Me.pnlPrint.Controls.Add(Me.chkUseResult)
        Me.pnlPrint.Controls.Add(Me.chkUseAnswer)
        Me.pnlPrint.Controls.Add(Me.lblStandard)
        Me.pnlPrint.Controls.Add(Me.picRadar)
        Me.pnlPrint.Controls.Add(Me.lblQuest)
        Me.pnlPrint.Controls.Add(Me.lblExamRatePercent)
        Me.pnlPrint.Location = New System.Drawing.Point(0, 0)
        Me.pnlPrint.Name = "pnlPrint"
        Me.pnlPrint.Size = New System.Drawing.Size(945, 1170)
        Me.pnlPrint.TabIndex = 72
        '
        'frmPrintResult
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(945, 1170)
        Me.Controls.Add(Me.pnlPrint)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPrintResult"
        Me.Text = "frmPrintResult"
        Me.pnlQuestList.ResumeLayout(False)
        CType(Me.picRadar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlQuestListHeader.ResumeLayout(False)
        Me.pnlPrint.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlQuestList As System.Windows.Forms.Panel
    Friend WithEvents pnlStandardList As System.Windows.Forms.Panel
    Friend WithEvents chkUseAnswer As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseResult As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseTimeCount As System.Windows.Forms.CheckBox
    Friend WithEvents lblStartDate As System.Windows.Forms.Label
    Friend WithEvents lblExamTime As System.Windows.Forms.Label
    Friend WithEvents lblReviewTime As System.Windows.Forms.Label
    Friend WithEvents lblReviewTimeName As System.Windows.Forms.Label
    Friend WithEvents lblExamTimeName As System.Windows.Forms.Label
    Friend WithEvents lblStartDateName As System.Windows.Forms.Label
    Friend WithEvents picRadar As System.Windows.Forms.PictureBox
    Friend WithEvents lblQuest As System.Windows.Forms.Label
    Friend WithEvents lblStandard As System.Windows.Forms.Label
    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents lblSelectExam As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblExamRate As System.Windows.Forms.Label
    Friend WithEvents lblExamRatePercent As System.Windows.Forms.Label
    Friend WithEvents pnlQuestListHeader As System.Windows.Forms.Panel
    Friend WithEvents lblResult3 As System.Windows.Forms.Label
    Friend WithEvents lblStandard3 As System.Windows.Forms.Label
    Friend WithEvents lblResult2 As System.Windows.Forms.Label
    Friend WithEvents lblStandard2 As System.Windows.Forms.Label
    Friend WithEvents lblResult1 As System.Windows.Forms.Label
    Friend WithEvents lblStandard1 As System.Windows.Forms.Label
    Friend WithEvents lblQuestName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblLine3 As System.Windows.Forms.Label
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblMemo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lblLevelName As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblTextName As System.Windows.Forms.Label
    Friend WithEvents lblLine4 As System.Windows.Forms.Label
    Friend WithEvents lblExamQuest As System.Windows.Forms.Label
    Friend WithEvents pnlPrint As System.Windows.Forms.Panel
End Class
