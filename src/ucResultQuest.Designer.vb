<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucResultQuest
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.lblStandard3 = New System.Windows.Forms.Label
        Me.lblStandard2 = New System.Windows.Forms.Label
        Me.cbReview = New System.Windows.Forms.CheckBox
        Me.lblStandard1 = New System.Windows.Forms.Label
        Me.lblQuestName = New System.Windows.Forms.Label
        Me.picBookMark = New System.Windows.Forms.PictureBox
        Me.pnlResult = New System.Windows.Forms.Panel
        Me.pbpResult1 = New MOS2010.ucPictureButtonPanel
        Me.pbpResult3 = New MOS2010.ucPictureButtonPanel
        Me.pbpResult2 = New MOS2010.ucPictureButtonPanel
        Me.pnlStandard = New System.Windows.Forms.Panel
        Me.pnlReview = New System.Windows.Forms.Panel
        Me.pnlBookMark = New System.Windows.Forms.Panel
        Me.lblFooterLine = New System.Windows.Forms.Label
        Me.lblLeftLine = New System.Windows.Forms.Label
        Me.lblRightLine = New System.Windows.Forms.Label
        CType(Me.picBookMark, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlResult.SuspendLayout()
        Me.pnlStandard.SuspendLayout()
        Me.pnlReview.SuspendLayout()
        Me.pnlBookMark.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStandard3
        '
        Me.lblStandard3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStandard3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblStandard3.Location = New System.Drawing.Point(86, 3)
        Me.lblStandard3.Name = "lblStandard3"
        Me.lblStandard3.Size = New System.Drawing.Size(17, 13)
        Me.lblStandard3.TabIndex = 28
        Me.lblStandard3.Text = "１"
        Me.lblStandard3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStandard3.Visible = False
        '
        'lblStandard2
        '
        Me.lblStandard2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStandard2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblStandard2.Location = New System.Drawing.Point(58, 3)
        Me.lblStandard2.Name = "lblStandard2"
        Me.lblStandard2.Size = New System.Drawing.Size(17, 13)
        Me.lblStandard2.TabIndex = 27
        Me.lblStandard2.Text = "１"
        Me.lblStandard2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStandard2.Visible = False
        '
        'cbReview
        '
        Me.cbReview.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cbReview.AutoSize = True
        Me.cbReview.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbReview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(76, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.cbReview.Location = New System.Drawing.Point(22, 3)
        Me.cbReview.Name = "cbReview"
        Me.cbReview.Size = New System.Drawing.Size(12, 11)
        Me.cbReview.TabIndex = 25
        Me.cbReview.UseVisualStyleBackColor = True
        '
        'lblStandard1
        '
        Me.lblStandard1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblStandard1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(128, Byte))
        Me.lblStandard1.Location = New System.Drawing.Point(30, 3)
        Me.lblStandard1.Name = "lblStandard1"
        Me.lblStandard1.Size = New System.Drawing.Size(17, 13)
        Me.lblStandard1.TabIndex = 24
        Me.lblStandard1.Text = "１"
        Me.lblStandard1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblStandard1.Visible = False
        '
        'lblQuestName
        '
        Me.lblQuestName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblQuestName.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblQuestName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuestName.Location = New System.Drawing.Point(26, 0)
        Me.lblQuestName.Name = "lblQuestName"
        Me.lblQuestName.Size = New System.Drawing.Size(58, 19)
        Me.lblQuestName.TabIndex = 23
        Me.lblQuestName.Text = "問題25"
        Me.lblQuestName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picBookMark
        '
        Me.picBookMark.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picBookMark.Location = New System.Drawing.Point(22, 3)
        Me.picBookMark.Name = "picBookMark"
        Me.picBookMark.Size = New System.Drawing.Size(12, 12)
        Me.picBookMark.TabIndex = 29
        Me.picBookMark.TabStop = False
        '
        'pnlResult
        '
        Me.pnlResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnlResult.Controls.Add(Me.pbpResult1)
        Me.pnlResult.Controls.Add(Me.pbpResult3)
        Me.pnlResult.Controls.Add(Me.pbpResult2)
        Me.pnlResult.Location = New System.Drawing.Point(88, 0)
        Me.pnlResult.Name = "pnlResult"
        Me.pnlResult.Size = New System.Drawing.Size(135, 19)
        Me.pnlResult.TabIndex = 75
        '
        'pbpResult1
        '
        Me.pbpResult1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpResult1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpResult1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpResult1.Location = New System.Drawing.Point(31, 3)
        Me.pbpResult1.Name = "pbpResult1"
        Me.pbpResult1.Size = New System.Drawing.Size(14, 13)
        Me.pbpResult1.TabIndex = 74
        Me.pbpResult1.Visible = False
        '
        'pbpResult3
        '
        Me.pbpResult3.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpResult3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpResult3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpResult3.Location = New System.Drawing.Point(85, 3)
        Me.pbpResult3.Name = "pbpResult3"
        Me.pbpResult3.Size = New System.Drawing.Size(14, 13)
        Me.pbpResult3.TabIndex = 74
        Me.pbpResult3.Visible = False
        '
        'pbpResult2
        '
        Me.pbpResult2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpResult2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpResult2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbpResult2.Location = New System.Drawing.Point(58, 3)
        Me.pbpResult2.Name = "pbpResult2"
        Me.pbpResult2.Size = New System.Drawing.Size(14, 13)
        Me.pbpResult2.TabIndex = 74
        Me.pbpResult2.Visible = False
        '
        'pnlStandard
        '
        Me.pnlStandard.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnlStandard.Controls.Add(Me.lblStandard2)
        Me.pnlStandard.Controls.Add(Me.lblStandard1)
        Me.pnlStandard.Controls.Add(Me.lblStandard3)
        Me.pnlStandard.Location = New System.Drawing.Point(226, 0)
        Me.pnlStandard.Name = "pnlStandard"
        Me.pnlStandard.Size = New System.Drawing.Size(135, 19)
        Me.pnlStandard.TabIndex = 76
        '
        'pnlReview
        '
        Me.pnlReview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.pnlReview.Controls.Add(Me.cbReview)
        Me.pnlReview.Location = New System.Drawing.Point(364, 0)
        Me.pnlReview.Name = "pnlReview"
        Me.pnlReview.Size = New System.Drawing.Size(60, 19)
        Me.pnlReview.TabIndex = 77
        '
        'pnlBookMark
        '
        Me.pnlBookMark.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBookMark.Controls.Add(Me.picBookMark)
        Me.pnlBookMark.Location = New System.Drawing.Point(427, 0)
        Me.pnlBookMark.Name = "pnlBookMark"
        Me.pnlBookMark.Size = New System.Drawing.Size(60, 19)
        Me.pnlBookMark.TabIndex = 78
        '
        'lblFooterLine
        '
        Me.lblFooterLine.BackColor = System.Drawing.Color.Black
        Me.lblFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooterLine.Location = New System.Drawing.Point(0, 18)
        Me.lblFooterLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblFooterLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblFooterLine.Name = "lblFooterLine"
        Me.lblFooterLine.Size = New System.Drawing.Size(492, 1)
        Me.lblFooterLine.TabIndex = 79
        '
        'lblLeftLine
        '
        Me.lblLeftLine.BackColor = System.Drawing.Color.Black
        Me.lblLeftLine.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLeftLine.Location = New System.Drawing.Point(0, 0)
        Me.lblLeftLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblLeftLine.MinimumSize = New System.Drawing.Size(1, 0)
        Me.lblLeftLine.Name = "lblLeftLine"
        Me.lblLeftLine.Size = New System.Drawing.Size(1, 18)
        Me.lblLeftLine.TabIndex = 80
        '
        'lblRightLine
        '
        Me.lblRightLine.BackColor = System.Drawing.Color.Black
        Me.lblRightLine.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblRightLine.Location = New System.Drawing.Point(491, 0)
        Me.lblRightLine.MaximumSize = New System.Drawing.Size(1, 0)
        Me.lblRightLine.MinimumSize = New System.Drawing.Size(1, 0)
        Me.lblRightLine.Name = "lblRightLine"
        Me.lblRightLine.Size = New System.Drawing.Size(1, 18)
        Me.lblRightLine.TabIndex = 81
        '
        'ucResultQuest
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblRightLine)
        Me.Controls.Add(Me.lblLeftLine)
        Me.Controls.Add(Me.lblFooterLine)
        Me.Controls.Add(Me.pnlBookMark)
        Me.Controls.Add(Me.pnlReview)
        Me.Controls.Add(Me.pnlStandard)
        Me.Controls.Add(Me.pnlResult)
        Me.Controls.Add(Me.lblQuestName)
        Me.Name = "ucResultQuest"
        Me.Size = New System.Drawing.Size(492, 19)
        CType(Me.picBookMark, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlResult.ResumeLayout(False)
        Me.pnlStandard.ResumeLayout(False)
        Me.pnlReview.ResumeLayout(False)
        Me.pnlReview.PerformLayout()
        Me.pnlBookMark.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStandard3 As System.Windows.Forms.Label
    Friend WithEvents lblStandard2 As System.Windows.Forms.Label
    Friend WithEvents cbReview As System.Windows.Forms.CheckBox
    Friend WithEvents lblStandard1 As System.Windows.Forms.Label
    Friend WithEvents lblQuestName As System.Windows.Forms.Label
    Friend WithEvents picBookMark As System.Windows.Forms.PictureBox
    Friend WithEvents pbpResult1 As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpResult2 As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpResult3 As MOS2010.ucPictureButtonPanel
    Friend WithEvents pnlResult As System.Windows.Forms.Panel
    Friend WithEvents pnlStandard As System.Windows.Forms.Panel
    Friend WithEvents pnlReview As System.Windows.Forms.Panel
    Friend WithEvents pnlBookMark As System.Windows.Forms.Panel
    Friend WithEvents lblFooterLine As System.Windows.Forms.Label
    Friend WithEvents lblLeftLine As System.Windows.Forms.Label
    Friend WithEvents lblRightLine As System.Windows.Forms.Label

End Class
