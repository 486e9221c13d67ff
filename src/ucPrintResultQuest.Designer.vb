<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPrintResultQuest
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
        Me.lblStandard3 = New System.Windows.Forms.Label()
        Me.lblStandard2 = New System.Windows.Forms.Label()
        Me.lblStandard1 = New System.Windows.Forms.Label()
        Me.lblQuestName = New System.Windows.Forms.Label()
        Me.lblResult1 = New System.Windows.Forms.Label()
        Me.lblResult2 = New System.Windows.Forms.Label()
        Me.lblResult3 = New System.Windows.Forms.Label()
        Me.lblExamQuestName = New System.Windows.Forms.Label()
        Me.lblLine3 = New System.Windows.Forms.Label()
        Me.lblLine2 = New System.Windows.Forms.Label()
        Me.lblLine1 = New System.Windows.Forms.Label()
        Me.lblLine4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lblStandard3
        '
        Me.lblStandard3.BackColor = System.Drawing.Color.White
        Me.lblStandard3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard3.Location = New System.Drawing.Point(306, 4)
        Me.lblStandard3.Name = "lblStandard3"
        Me.lblStandard3.Size = New System.Drawing.Size(35, 18)
        Me.lblStandard3.TabIndex = 28
        Me.lblStandard3.Text = "３"
        Me.lblStandard3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStandard3.Visible = False
        '
        'lblStandard2
        '
        Me.lblStandard2.BackColor = System.Drawing.Color.White
        Me.lblStandard2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard2.Location = New System.Drawing.Point(268, 4)
        Me.lblStandard2.Name = "lblStandard2"
        Me.lblStandard2.Size = New System.Drawing.Size(35, 18)
        Me.lblStandard2.TabIndex = 27
        Me.lblStandard2.Text = "２"
        Me.lblStandard2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStandard2.Visible = False
        '
        'lblStandard1
        '
        Me.lblStandard1.BackColor = System.Drawing.Color.White
        Me.lblStandard1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStandard1.Location = New System.Drawing.Point(230, 4)
        Me.lblStandard1.Name = "lblStandard1"
        Me.lblStandard1.Size = New System.Drawing.Size(35, 18)
        Me.lblStandard1.TabIndex = 24
        Me.lblStandard1.Text = "１"
        Me.lblStandard1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblStandard1.Visible = False
        '
        'lblQuestName
        '
        Me.lblQuestName.BackColor = System.Drawing.Color.White
        Me.lblQuestName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuestName.Location = New System.Drawing.Point(26, 4)
        Me.lblQuestName.Name = "lblQuestName"
        Me.lblQuestName.Size = New System.Drawing.Size(60, 18)
        Me.lblQuestName.TabIndex = 23
        Me.lblQuestName.Text = "問題25"
        '
        'lblResult1
        '
        Me.lblResult1.BackColor = System.Drawing.Color.White
        Me.lblResult1.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult1.Location = New System.Drawing.Point(107, 4)
        Me.lblResult1.Name = "lblResult1"
        Me.lblResult1.Size = New System.Drawing.Size(35, 18)
        Me.lblResult1.TabIndex = 24
        Me.lblResult1.Text = "○"
        Me.lblResult1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblResult1.Visible = False
        '
        'lblResult2
        '
        Me.lblResult2.BackColor = System.Drawing.Color.White
        Me.lblResult2.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult2.Location = New System.Drawing.Point(145, 4)
        Me.lblResult2.Name = "lblResult2"
        Me.lblResult2.Size = New System.Drawing.Size(35, 18)
        Me.lblResult2.TabIndex = 27
        Me.lblResult2.Text = "○"
        Me.lblResult2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblResult2.Visible = False
        '
        'lblResult3
        '
        Me.lblResult3.BackColor = System.Drawing.Color.White
        Me.lblResult3.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblResult3.Location = New System.Drawing.Point(183, 4)
        Me.lblResult3.Name = "lblResult3"
        Me.lblResult3.Size = New System.Drawing.Size(35, 18)
        Me.lblResult3.TabIndex = 28
        Me.lblResult3.Text = "○"
        Me.lblResult3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lblResult3.Visible = False
        '
        'lblExamQuestName
        '
        Me.lblExamQuestName.BackColor = System.Drawing.Color.White
        Me.lblExamQuestName.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblExamQuestName.Location = New System.Drawing.Point(375, 4)
        Me.lblExamQuestName.Name = "lblExamQuestName"
        Me.lblExamQuestName.Size = New System.Drawing.Size(120, 18)
        Me.lblExamQuestName.TabIndex = 29
        Me.lblExamQuestName.Text = "第１回 問題25"
        Me.lblExamQuestName.Visible = False
        '
        'lblLine3
        '
        Me.lblLine3.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine3.Location = New System.Drawing.Point(350, 0)
        Me.lblLine3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine3.Name = "lblLine3"
        Me.lblLine3.Size = New System.Drawing.Size(1, 24)
        Me.lblLine3.TabIndex = 76
        '
        'lblLine2
        '
        Me.lblLine2.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine2.Location = New System.Drawing.Point(220, 0)
        Me.lblLine2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine2.Name = "lblLine2"
        Me.lblLine2.Size = New System.Drawing.Size(1, 24)
        Me.lblLine2.TabIndex = 75
        '
        'lblLine1
        '
        Me.lblLine1.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine1.Location = New System.Drawing.Point(100, 0)
        Me.lblLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine1.Name = "lblLine1"
        Me.lblLine1.Size = New System.Drawing.Size(1, 24)
        Me.lblLine1.TabIndex = 74
        '
        'lblLine4
        '
        Me.lblLine4.BackColor = System.Drawing.Color.SteelBlue
        Me.lblLine4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLine4.Location = New System.Drawing.Point(510, 0)
        Me.lblLine4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLine4.Name = "lblLine4"
        Me.lblLine4.Size = New System.Drawing.Size(1, 24)
        Me.lblLine4.TabIndex = 76
        '
        'ucPrintResultQuest
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lblLine4)
        Me.Controls.Add(Me.lblLine3)
        Me.Controls.Add(Me.lblLine2)
        Me.Controls.Add(Me.lblLine1)
        Me.Controls.Add(Me.lblExamQuestName)
        Me.Controls.Add(Me.lblResult3)
        Me.Controls.Add(Me.lblStandard3)
        Me.Controls.Add(Me.lblResult2)
        Me.Controls.Add(Me.lblStandard2)
        Me.Controls.Add(Me.lblResult1)
        Me.Controls.Add(Me.lblStandard1)
        Me.Controls.Add(Me.lblQuestName)
        Me.Name = "ucPrintResultQuest"
        Me.Size = New System.Drawing.Size(900, 24)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStandard3 As System.Windows.Forms.Label
    Friend WithEvents lblStandard2 As System.Windows.Forms.Label
    Friend WithEvents lblStandard1 As System.Windows.Forms.Label
    Friend WithEvents lblQuestName As System.Windows.Forms.Label
    Friend WithEvents lblResult1 As System.Windows.Forms.Label
    Friend WithEvents lblResult2 As System.Windows.Forms.Label
    Friend WithEvents lblResult3 As System.Windows.Forms.Label
    Friend WithEvents lblExamQuestName As System.Windows.Forms.Label
    Friend WithEvents lblLine3 As System.Windows.Forms.Label
    Friend WithEvents lblLine2 As System.Windows.Forms.Label
    Friend WithEvents lblLine1 As System.Windows.Forms.Label
    Friend WithEvents lblLine4 As System.Windows.Forms.Label

End Class
