<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucResultStandardHeader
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
        Me.lblStandard = New System.Windows.Forms.Label
        Me.lblRate = New System.Windows.Forms.Label
        Me.lblResult = New System.Windows.Forms.Label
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
        Me.picRight.Location = New System.Drawing.Point(642, 0)
        Me.picRight.Name = "picRight"
        Me.picRight.Size = New System.Drawing.Size(8, 36)
        Me.picRight.TabIndex = 0
        Me.picRight.TabStop = False
        '
        'lblStandard
        '
        Me.lblStandard.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStandard.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblStandard.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard.ForeColor = System.Drawing.Color.White
        Me.lblStandard.Location = New System.Drawing.Point(8, 0)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Size = New System.Drawing.Size(263, 36)
        Me.lblStandard.TabIndex = 1
        Me.lblStandard.Text = "出題範囲"
        Me.lblStandard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRate
        '
        Me.lblRate.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lblRate.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblRate.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRate.ForeColor = System.Drawing.Color.White
        Me.lblRate.Location = New System.Drawing.Point(271, 0)
        Me.lblRate.Name = "lblRate"
        Me.lblRate.Size = New System.Drawing.Size(247, 36)
        Me.lblRate.TabIndex = 1
        Me.lblRate.Text = "正答率"
        Me.lblRate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblResult
        '
        Me.lblResult.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblResult.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblResult.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult.ForeColor = System.Drawing.Color.White
        Me.lblResult.Location = New System.Drawing.Point(518, 0)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(124, 36)
        Me.lblResult.TabIndex = 1
        Me.lblResult.Text = "正答数"
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFooterLine
        '
        Me.lblFooterLine.BackColor = System.Drawing.SystemColors.ControlDark
        Me.lblFooterLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblFooterLine.Location = New System.Drawing.Point(0, 35)
        Me.lblFooterLine.Name = "lblFooterLine"
        Me.lblFooterLine.Size = New System.Drawing.Size(650, 1)
        Me.lblFooterLine.TabIndex = 2
        '
        'ucResultStandardHeader
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblFooterLine)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.lblRate)
        Me.Controls.Add(Me.lblStandard)
        Me.Controls.Add(Me.picRight)
        Me.Controls.Add(Me.picLeft)
        Me.Name = "ucResultStandardHeader"
        Me.Size = New System.Drawing.Size(650, 36)
        CType(Me.picLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picLeft As System.Windows.Forms.PictureBox
    Friend WithEvents picRight As System.Windows.Forms.PictureBox
    Friend WithEvents lblStandard As System.Windows.Forms.Label
    Friend WithEvents lblRate As System.Windows.Forms.Label
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents lblFooterLine As System.Windows.Forms.Label

End Class
