''' <summary>
''' Shows one standard's image, title and right-answer percentage, then sizes the control to the
''' title height plus 12.
''' </summary>
Public Class ucPrintResultStandard

    Public Sub SetData(ByRef standard As clsStandard)

        picStandardNo.Image = clsCommon.GetImageFromFile(String.Format("img_standard{0}.png", standard.No))

        lblTitle.Text = standard.Title
        lblRate.Text = String.Format("{0}%", standard.GetRightRate())

        Me.Height = lblTitle.Height + 12

    End Sub

End Class
