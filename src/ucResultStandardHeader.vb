''' <summary>
''' Column captions above the standards list on the results screen.
''' </summary>
Public Class ucResultStandardHeader

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        Me.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        picLeft.Image = clsCommon.GetImageFromFile("bg_result_panel_header_left.png")
        picRight.Image = clsCommon.GetImageFromFile("bg_result_panel_header_right.png")
        ' The three labels get the same strip image as the control itself, so each label's
        ' background matches the header strip behind it.
        lblStandard.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblRate.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        lblResult.BackgroundImage = clsCommon.GetImageFromFile("bg_result_panel_header.png")
        ' &HFF90B2F2 has alpha byte FF, so the footer line's colour is fully opaque.
        lblFooterLine.BackColor = Color.FromArgb(&HFF90B2F2)

    End Sub

End Class
