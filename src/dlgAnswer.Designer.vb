<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgAnswer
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
        Me.pnlQuestList = New System.Windows.Forms.Panel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.pcpAuto = New MOS2010.ucPictureCheckboxPanel
        Me.pcpSound = New MOS2010.ucPictureCheckboxPanel
        Me.pbpNext = New MOS2010.ucPictureButtonPanel
        Me.pbpPrev = New MOS2010.ucPictureButtonPanel
        Me.pbpClose = New MOS2010.ucPictureButtonPanel
        Me.rtbQuest = New System.Windows.Forms.RichTextBox
        Me.pnlQuest = New System.Windows.Forms.Panel
        Me.lblQuestHeaderLine = New System.Windows.Forms.Label
        Me.ucAnswer = New MOS2010.ucAnswer
        Me.pnlFooter.SuspendLayout()
        Me.pnlQuest.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlQuestList
        '
        Me.pnlQuestList.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlQuestList.Location = New System.Drawing.Point(0, 1)
        Me.pnlQuestList.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlQuestList.MaximumSize = New System.Drawing.Size(502, 94)
        Me.pnlQuestList.MinimumSize = New System.Drawing.Size(502, 94)
        Me.pnlQuestList.Name = "pnlQuestList"
        Me.pnlQuestList.Size = New System.Drawing.Size(502, 94)
        Me.pnlQuestList.TabIndex = 10
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pcpAuto)
        Me.pnlFooter.Controls.Add(Me.pcpSound)
        Me.pnlFooter.Controls.Add(Me.pbpNext)
        Me.pnlFooter.Controls.Add(Me.pbpPrev)
        Me.pnlFooter.Controls.Add(Me.pbpClose)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 662)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFooter.MaximumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.MinimumSize = New System.Drawing.Size(0, 38)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1010, 38)
        Me.pnlFooter.TabIndex = 44
        '
        'pcpAuto
        '
        Me.pcpAuto.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pcpAuto.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpAuto.Checked = True
        Me.pcpAuto.Location = New System.Drawing.Point(128, 6)
        Me.pcpAuto.Name = "pcpAuto"
        Me.pcpAuto.Size = New System.Drawing.Size(114, 26)
        Me.pcpAuto.TabIndex = 1
        '
        'pcpSound
        '
        Me.pcpSound.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.pcpSound.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpSound.Checked = True
        Me.pcpSound.Location = New System.Drawing.Point(10, 6)
        Me.pcpSound.Name = "pcpSound"
        Me.pcpSound.Size = New System.Drawing.Size(114, 26)
        Me.pcpSound.TabIndex = 1
        '
        'pbpNext
        '
        Me.pbpNext.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpNext.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpNext.Location = New System.Drawing.Point(508, 6)
        Me.pbpNext.Name = "pbpNext"
        Me.pbpNext.Size = New System.Drawing.Size(115, 26)
        Me.pbpNext.TabIndex = 0
        '
        'pbpPrev
        '
        Me.pbpPrev.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbpPrev.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpPrev.Location = New System.Drawing.Point(389, 6)
        Me.pbpPrev.Name = "pbpPrev"
        Me.pbpPrev.Size = New System.Drawing.Size(115, 26)
        Me.pbpPrev.TabIndex = 0
        '
        'pbpClose
        '
        Me.pbpClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.pbpClose.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pbpClose.Location = New System.Drawing.Point(917, 6)
        Me.pbpClose.Name = "pbpClose"
        Me.pbpClose.Size = New System.Drawing.Size(84, 26)
        Me.pbpClose.TabIndex = 0
        '
        'rtbQuest
        '
        Me.rtbQuest.BackColor = System.Drawing.SystemColors.Window
        Me.rtbQuest.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbQuest.DetectUrls = False
        Me.rtbQuest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbQuest.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel)
        Me.rtbQuest.ForeColor = System.Drawing.SystemColors.WindowText
        Me.rtbQuest.Location = New System.Drawing.Point(502, 1)
        Me.rtbQuest.Margin = New System.Windows.Forms.Padding(0)
        Me.rtbQuest.Name = "rtbQuest"
        Me.rtbQuest.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbQuest.Size = New System.Drawing.Size(508, 94)
        Me.rtbQuest.TabIndex = 46
        Me.rtbQuest.TabStop = False
        Me.rtbQuest.Text = ""
        '
        'pnlQuest
        '
        Me.pnlQuest.BackColor = System.Drawing.Color.White
        Me.pnlQuest.Controls.Add(Me.rtbQuest)
        Me.pnlQuest.Controls.Add(Me.pnlQuestList)
        Me.pnlQuest.Controls.Add(Me.lblQuestHeaderLine)
        Me.pnlQuest.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlQuest.Location = New System.Drawing.Point(0, 567)
        Me.pnlQuest.MaximumSize = New System.Drawing.Size(0, 95)
        Me.pnlQuest.MinimumSize = New System.Drawing.Size(0, 95)
        Me.pnlQuest.Name = "pnlQuest"
        Me.pnlQuest.Size = New System.Drawing.Size(1010, 95)
        Me.pnlQuest.TabIndex = 47
        '
        'lblQuestHeaderLine
        '
        Me.lblQuestHeaderLine.BackColor = System.Drawing.Color.Black
        Me.lblQuestHeaderLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblQuestHeaderLine.Location = New System.Drawing.Point(0, 0)
        Me.lblQuestHeaderLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblQuestHeaderLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblQuestHeaderLine.Name = "lblQuestHeaderLine"
        Me.lblQuestHeaderLine.Size = New System.Drawing.Size(1010, 1)
        Me.lblQuestHeaderLine.TabIndex = 82
        '
        'ucAnswer
        '
        Me.ucAnswer.BackColor = System.Drawing.SystemColors.ControlDark
        Me.ucAnswer.IsAutoPlay = True
        Me.ucAnswer.IsSound = True
        Me.ucAnswer.Location = New System.Drawing.Point(0, 0)
        Me.ucAnswer.Name = "ucAnswer"
        Me.ucAnswer.Size = New System.Drawing.Size(1010, 567)
        Me.ucAnswer.TabIndex = 45
        '
        'dlgAnswer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1010, 700)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlQuest)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.ucAnswer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgAnswer"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "dlgAnswer"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlQuest.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlQuestList As System.Windows.Forms.Panel
    Friend WithEvents pbpClose As MOS2010.ucPictureButtonPanel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents ucAnswer As MOS2010.ucAnswer
    Friend WithEvents rtbQuest As System.Windows.Forms.RichTextBox
    Friend WithEvents pbpNext As MOS2010.ucPictureButtonPanel
    Friend WithEvents pbpPrev As MOS2010.ucPictureButtonPanel
    Friend WithEvents pnlQuest As System.Windows.Forms.Panel
    Friend WithEvents pcpAuto As MOS2010.ucPictureCheckboxPanel
    Friend WithEvents pcpSound As MOS2010.ucPictureCheckboxPanel
    Friend WithEvents lblQuestHeaderLine As System.Windows.Forms.Label
End Class
