''' <summary>
''' Acts as an image button: pnlButton's background switches among the normal, hover, click and
''' disabled images in response to mouse and enabled-state events, and pnlButton's mouse events are
''' re-raised as this control's own. The one-file overload passes Nothing as the hover file and the
''' two-file overload reuses the normal image for click and disabled. If loading any image throws,
''' all four images are cleared. The control takes the normal image's size. When an image is
''' Nothing, that state keeps the current background. The click image stays until the mouse leaves
''' or the enabled state changes.
''' </summary>
Public Class ucPictureButtonPanel
    Private _imgNomal As Image = Nothing
    Private _imgHover As Image = Nothing
    Private _imgClick As Image = Nothing
    Private _imgDisable As Image = Nothing

    Public Sub SetImageFiles(ByRef imageFileName As String, Optional ByVal isTransparent As Boolean = False)
        SetImageFiles(imageFileName, Nothing, isTransparent)
    End Sub

    Public Sub SetImageFiles(ByRef imageFileName As String, ByRef hoverImageFileName As String, Optional ByVal isTransparent As Boolean = False)

        SetImageFiles(imageFileName, hoverImageFileName, imageFileName, imageFileName, isTransparent)

    End Sub

    Public Sub SetImageFiles(ByRef imageFileName As String, ByRef hoverImageFileName As String, ByRef clickImageFileName As String, ByRef disableImageFileName As String, Optional ByVal isTransparent As Boolean = False)

        '現状の画像フェイルは、背景を透明にしていないので、クリックをしている雰囲気が出ない。
        'ただし、透明のGIF画像でつくると、ぎざぎざの線が出る。
        'ただし、透明のPNG画像でつくると、IE以外は、無視される。
        Try
            _imgNomal = clsCommon.GetImageFromFile(imageFileName)
            _imgHover = clsCommon.GetImageFromFile(hoverImageFileName)
            _imgClick = clsCommon.GetImageFromFile(clickImageFileName)
            _imgDisable = clsCommon.GetImageFromFile(disableImageFileName)
        Catch ex As Exception
            _imgNomal = Nothing
            _imgHover = Nothing
            _imgClick = Nothing
            _imgDisable = Nothing
        End Try

        If Not IsNothing(_imgNomal) Then
            Me.Width = _imgNomal.Width
            Me.Height = _imgNomal.Height

            pnlButton.BackgroundImage = _imgNomal
        End If

        If isTransparent Then
            Me.BackColor = Color.Transparent
        End If

    End Sub

    Private Sub pnlButton_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseHover
        MyBase.OnMouseHover(e)
    End Sub

    Private Sub pnlButton_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseEnter
        If Me.Enabled AndAlso Not IsNothing(_imgHover) Then
            pnlButton.BackgroundImage = _imgHover
        End If
        MyBase.OnMouseEnter(e)
    End Sub

    Private Sub pnlButton_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.MouseLeave
        If Me.Enabled AndAlso Not IsNothing(_imgNomal) Then
            pnlButton.BackgroundImage = _imgNomal
        End If
        MyBase.OnMouseLeave(e)
    End Sub

    Private Sub pnlButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlButton.Click
        If Not IsNothing(_imgClick) Then
            pnlButton.BackgroundImage = _imgClick
        End If
        MyBase.OnClick(e)
    End Sub

    Private Sub ucPictureButtonPanel_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        If Me.Enabled Then
            If Not IsNothing(_imgNomal) Then pnlButton.BackgroundImage = _imgNomal
        Else
            If Not IsNothing(_imgDisable) Then pnlButton.BackgroundImage = _imgDisable
        End If
    End Sub

End Class
