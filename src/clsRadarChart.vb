' Draws a radar chart into a PictureBox: a fresh bitmap replaces the old image, icons are placed
' just outside the ring, then Grid concentric polygons with spokes, then the value polygon with a
' small circle at each vertex. Axis positions come from _GetX and _GetY, which start at the top
' and step evenly clockwise on screen, one axis per value. Values are percentages of Radius. The
' public fields can be changed between calls and take effect on the next WriteChart.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D

''' <summary>
''' レーダーチャートを描画するクラス
''' </summary>
Public Class clsRadarChart
	Protected _Canvas As PictureBox
	Public LineColor As Color = Color.FromArgb(255, 102, 0)
	Public GridColor As Color = Color.FromArgb(170, 170, 170)
	Public BackgroundColor As Color = Color.White
	Public Grid As Integer = 5
	Public Radius As Integer = 68
	Public ThumbnailSpan As Integer = 0
	Public IsLergeThumbnail As Boolean = False
	Protected _PointRadius As Integer = 2
	Protected _ThumbnailImageList As Image()
	Protected _ThumbnailLergeImageList As Image()

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="canvas">描画先ピクチャーボックス</param>
    Public Sub New(ByVal canvas As PictureBox)
        _Canvas = canvas
        ' Eight entries each (indices 0 to 7), filled from img_standard1 to img_standard8 and
        ' their _large variants; only the first eight axes get an icon.
        ReDim _ThumbnailImageList(7)
        ReDim _ThumbnailLergeImageList(7)
        For i As Integer = 0 To (_ThumbnailImageList.Length - 1)
            '標準アイコンの画像をそれぞれ変数に格納する
            _ThumbnailImageList(i) = clsCommon.GetImageFromFile(String.Format("img_standard{0}.png", i + 1))
            _ThumbnailLergeImageList(i) = clsCommon.GetImageFromFile(String.Format("img_standard{0}_large.png", i + 1))
        Next
    End Sub

    ''' <summary>
    ''' レーダーチャートの描画メソッド
    ''' </summary>
    ''' <param name="rateList">値配列</param>
    Public Sub WriteChart(ByVal rateList As Integer())
        Dim oldImage As Image = _Canvas.Image
        _Canvas.Image = New Bitmap(_Canvas.Width, _Canvas.Height)
        ' The old bitmap is disposed only after the PictureBox holds the new one.
        If Not IsNothing(oldImage) Then oldImage.Dispose()
        Dim g As Graphics = Graphics.FromImage(_Canvas.Image)
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.Clear(BackgroundColor)
        Dim center_x As Integer = CInt(_Canvas.Width / 2)
        Dim center_y As Integer = CInt(_Canvas.Height / 2)

        Dim font As Font = Control.DefaultFont
        Dim point_brush As Brush = Brushes.Black
        Dim pen As New Pen(GridColor, 1)
        Dim value_pen As New Pen(LineColor, 2)
        Dim handle_pen As New Pen(LineColor, 2)

        Dim paternNum As Integer = rateList.Length

        '画像をイメージリストから取得する
        Dim thumbnailList As Image()
        If IsLergeThumbnail Then
            thumbnailList = _ThumbnailLergeImageList
        Else
            thumbnailList = _ThumbnailImageList
        End If
        ' Icon ring radius is Radius plus the gap plus 80% of the first icon's width; e.g. 68 + 0
        ' + 0.8 * 40 = 100 for a 40-pixel icon.
        Dim px As Integer = Radius + ThumbnailSpan + CInt(thumbnailList(0).Width * 0.8)
        Dim x As Double
        Dim y As Double
        Dim x1 As Double
        Dim y1 As Double
        Dim x2 As Double
        Dim y2 As Double
        For i As Integer = 0 To paternNum - 1
            x = _GetX(px, i, paternNum)
            y = _GetY(px, i, paternNum)
            If thumbnailList.Length > i Then
                ' The icon is centred on its axis point, rounding up to whole pixels.
                g.DrawImage(thumbnailList(i), CInt(Math.Ceiling(center_x + x - (thumbnailList(i).Width / 2))), CInt(Math.Ceiling(center_y + y - (thumbnailList(i).Height / 2))), thumbnailList(i).Width, thumbnailList(i).Height)
            End If
        Next
        For i As Integer = 0 To paternNum - 1
            x1 = _GetX(Radius, i, paternNum)
            y1 = _GetY(Radius, i, paternNum)
            ' At i = paternNum - 1 the angle is a full turn, the same point as index 0, so the
            ' last edge closes each polygon.
            x2 = _GetX(Radius, i + 1, paternNum)
            y2 = _GetY(Radius, i + 1, paternNum)
            ' Ring j sits at j/Grid of Radius: with Grid = 5 the rings are at 20%, 40%, 60%, 80%
            ' and 100%.
            For j As Integer = 1 To Grid
                g.DrawLine(pen, New Point(CInt(center_x + (x1 * j / Grid)), CInt(center_y + (y1 * j / Grid))), New Point(CInt(center_x + (x2 * j / Grid)), CInt(center_y + (y2 * j / Grid))))
            Next
            g.DrawLine(pen, New Point(CInt(center_x + x1), CInt(center_y + y1)), New Point(CInt(center_x + x2), CInt(center_y + y2)))
            g.DrawLine(pen, New Point(CInt(center_x + x1), CInt(center_y + y1)), New Point(center_x, center_y))
        Next

        For i As Integer = 0 To paternNum - 1
            Dim x_0 As Double = _GetX(Radius, i, paternNum)
            Dim y_0 As Double = _GetY(Radius, i, paternNum)
            Dim x_1 As Double = _GetX(Radius, i + 1, paternNum)
            Dim y_1 As Double = _GetY(Radius, i + 1, paternNum)

            ' A rate of 100 reaches the outer ring and 50 lands halfway; the next value wraps with
            ' Mod so the last point joins the first.
            Dim rate As Double = rateList(i) / 100
            Dim rate_1 As Double = rateList((i + 1) Mod paternNum) / 100

            g.DrawLine(value_pen, New Point(CInt(center_x + (rate * x_0)), CInt(center_y + (rate * y_0))), New Point(CInt(center_x + (rate_1 * x_1)), CInt(center_y + (rate_1 * y_1))))
            ' A _PointRadius of 2 gives a 4 x 4 circle centred on the vertex.
            g.DrawEllipse(handle_pen, CInt(center_x + (rate * x_0) - _PointRadius), CInt(center_y + (rate * y_0) - _PointRadius), _PointRadius * 2, _PointRadius * 2)
        Next

        pen.Dispose()
        value_pen.Dispose()
        handle_pen.Dispose()
        g.Dispose()
    End Sub

    Private Shared Function _GetX(ByVal radius As Double, ByVal index As Integer, ByVal quantity As Integer) As Double
        ' The angle 2*pi*index/quantity - pi/2 puts index 0 straight up; with 4 values index 1 is
        ' (radius, 0), to the right, since screen y grows downward.
        Return radius * Math.Cos(2 * Math.PI * index / quantity - Math.PI / 2)
    End Function

    Private Shared Function _GetY(ByVal radius As Double, ByVal index As Integer, ByVal quantity As Integer) As Double
        Return radius * Math.Sin(2 * Math.PI * index / quantity - Math.PI / 2)
    End Function

End Class

''' <summary>
''' Rectangle with Double coordinates; Left and Top read and write X and Y.
''' </summary>
Class RectangleD
    Public X As Double
	Public Y As Double
	Public Width As Double
	Public Height As Double

	Public Property Left() As Double
		Get
			Return X
		End Get
		Set(ByVal Value As Double)
			X = Value
		End Set
	End Property

	Public Property Top() As Double
		Get
			Return Y
		End Get
		Set(ByVal Value As Double)
			Y = Value
		End Set
	End Property

	Public Sub New(ByVal x As Double, ByVal y As Double, ByVal width As Double, ByVal height As Double)
		Me.X = x
		Me.Y = y
		Me.Width = width
		Me.Height = height
	End Sub

End Class
