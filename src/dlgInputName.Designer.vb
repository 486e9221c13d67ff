<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgInputName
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
		Me.tbxName = New System.Windows.Forms.TextBox()
		Me.btnYes = New System.Windows.Forms.Button()
		Me.btnNo = New System.Windows.Forms.Button()
		Me.pnlFooter = New System.Windows.Forms.Panel()
		Me.pnlBody = New System.Windows.Forms.Panel()
		Me.lblName = New System.Windows.Forms.Label()
		Me.pnlFooter.SuspendLayout()
		Me.pnlBody.SuspendLayout()
		Me.SuspendLayout()
		'
		'tbxName
		'
		Me.tbxName.Location = New System.Drawing.Point(18, 60)
		Me.tbxName.MaxLength = 40
		Me.tbxName.Name = "tbxName"
		Me.tbxName.Size = New System.Drawing.Size(330, 19)
		Me.tbxName.TabIndex = 0
		'
		'btnYes
		'
		Me.btnYes.DialogResult = System.Windows.Forms.DialogResult.Yes
		Me.btnYes.Location = New System.Drawing.Point(91, 10)
		Me.btnYes.Margin = New System.Windows.Forms.Padding(10)
		Me.btnYes.Name = "btnYes"
		Me.btnYes.Size = New System.Drawing.Size(85, 30)
		Me.btnYes.TabIndex = 1
		Me.btnYes.Text = "はい(&Y)"
		Me.btnYes.UseVisualStyleBackColor = True
		'
		'btnNo
		'
		Me.btnNo.DialogResult = System.Windows.Forms.DialogResult.No
		Me.btnNo.Location = New System.Drawing.Point(190, 10)
		Me.btnNo.Name = "btnNo"
		Me.btnNo.Size = New System.Drawing.Size(86, 30)
		Me.btnNo.TabIndex = 2
		Me.btnNo.Text = "いいえ(&N)"
		Me.btnNo.UseVisualStyleBackColor = True
		'
		'pnlFooter
		'
		Me.pnlFooter.Controls.Add(Me.btnNo)
		Me.pnlFooter.Controls.Add(Me.btnYes)
		Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlFooter.Location = New System.Drawing.Point(0, 119)
		Me.pnlFooter.MaximumSize = New System.Drawing.Size(0, 50)
		Me.pnlFooter.MinimumSize = New System.Drawing.Size(0, 50)
		Me.pnlFooter.Name = "pnlFooter"
		Me.pnlFooter.Size = New System.Drawing.Size(367, 50)
		Me.pnlFooter.TabIndex = 4
		'
		'pnlBody
		'
		Me.pnlBody.BackColor = System.Drawing.SystemColors.Window
		Me.pnlBody.Controls.Add(Me.lblName)
		Me.pnlBody.Controls.Add(Me.tbxName)
		Me.pnlBody.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnlBody.Location = New System.Drawing.Point(0, 0)
		Me.pnlBody.Name = "pnlBody"
		Me.pnlBody.Size = New System.Drawing.Size(367, 119)
		Me.pnlBody.TabIndex = 0
		'
		'lblName
		'
		Me.lblName.AutoSize = True
		Me.lblName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblName.Location = New System.Drawing.Point(18, 25)
		Me.lblName.Name = "lblName"
		Me.lblName.Size = New System.Drawing.Size(257, 24)
		Me.lblName.TabIndex = 3
		Me.lblName.Text = "試験結果レポートを印刷します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "レポートに出力する名前を入力してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		'
		'dlgInputName
		'
		Me.AcceptButton = Me.btnYes
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.CancelButton = Me.btnNo
		Me.ClientSize = New System.Drawing.Size(367, 169)
		Me.ControlBox = False
		Me.Controls.Add(Me.pnlBody)
		Me.Controls.Add(Me.pnlFooter)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Name = "dlgInputName"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "dlgInputName"
		Me.pnlFooter.ResumeLayout(False)
		Me.pnlBody.ResumeLayout(False)
		Me.pnlBody.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents tbxName As System.Windows.Forms.TextBox
	Friend WithEvents btnYes As System.Windows.Forms.Button
	Friend WithEvents btnNo As System.Windows.Forms.Button
	Friend WithEvents pnlFooter As System.Windows.Forms.Panel
	Friend WithEvents pnlBody As System.Windows.Forms.Panel
	Friend WithEvents lblName As System.Windows.Forms.Label
End Class
