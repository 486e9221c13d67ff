' Prints a snapshot of a control on one A4 portrait page. PrintControl captures the control and
' its visible children into _MemoryImage, attaches the PrintPage handler to a fresh PrintDocument,
' prints, then disposes the bitmap; _MemoryImage is the only state the handler shares with it. If
' the printer offers no A4 paper size, nothing is captured and a message is shown instead.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

''' <summary>
''' 印刷クラス
''' </summary>
Public Class clsPrint
	Private _MemoryImage As System.Drawing.Bitmap
	Private Shared ReadOnly _PaperKind As PaperKind = PaperKind.A4
	Private Shared ReadOnly _Power As Single = 0.8

    ''' <summary>
    ''' 印刷機器が設定されているかを返します。
    ''' </summary>
    Public Shared ReadOnly Property IsSetPrinter() As Boolean
        Get
            Return 0 < System.Drawing.Printing.PrinterSettings.InstalledPrinters().Count
        End Get
    End Property

    ''' <summary>
    ''' コントロールイメージを印刷します。
    ''' </summary>
    ''' <param name="printControl">印刷するコントロール</param>
    Public Sub PrintControl(ByVal printControl As System.Windows.Forms.Control)
        Dim prdPage As New PrintDocument

        Dim isHit As Boolean = False
        ' The loop doesn't stop at a match, so the last A4 entry in the printer's list is the one
        ' kept.
        For Each ps As PaperSize In prdPage.PrinterSettings.PaperSizes
            If ps.Kind = _PaperKind Then
                prdPage.DefaultPageSettings.PaperSize = ps
                prdPage.DefaultPageSettings.Landscape = False
                isHit = True
            End If
        Next
        If isHit Then
            _MemoryImage = _CaptureForm(printControl)
            System.Windows.Forms.Application.DoEvents()
            AddHandler prdPage.PrintPage, AddressOf prdPage_PrintPage
            ' Print raises PrintPage before it returns, so the bitmap is disposed only after it
            ' has been drawn; HasMorePages is never set, so one page is printed.
            prdPage.Print()
            _MemoryImage.Dispose()
        Else
            dlgMessage.ShowDialog("用紙のサイズにA4が指定できませんでした。", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
        prdPage.Dispose()
    End Sub

	Private Function _CaptureForm(ByVal ctrl As System.Windows.Forms.Control) As Bitmap
		Dim g As Graphics = ctrl.CreateGraphics

		' Passing the control's Graphics gives the bitmap that surface's resolution.
		Dim memoryImage As New Bitmap(ctrl.ClientRectangle.Width, ctrl.ClientRectangle.Height, g)
		'指定したコントロールの表示を描画する為そのイメージをビットマップへ写し込む
		ctrl.DrawToBitmap(memoryImage, New Rectangle(0, 0, ctrl.ClientRectangle.Width, ctrl.ClientRectangle.Height))
		' Mono's DrawToBitmap paints the control alone, without its children: they are painted here.
		_DrawChildren(ctrl, memoryImage, Point.Empty)
		g.Dispose()
		Return memoryImage
	End Function

	Private Sub _DrawChildren(ByVal ctrl As System.Windows.Forms.Control, ByVal image As Bitmap, ByVal offset As Point)
		' Back to front, so the topmost child (index 0) is painted last.
		For i As Integer = ctrl.Controls.Count - 1 To 0 Step -1
			Dim child As System.Windows.Forms.Control = ctrl.Controls(i)
			If child.Visible Then
				' Offsets add up down the tree: a child at (10, 20) whose own child sits at (5, 5)
				' puts that grandchild at (15, 25).
				Dim at As New Point(offset.X + child.Left, offset.Y + child.Top)
				child.DrawToBitmap(image, New Rectangle(at, child.Size))
				_DrawChildren(child, image, at)
			End If
		Next
	End Sub

	Private Sub prdPage_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
		' Draws at (20, 80) scaled by _Power; a 500 x 400 capture prints as 400 x 320.
		e.Graphics.DrawImage(_MemoryImage, 20, 80, CInt(_MemoryImage.Width * _Power), CInt(_MemoryImage.Height * _Power))
	End Sub

End Class
