''' <summary>
''' Replaces the standard message box with a form whose buttons are built per call. A ShowDialog
''' overload creates the buttons and puts them in pnlFooter. _ShowDialog sets the text and icon,
''' centres the buttons, then shows the form modally and on top. Each button carries a DialogResult,
''' so clicking one closes the form and returns that value. The window title comes from
''' clsMos.AppConstName when the form loads.
''' </summary>
Public Class dlgMessage

    Private Sub dlgMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.Text = clsMos.AppConstName
	End Sub

    ''' <summary>
    ''' Shows one button with caller-supplied text that returns OK.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal text As String, ByVal buttonText As String, ByVal icon As MessageBoxIcon) As DialogResult
        Dim buttons(0) As Button
        buttons(0) = _GetNewButton(buttonText, DialogResult.OK)
        pnlFooter.Controls.Clear()
        pnlFooter.Controls.AddRange(buttons)
        Return _ShowDialog(text, icon)
    End Function

    ''' <summary>
    ''' Maps each MessageBoxButtons value to Japanese-labelled buttons, where "&amp;" marks the
    ''' access key. OK and any unlisted value fall to the single OK button.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal text As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon) As DialogResult
        Dim controls As Button()
        Select Case buttons
            Case MessageBoxButtons.AbortRetryIgnore
                ReDim controls(2)
                controls(0) = _GetNewButton("中止(&A)", DialogResult.Abort)
                controls(1) = _GetNewButton("再試行(&R)", DialogResult.Retry)
                controls(2) = _GetNewButton("無視(&I)", DialogResult.Ignore)
                ' These sets have no Cancel button, so the Close command is taken off the window;
                ' only the shown buttons remain as answers.
                RemoveCloseButton()
            Case MessageBoxButtons.OKCancel
                ReDim controls(1)
                controls(0) = _GetNewButton("OK", DialogResult.OK)
                controls(1) = _GetNewButton("キャンセル", DialogResult.Cancel)
            Case MessageBoxButtons.RetryCancel
                ReDim controls(1)
                controls(0) = _GetNewButton("再試行(&R)", DialogResult.Retry)
                controls(1) = _GetNewButton("キャンセル", DialogResult.Cancel)
            Case MessageBoxButtons.YesNo
                ReDim controls(1)
                controls(0) = _GetNewButton("はい(&Y)", DialogResult.Yes)
                controls(1) = _GetNewButton("いいえ(&N)", DialogResult.No)
                RemoveCloseButton()
            Case MessageBoxButtons.YesNoCancel
                ReDim controls(2)
                controls(0) = _GetNewButton("はい(&Y)", DialogResult.Yes)
                controls(1) = _GetNewButton("いいえ(&N)", DialogResult.No)
                controls(2) = _GetNewButton("キャンセル", DialogResult.Cancel)
            Case Else
                ReDim controls(0)
                controls(0) = _GetNewButton("OK", DialogResult.OK)
        End Select
        ' Clearing first drops buttons left by an earlier call on the same form instance.
        Me.pnlFooter.Controls.Clear()
        Me.pnlFooter.Controls.AddRange(controls)
        Return _ShowDialog(text, icon)
    End Function

    ''' <summary>
    ''' ダイアログの閉じるボタンを削除(Mos対策)
    ''' </summary>
	Private Sub RemoveCloseButton()
		Dim hMenu As IntPtr
		' Me.Handle creates the window handle if needed. FALSE fetches the window's own editable
		' copy of the system menu, and the item is then removed by its SC_CLOSE command ID.
		hMenu = clsWinApi.GetSystemMenu(Me.Handle, clsWinApi.APIBool.FALSE)
		Call clsWinApi.RemoveMenu(hMenu, clsWinApi.SystemMenuItems.SC_CLOSE, clsWinApi.enmSelectMenuMethod.MF_BYCOMMAND)
	End Sub

    Private Function _ShowDialog(ByVal text As String, ByVal icon As MessageBoxIcon) As DialogResult
        Me.lblMessage.Text = text
        Select Case icon
            Case MessageBoxIcon.Asterisk
                Me.picIcon.Image = SystemIcons.Asterisk.ToBitmap
            Case MessageBoxIcon.Error
                Me.picIcon.Image = SystemIcons.Error.ToBitmap
            Case MessageBoxIcon.Exclamation
                Me.picIcon.Image = SystemIcons.Exclamation.ToBitmap
            Case MessageBoxIcon.Question
                Me.picIcon.Image = SystemIcons.Question.ToBitmap
            Case Else
                Me.picIcon.Image = Nothing
        End Select
        ' Called directly because replacing the buttons does not resize the panel, so SizeChanged
        ' would not fire before showing.
        pnlFooter_SizeChanged(Me.pnlFooter, Nothing)
        TopMost = True
        ' The parameterless base Form.ShowDialog runs here and returns the DialogResult of the
        ' button pressed.
        Return Me.ShowDialog
    End Function

    Private Shared Function _GetNewButton(ByVal text As String, ByVal dialogResult As DialogResult) As Button
        Dim button As New Button
        button.Text = text
        button.DialogResult = dialogResult
        button.Width = 86
        button.Height = 30
        ' The 10-pixel margins set the gap used by pnlFooter_SizeChanged when spacing buttons.
        button.Margin = New Padding(10, 10, 10, 10)
        Return button
    End Function

    Private Sub pnlFooter_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlFooter.SizeChanged
        ' The first pass sums button widths plus, between neighbours, the larger of one's right
        ' margin and the next's left margin. Two 86-wide buttons with 10 margins give
        ' 86+10+86=182; on a 400-wide panel the left edge is (400-182)/2=109.
        Dim width As Integer = 0
        Dim endIndex As Integer = Me.pnlFooter.Controls.Count - 1
        Dim pointLeft As Integer
        '左上座標
        For i As Integer = 0 To endIndex
            width += Me.pnlFooter.Controls(i).Width
            If endIndex > i Then
                If Me.pnlFooter.Controls(i).Margin.Right > Me.pnlFooter.Controls(i + 1).Margin.Left Then
                    width += Me.pnlFooter.Controls(i).Margin.Right
                Else
                    width += Me.pnlFooter.Controls(i + 1).Margin.Left
                End If
            End If
        Next
        ' CInt rounds halves to even, so an odd leftover of 219 gives 109.5, which becomes 110.
        pointLeft = CInt((Me.pnlFooter.Width - width) / 2)

        ' The second pass repeats the same spacing to place each button, with its top set to its
        ' own top margin. In the example, the second button lands at 109+86+10=205.
        For i As Integer = 0 To endIndex
            Me.pnlFooter.Controls(i).Left = pointLeft
            Me.pnlFooter.Controls(i).Top = Me.pnlFooter.Controls(i).Margin.Top
            pointLeft += Me.pnlFooter.Controls(i).Width
            If endIndex > i Then
                If Me.pnlFooter.Controls(i).Margin.Right > Me.pnlFooter.Controls(i + 1).Margin.Left Then
                    pointLeft += Me.pnlFooter.Controls(i).Margin.Right
                Else
                    pointLeft += Me.pnlFooter.Controls(i + 1).Margin.Left
                End If
            End If
        Next
    End Sub
End Class
