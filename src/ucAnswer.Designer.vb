<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAnswer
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAnswer))
        Me.picAnswer = New System.Windows.Forms.PictureBox
        Me.timPlay = New System.Windows.Forms.Timer(Me.components)
        Me.wmpAnswer = New AxWMPLib.AxWindowsMediaPlayer
        Me.timSoundOff = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picAnswer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.wmpAnswer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picAnswer
        '
        Me.picAnswer.Location = New System.Drawing.Point(0, 0)
        Me.picAnswer.Name = "picAnswer"
        Me.picAnswer.Size = New System.Drawing.Size(1010, 567)
        Me.picAnswer.TabIndex = 1
        Me.picAnswer.TabStop = False
        '
        'timPlay
        '
        '
        'wmpAnswer
        '
        Me.wmpAnswer.Enabled = True
        Me.wmpAnswer.Location = New System.Drawing.Point(787, 519)
        Me.wmpAnswer.Name = "wmpAnswer"
        Me.wmpAnswer.OcxState = CType(resources.GetObject("wmpAnswer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.wmpAnswer.Size = New System.Drawing.Size(220, 45)
        Me.wmpAnswer.TabIndex = 0
        Me.wmpAnswer.Visible = False
        '
        'timSoundOff
        '
        '
        'ucAnswer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.wmpAnswer)
        Me.Controls.Add(Me.picAnswer)
        Me.Name = "ucAnswer"
        Me.Size = New System.Drawing.Size(1010, 567)
        CType(Me.picAnswer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.wmpAnswer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents timPlay As System.Windows.Forms.Timer
    Private WithEvents picAnswer As PictureBox
    Private WithEvents wmpAnswer As AxWMPLib.AxWindowsMediaPlayer
    Friend WithEvents timSoundOff As Timer
End Class
