''' <summary>
''' Acts as an image checkbox: pnlButton shows the on or off image for _checked, and swaps in a
''' hover image when one exists for that state. The two-file overload has no hover images, and the
''' three-file overload uses one hover image for both states. MouseUp toggles the state, shows the
''' hover or plain image for the new state, and re-raises MouseUp, while setting Checked only
''' redraws and raises no event. MouseLeave restores the plain image only when both hover images
''' exist. If loading fails, the on and off images are cleared and the background turns white.
''' Otherwise the control takes the off image's size.
''' </summary>
Public Class ucPictureCheckboxPanel
    Private _imgOff As Image = Nothing
    Private _imgOn As Image = Nothing
    Private _imgHoverOff As Image = Nothing
    Private _imgHoverOn As Image = Nothing
    Private _checked As Boolean = False

    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            _checked = value
            _RefreshImg()
        End Set
    End Property

    Public Sub SetImageFiles(ByRef offImageFileName As String, ByRef onImageFileName As String)
        SetImageFiles(offImageFileName, onImageFileName, Nothing, Nothing, False)
    End Sub

    Public Sub SetImageFiles(ByRef offImageFileName As String, ByRef onImageFileName As String, ByRef hoverImageFileName As String)
        SetImageFiles(offImageFileName, onImageFileName, hoverImageFileName, hoverImageFileName, False)
    End Sub

    Public Sub SetImageFiles(ByRef offImageFileName As String, ByRef onImageFileName As String, ByRef hoverOffImageFileName As String, ByRef hoverOnImageFileName As String)
        SetImageFiles(offImageFileName, onImageFileName, hoverOffImageFileName, hoverOnImageFileName, False)
    End Sub

    Public Sub SetImageFiles(ByRef offImageFileName As String, ByRef onImageFileName As String, ByRef hoverOffImageFileName As String, ByRef hoverOnImageFileName As String, ByVal isTransparent As Boolean)

        '現状の画像フェイルは、背景を透明にしていないので、チェックをしている雰囲気が出ない。
        'ただし、透明のGIF画像でつくると、ぎざぎざの線が出る。
        'ただし、透明のPNG画像でつくると、IE以外は、無視される。
        Try
            _imgOff = clsCommon.GetImageFromFile(offImageFileName)
            _imgOn = clsCommon.GetImageFromFile(onImageFileName)

            If IsNothing(hoverOffImageFileName) Then
                _imgHoverOff = Nothing
            Else
                _imgHoverOff = clsCommon.GetImageFromFile(hoverOffImageFileName)
            End If

            If IsNothing(hoverOnImageFileName) Then
                _imgHoverOn = Nothing
            Else
                _imgHoverOn = clsCommon.GetImageFromFile(hoverOnImageFileName)
            End If

            If isTransparent Then
                Me.BackColor = Color.Transparent
            End If

            _RefreshImg()

        Catch ex As Exception
            _imgOff = Nothing
            _imgOn = Nothing
            Me.BackColor = Color.White
        End Try

        If Not IsNothing(_imgOff) Then
            Me.Width = _imgOff.Width
            Me.Height = _imgOff.Height

            pnlButton.BackgroundImage = _imgOff

            _RefreshImg()
        End If

    End Sub

    Private Sub _RefreshImg()
        If _checked Then
            If Not IsNothing(_imgOn) Then
                pnlButton.BackgroundImage = _imgOn
            End If
        Else
            If Not IsNothing(_imgOff) Then
                pnlButton.BackgroundImage = _imgOff
            End If
        End If
    End Sub

    Private Sub pnlButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseEnter
        If Me.Enabled Then
            If _checked Then
                If Not IsNothing(_imgHoverOn) Then
                    pnlButton.BackgroundImage = _imgHoverOn
                End If
            Else
                If Not IsNothing(_imgHoverOff) Then
                    pnlButton.BackgroundImage = _imgHoverOff
                End If
            End If
        End If
    End Sub

    Private Sub pnlButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseLeave
        If Me.Enabled Then
            If Not IsNothing(_imgHoverOn) And Not IsNothing(_imgHoverOff) Then
                _RefreshImg()
            End If
        End If
    End Sub

    Private Sub pnlButton_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlButton.MouseUp
        _checked = Not _checked

        If _checked Then
            If Not IsNothing(_imgHoverOn) Then
                pnlButton.BackgroundImage = _imgHoverOn
            ElseIf Not IsNothing(_imgOn) Then
                pnlButton.BackgroundImage = _imgOn
            End If
        Else
            If Not IsNothing(_imgHoverOff) Then
                pnlButton.BackgroundImage = _imgHoverOff
            ElseIf Not IsNothing(_imgOff) Then
                pnlButton.BackgroundImage = _imgOff
            End If
        End If

        MyBase.OnMouseUp(e)
    End Sub

End Class
