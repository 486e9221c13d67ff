<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAnswerQuest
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
        Me.lblQuestNo = New System.Windows.Forms.Label
        Me.pcpCase3 = New ucPictureCheckboxPanel
        Me.pcpCase2 = New ucPictureCheckboxPanel
        Me.pcpCase1 = New ucPictureCheckboxPanel
        Me.SuspendLayout()
        '
        'lblQuestNo
        '
        Me.lblQuestNo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblQuestNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQuestNo.ForeColor = System.Drawing.Color.White
        Me.lblQuestNo.Location = New System.Drawing.Point(0, 0)
        Me.lblQuestNo.Name = "lblQuestNo"
        Me.lblQuestNo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.lblQuestNo.Size = New System.Drawing.Size(40, 16)
        Me.lblQuestNo.TabIndex = 22
        Me.lblQuestNo.Text = "25"
        Me.lblQuestNo.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'pcpCase3
        '
        Me.pcpCase3.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpCase3.Checked = False
        Me.pcpCase3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpCase3.Location = New System.Drawing.Point(76, 2)
        Me.pcpCase3.Name = "pcpCase3"
        Me.pcpCase3.Size = New System.Drawing.Size(13, 13)
        Me.pcpCase3.TabIndex = 20
        Me.pcpCase3.Visible = False
        '
        'pcpCase2
        '
        Me.pcpCase2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpCase2.Checked = False
        Me.pcpCase2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpCase2.Location = New System.Drawing.Point(60, 2)
        Me.pcpCase2.Name = "pcpCase2"
        Me.pcpCase2.Size = New System.Drawing.Size(13, 13)
        Me.pcpCase2.TabIndex = 20
        Me.pcpCase2.Visible = False
        '
        'pcpCase1
        '
        Me.pcpCase1.BackColor = System.Drawing.SystemColors.ControlDark
        Me.pcpCase1.Checked = False
        Me.pcpCase1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pcpCase1.Location = New System.Drawing.Point(44, 2)
        Me.pcpCase1.Name = "pcpCase1"
        Me.pcpCase1.Size = New System.Drawing.Size(13, 13)
        Me.pcpCase1.TabIndex = 20
        Me.pcpCase1.Visible = False
        '
        'ucAnswerQuest
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.lblQuestNo)
        Me.Controls.Add(Me.pcpCase3)
        Me.Controls.Add(Me.pcpCase2)
        Me.Controls.Add(Me.pcpCase1)
        Me.Name = "ucAnswerQuest"
        Me.Size = New System.Drawing.Size(94, 16)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pcpCase1 As ucPictureCheckboxPanel
    Friend WithEvents pcpCase2 As ucPictureCheckboxPanel
    Friend WithEvents pcpCase3 As ucPictureCheckboxPanel
    Friend WithEvents lblQuestNo As System.Windows.Forms.Label
End Class
