''' <summary>
''' Gives the result header control and its side pictures and labels the same header background
''' images, and colors the footer line. On each resize, the space between the right edge of
''' lblQuestName and the left edge of lblBookMark, minus the widths of the three middle labels, is
''' split into four equal margins; one margin goes before each of lblResult, lblStandard and
''' lblReview. For example, a 400-pixel gap with three 100-pixel labels gives a margin of 25. If
''' that gap is narrower than the three labels together, the margin is negative and the labels
''' overlap.
''' </summary>
Public Class ucResultQuestHeader

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        picLeft.Image = clsCommon.GetImageFromFile("bg_result_panel_header_left.png")
        picRight.Image = clsCommon.GetImageFromFile("bg_result_panel_header_right.png")
        lblQuestName.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblResult.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblStandard.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblReview.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblBookMark.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblFooterLine.BackColor = Color.FromArgb(&HFF90B2F2)

    End Sub

    Private Sub ucResultQuestHeader_Resize(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles Me.Resize

        'label幅設定
        Dim intMargin As Integer = CInt((lblBookMark.Left - lblQuestName.Right - lblResult.Width - lblStandard.Width - lblReview.Width) / 4)
        lblResult.Left = lblQuestName.Right + intMargin
        lblStandard.Left = lblResult.Right + intMargin
        lblReview.Left = lblStandard.Right + intMargin


    End Sub


End Class
