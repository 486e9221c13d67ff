<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExam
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
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.pbpExit = New MOS2010.ucPictureButtonPanel
        Me.pbpResult = New MOS2010.ucPictureButtonPanel
        Me.pbpStop = New MOS2010.ucPictureButtonPanel
        Me.pbpAnswer = New MOS2010.ucPictureButtonPanel
        Me.pbpSkip = New MOS2010.ucPictureButtonPanel
        Me.pbpReset = New MOS2010.ucPictureButtonPanel
        Me.pbpNext = New MOS2010.ucPictureButtonPanel
        Me.pnlQuestNo = New System.Windows.Forms.Panel
        Me.lblSkip = New System.Windows.Forms.Label
        Me.lblQQty = New System.Windows.Forms.Label
        Me.lblQIndex = New System.Windows.Forms.Label
        Me.pcpBookMark = New MOS2010.ucPictureCheckboxPanel
        Me.pnlTime = New System.Windows.Forms.Panel
        Me.lblTime = New System.Windows.Forms.Label
        Me.pnlQuest = New System.Windows.Forms.Panel
        Me.rtbQuest = New System.Windows.Forms.RichTextBox
        Me.pnlResult = New System.Windows.Forms.Panel
        Me.lblResult3 = New System.Windows.Forms.Label
        Me.lblResult2 = New System.Windows.Forms.Label
        Me.lblResult1 = New System.Windows.Forms.Label
        Me.picResult = New System.Windows.Forms.PictureBox
        Me.timExamCount = New System.Windows.Forms.Timer(Me.components)
        Me.timOfficeSize = New System.Windows.Forms.Timer(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlQuestNo.SuspendLayout()
        Me.pnlTime.SuspendLayout()
        Me.pnlQuest.SuspendLayout()
        Me.pnlResult.SuspendLayout()
        CType(Me.picResult, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pbpExit)
        Me.pnlFooter.Controls.Add(Me.pbpResult)
        Me.pnlFooter.Controls.Add(Me.pbpStop)
        Me.pnlFooter.Controls.Add(Me.pbpAnswer)
        Me.pnlFooter.Controls.Add(Me.pbpSkip)
        Me.pnlFooter.Controls.Add(Me.pbpReset)
        Me.pnlFooter.Controls.Add(Me.pbpNext)
        Me.pnlFooter.Controls.Add(Me.pnlQuestNo)
        Me.pnlFooter.Controls.Add(Me.pcpBookMark)
        Me.pnlFooter.Controls.Add(Me.pnlTime)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 92)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.MaximumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.MinimumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1008, 38)
        Me.pnlFooter.TabIndex = 7
        '
        'pbpExit
        '
        Me.pbpExit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpExit.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpExit.Location = New System.Drawing.Point(658, 7)
        Me.pbpExit.Name = "pbpExit"
        Me.pbpExit.Size = New System.Drawing.Size(64, 26)
        Me.pbpExit.TabIndex = 6
        '
        'pbpResult
        '
        Me.pbpResult.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpResult.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpResult.Location = New System.Drawing.Point(273, 7)
        Me.pbpResult.Name = "pbpResult"
        Me.pbpResult.Size = New System.Drawing.Size(114, 26)
        Me.pbpResult.TabIndex = 6
        '
        'pbpStop
        '
        Me.pbpStop.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpStop.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpStop.Location = New System.Drawing.Point(727, 7)
        Me.pbpStop.Name = "pbpStop"
        Me.pbpStop.Size = New System.Drawing.Size(64, 26)
        Me.pbpStop.TabIndex = 6
        '
        'pbpAnswer
        '
        Me.pbpAnswer.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpAnswer.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpAnswer.Location = New System.Drawing.Point(392, 7)
        Me.pbpAnswer.Name = "pbpAnswer"
        Me.pbpAnswer.Size = New System.Drawing.Size(114, 26)
        Me.pbpAnswer.TabIndex = 6
        '
        'pbpSkip
        '
        Me.pbpSkip.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpSkip.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpSkip.Location = New System.Drawing.Point(796, 7)
        Me.pbpSkip.Name = "pbpSkip"
        Me.pbpSkip.Size = New System.Drawing.Size(64, 26)
        Me.pbpSkip.TabIndex = 6
        '
        'pbpReset
        '
        Me.pbpReset.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpReset.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpReset.Location = New System.Drawing.Point(865, 7)
        Me.pbpReset.Name = "pbpReset"
        Me.pbpReset.Size = New System.Drawing.Size(64, 26)
        Me.pbpReset.TabIndex = 6
        '
        'pbpNext
        '
        Me.pbpNext.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpNext.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpNext.Location = New System.Drawing.Point(934, 7)
        Me.pbpNext.Name = "pbpNext"
        Me.pbpNext.Size = New System.Drawing.Size(64, 26)
        Me.pbpNext.TabIndex = 6
        '
        'pnlQuestNo
        '
        Me.pnlQuestNo.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlQuestNo.Controls.Add(Me.lblSkip)
        Me.pnlQuestNo.Controls.Add(Me.lblQIndex)
        Me.pnlQuestNo.Controls.Add(Me.lblQQty)
        Me.pnlQuestNo.Location = New System.Drawing.Point(6, 7)
        Me.pnlQuestNo.Name = "pnlQuestNo"
        Me.pnlQuestNo.Size = New System.Drawing.Size(130, 24)
        Me.pnlQuestNo.TabIndex = 8
        '
        'lblSkip
        '
        Me.lblSkip.BackColor = System.Drawing.Color.Transparent
        Me.lblSkip.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSkip.ForeColor = System.Drawing.Color.White
        Me.lblSkip.Location = New System.Drawing.Point(50, 9)
        Me.lblSkip.Name = "lblSkip"
        Me.lblSkip.Size = New System.Drawing.Size(76, 12)
        Me.lblSkip.TabIndex = 7
        Me.lblSkip.Text = "(スキップ数 25)"
        Me.lblSkip.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'lblQQty
        '
        Me.lblQQty.BackColor = System.Drawing.Color.Transparent
        Me.lblQQty.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblQQty.ForeColor = System.Drawing.Color.White
        Me.lblQQty.Location = New System.Drawing.Point(23, 8)
        Me.lblQQty.Name = "lblQQty"
        Me.lblQQty.Size = New System.Drawing.Size(26, 13)
        Me.lblQQty.TabIndex = 7
        Me.lblQQty.Text = "/25"
        Me.lblQQty.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'lblQIndex
        '
        Me.lblQIndex.BackColor = System.Drawing.Color.Transparent
        Me.lblQIndex.Font = New System.Drawing.Font("ＭＳ ゴシック", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel)
        Me.lblQIndex.ForeColor = System.Drawing.Color.White
        Me.lblQIndex.Location = New System.Drawing.Point(5, 6)
        Me.lblQIndex.Name = "lblQIndex"
        Me.lblQIndex.Size = New System.Drawing.Size(23, 15)
        Me.lblQIndex.TabIndex = 7
        Me.lblQIndex.Text = "25"
        Me.lblQIndex.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'pcpBookMark
        '
        Me.pcpBookMark.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pcpBookMark.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpBookMark.Checked = False
        Me.pcpBookMark.Location = New System.Drawing.Point(511, 7)
        Me.pcpBookMark.Name = "pcpBookMark"
        Me.pcpBookMark.Size = New System.Drawing.Size(114, 26)
        Me.pcpBookMark.TabIndex = 10
        '
        'pnlTime
        '
        Me.pnlTime.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pnlTime.Controls.Add(Me.lblTime)
        Me.pnlTime.Location = New System.Drawing.Point(141, 7)
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.Size = New System.Drawing.Size(100, 24)
        Me.pnlTime.TabIndex = 9
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.White
        Me.lblTime.Location = New System.Drawing.Point(25, 6)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(50, 13)
        Me.lblTime.TabIndex = 7
        Me.lblTime.Text = "49:59"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlQuest
        '
        Me.pnlQuest.Controls.Add(Me.rtbQuest)
        Me.pnlQuest.Controls.Add(Me.pnlResult)
        Me.pnlQuest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlQuest.Location = New System.Drawing.Point(0, 0)
        Me.pnlQuest.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlQuest.Name = "pnlQuest"
        Me.pnlQuest.Size = New System.Drawing.Size(1008, 92)
        Me.pnlQuest.TabIndex = 8
        '
        'rtbQuest
        '
        Me.rtbQuest.BackColor = System.Drawing.SystemColors.Window
        Me.rtbQuest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbQuest.DetectUrls = False
        Me.rtbQuest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbQuest.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rtbQuest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rtbQuest.Location = New System.Drawing.Point(0, 0)
        Me.rtbQuest.Margin = New System.Windows.Forms.Padding(0)
        Me.rtbQuest.Name = "rtbQuest"
        Me.rtbQuest.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbQuest.Size = New System.Drawing.Size(857, 92)
        Me.rtbQuest.TabIndex = 7
        Me.rtbQuest.TabStop = False
        Me.rtbQuest.Text = ""
        '
        'pnlResult
        '
        Me.pnlResult.Controls.Add(Me.lblResult3)
        Me.pnlResult.Controls.Add(Me.lblResult2)
        Me.pnlResult.Controls.Add(Me.lblResult1)
        Me.pnlResult.Controls.Add(Me.picResult)
        Me.pnlResult.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlResult.Location = New System.Drawing.Point(857, 0)
        Me.pnlResult.MaximumSize = New System.Drawing.Size(151, 0)
        Me.pnlResult.MinimumSize = New System.Drawing.Size(151, 0)
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Size = New System.Drawing.Size(151, 92)
        Me.pnlResult.TabIndex = 8
        '
        'lblResult3
        '
        Me.lblResult3.AutoSize = True
        Me.lblResult3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult3.Location = New System.Drawing.Point(54, 74)
        Me.lblResult3.Name = "lblResult3"
        Me.lblResult3.Size = New System.Drawing.Size(43, 12)
        Me.lblResult3.TabIndex = 1
        Me.lblResult3.Text = "（3）　○"
        '
        'lblResult2
        '
        Me.lblResult2.AutoSize = True
        Me.lblResult2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult2.Location = New System.Drawing.Point(54, 56)
        Me.lblResult2.Name = "lblResult2"
        Me.lblResult2.Size = New System.Drawing.Size(43, 12)
        Me.lblResult2.TabIndex = 1
        Me.lblResult2.Text = "（2）　○"
        '
        'lblResult1
        '
        Me.lblResult1.AutoSize = True
        Me.lblResult1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult1.Location = New System.Drawing.Point(54, 38)
        Me.lblResult1.Name = "lblResult1"
        Me.lblResult1.Size = New System.Drawing.Size(43, 12)
        Me.lblResult1.TabIndex = 1
        Me.lblResult1.Text = "（1）　○"
        '
        'picResult
        '
        Me.picResult.Location = New System.Drawing.Point(11, 5)
        Me.picResult.Name = "picResult"
        Me.picResult.Size = New System.Drawing.Size(132, 28)
        Me.picResult.TabIndex = 0
        Me.picResult.TabStop = False
        '
        'timExamCount
        '
        Me.timExamCount.Interval = 500
        '
        'timOfficeSize
        '
        Me.timOfficeSize.Interval = 500
        '
        'frmExam
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1008, 0)
        Me.ClientSize = New System.Drawing.Size(1008, 130)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlQuest)
        Me.Controls.Add(Me.pnlFooter)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExam"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlQuestNo.ResumeLayout(False)
        Me.pnlTime.ResumeLayout(False)
        Me.pnlQuest.ResumeLayout(False)
        Me.pnlResult.ResumeLayout(False)
        Me.pnlResult.PerformLayout()
        CType(Me.picResult, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlQuest As System.Windows.Forms.Panel
    Friend WithEvents pbpExit As MOS2010.ucPictureButtonPanel
    Friend WithEvents lblTime As System.Windows.Forms.Label
    Friend WithEvents lblSkip As System.Windows.Forms.Label
    Friend WithEvents lblQQty As System.Windows.Forms.Label
    Friend WithEvents lblQIndex As System.Windows.Forms.Label
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents pbpResult As MOS2010.ucPictureButtonPanel
    Friend WithEvents timExamCount As System.Windows.Forms.Timer
    Friend WithEvents pbpAnswer As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpNext As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpReset As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpSkip As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpStop As MOS2010.ucPictureButtonPanel
    Friend WithEvents pnlTime As System.Windows.Forms.Panel
    Friend WithEvents pnlQuestNo As System.Windows.Forms.Panel
    Friend WithEvents picResult As System.Windows.Forms.PictureBox
    Friend WithEvents lblResult3 As System.Windows.Forms.Label
    Friend WithEvents lblResult2 As System.Windows.Forms.Label
    Friend WithEvents lblResult1 As System.Windows.Forms.Label
    Friend WithEvents pcpBookMark As MOS2010.ucPictureCheckboxPanel
    Friend WithEvents rtbQuest As System.Windows.Forms.RichTextBox
    Friend WithEvents timOfficeSize As System.Windows.Forms.Timer
End Class
