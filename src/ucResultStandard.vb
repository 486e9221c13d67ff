''' <summary>
''' Colors the two side lines when the control is built, then fills it from a clsStandard in
''' SetData. The header image is chosen by the standard's No, and the title is shown as given. The
''' case and right counts are padded to two characters and converted to full-width text, so 5
''' becomes a padded full-width "5". A clsBarGraph is drawn on picRate from GetRightRate. Its
''' colors, texture, and digit images are set before WriteGraph is called. The digit images are
''' stored in order from 0 to 9, followed by a separate percent image.
''' </summary>
Public Class ucResultStandard

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        lblLeftLine.BackColor = Color.FromArgb(&HFF90B2F2)
        lblRightLine.BackColor = Color.FromArgb(&HFF90B2F2)

    End Sub

    Public Sub SetData(ByRef standard As clsStandard)

        Dim intRate As Integer = standard.GetRightRate
        picStandardNo.Image = clsCommon.GetImageFromFile(String.Format( _
                                 "img_standard{0}.png", standard.No))
        lblTitle.Text = standard.Title
        lblResult.Text = String.Format( _
            "{0}設問中{1}問正答", _
            StrConv(String.Format("{0,2}", standard.CaseCount), VbStrConv.Wide), _
            StrConv(String.Format("{0,2}", standard.RightCount), VbStrConv.Wide))

        'メーター表示
        Dim graph As New clsBarGraph(picRate)
        graph.BackgroundColor = Color.FromArgb(224, 224, 224)
        graph.GridColor = Color.FromArgb(170, 170, 170)
        graph.BarTexture = clsCommon.GetImageFromFile("bg_graph_large.png")

        Dim imgList() As Image
        Dim imgParsent As Image

        imgList = New Image() _
            {clsCommon.GetImageFromFile("img_num0.png"), _
            clsCommon.GetImageFromFile("img_num1.png"), _
            clsCommon.GetImageFromFile("img_num2.png"), _
            clsCommon.GetImageFromFile("img_num3.png"), _
            clsCommon.GetImageFromFile("img_num4.png"), _
            clsCommon.GetImageFromFile("img_num5.png"), _
            clsCommon.GetImageFromFile("img_num6.png"), _
            clsCommon.GetImageFromFile("img_num7.png"), _
            clsCommon.GetImageFromFile("img_num8.png"), _
            clsCommon.GetImageFromFile("img_num9.png")}

        imgParsent = clsCommon.GetImageFromFile("img_nump.png")
        graph.SetNumberImageList(imgList, imgParsent)
        graph.WriteGraph(intRate)

    End Sub

End Class
