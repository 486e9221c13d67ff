<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucResultQuestHeader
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.picLeft = New System.Windows.Forms.PictureBox
        Me.picRight = New System.Windows.Forms.PictureBox
        Me.lblQuestName = New System.Windows.Forms.Label
        Me.lblResult = New System.Windows.Forms.Label
        Me.lblStandard = New System.Windows.Forms.Label
        Me.lblReview = New System.Windows.Forms.Label
        Me.lblBookMark = New System.Windows.Forms.Label
        Me.lblFooterLine = New System.Windows.Forms.Label
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picLeft
        '
        Me.picLeft.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.picLeft.Location = New System.Drawing.Point(0, 0)
        Me.picLeft.Name = "picLeft"
        Me.picLeft.Size = New System.Drawing.Size(8, 36)
        Me.picLeft.TabIndex = 0
        Me.picLeft.TabStop = False
        '
        'picRight
        '
        Me.picRight.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.picRight.Location = New System.Drawing.Point(484, 0)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(8, 36)
        Me.picRight.TabIndex = 0
        Me.picRight.TabStop = False
        '
        'lblQuestName
        '
        Me.lblQuestName.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblQuestName.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblQuestName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuestName.ForeColor = System.Drawing.Color.White
        Me.lblQuestName.Location = New System.Drawing.Point(8, 0)
        Me.lblQuestName.Name = "lblQuestName"
        Me.lblQuestName.Size = New System.Drawing.Size(75, 36)
        Me.lblQuestName.TabIndex = 1
        Me.lblQuestName.Text = "問題"
        Me.lblQuestName.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResult
        '
        Me.lblResult.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.White
        Me.lblResult.Location = New System.Drawing.Point(86, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblResult.Size = New System.Drawing.Size(135, 36)
        Me.lblResult.TabIndex = 1
        Me.lblResult.Text = "採点結果" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（1）　（2）　（3）"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStandard
        '
        Me.lblStandard.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblStandard.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard.ForeColor = System.Drawing.Color.White
        Me.lblStandard.Location = New System.Drawing.Point(224, 0)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lblStandard.Size = New System.Drawing.Size(135, 36)
        Me.lblStandard.TabIndex = 1
        Me.lblStandard.Text = "内容評価基準" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（1）　（2）　（3）"
        Me.lblStandard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblReview
        '
        Me.lblReview.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblReview.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblReview.ForeColor = System.Drawing.Color.White
        Me.lblReview.Location = New System.Drawing.Point(362, 0)
        Me.lblReview.Name = "lblReview"
        Me.lblReview.Size = New System.Drawing.Size(60, 36)
        Me.lblReview.TabIndex = 1
        Me.lblReview.Text = "チェック"
        Me.lblReview.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBookMark
        '
        Me.lblBookMark.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblBookMark.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblBookMark.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblBookMark.ForeColor = System.Drawing.Color.White
        Me.lblBookMark.Location = New System.Drawing.Point(424, 0)
        Me.lblBookMark.Name = "lblBookMark"
        Me.lblBookMark.Size = New System.Drawing.Size(60, 36)
        Me.lblBookMark.TabIndex = 1
        Me.lblBookMark.Text = "付箋"
        Me.lblBookMark.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFooterLine
        '
        Me.lblFooterLine.BackColor = System.Drawing.Color.Black
        Me.lblFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooterLine.Location = New System.Drawing.Point(0, 36)
        Me.lblFooterLine.MaximumSize = New System.Drawing.Size(0, 1)
        Me.lblFooterLine.MinimumSize = New System.Drawing.Size(0, 1)
        Me.lblFooterLine.Name = "lblFooterLine"
        Me.lblFooterLine.Size = New System.Drawing.Size(492, 1)
        Me.lblFooterLine.TabIndex = 80
        '
        'ucResultQuestHeader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblFooterLine)
        Me.Controls.Add(Me.lblBookMark)
        Me.Controls.Add(Me.lblReview)
        Me.Controls.Add(Me.lblStandard)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.lblQuestName)
        Me.Controls.Add(Me.picLeft)
        Me.Controls.Add(Me.picRight)
        Me.Name = "ucResultQuestHeader"
        Me.Size = New System.Drawing.Size(492, 37)
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
    Friend WithEvents picRight As System.Windows.Forms.PictureBox
    Friend WithEvents lblQuestName As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblStandard As System.Windows.Forms.Label
    Friend WithEvents lblReview As System.Windows.Forms.Label
    Friend WithEvents lblBookMark As System.Windows.Forms.Label
    Friend WithEvents lblFooterLine As System.Windows.Forms.Label

End Class
