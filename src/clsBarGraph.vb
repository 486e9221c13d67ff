' Draws a horizontal percentage bar into a PictureBox and can overlay a percent label built from
' digit images. The colors and texture are public fields that WriteGraph reads on each call.
' SetNumberImageList supplies the digit and percent images and sizes the label box used to center
' them; it must run before WriteGraph for a label to appear, and without it the label is skipped.
' Each WriteGraph call renders into a new bitmap the size of the control and swaps it in.
Imports System.Drawing.Drawing2D

''' <summary>
''' BarGraphの描画クラス
''' </summary>
''' <remarks></remarks>
Public Class clsBarGraph

    ''' <summary>描画キャンバス</summary>
    Protected _Canvas As PictureBox

    ''' <summary>バー用テクスチャ画像</summary>
    Public BarTexture As Image = Nothing

    ''' <summary>バー色</summary>
    Public BarColor As Color = Color.Black

    ''' <summary>グリッド色</summary>
    Public GridColor As Color = Color.Black

    ''' <summary>背景色</summary>
    Public BackgroundColor As Color = Color.White

    ''' <summary>数値表示用画像リスト</summary>
    Public _NumberImageList As Image() = Nothing

    ''' <summary>パーセント用画像</summary>
    Public _PercentImage As Image = Nothing

    ''' <summary>数値表示サイズ</summary>
    Private _NumberSize As Size

    ''' <summary>
    ''' デフォルトコンストラクタ
    ''' </summary>
    ''' <param name="canvas">描画キャンバス</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal canvas As PictureBox)
        _Canvas = canvas
    End Sub

    ''' <summary>
    ''' 数値表示用リストのセット
    ''' </summary>
    ''' <param name="numberImageList">数値用イメージリスト</param>
    ''' <param name="percentImage">パーセント用イメージ</param>
    ''' <remarks></remarks>
    Public Sub SetNumberImageList(ByVal numberImageList As Image(), ByVal percentImage As Image)
        ' maxSize starts with the percent image's height and zero width, then grows to the widest
        ' and tallest digit, so its height covers both kinds of image.
        Dim maxSize As Size

        _NumberImageList = numberImageList
        _PercentImage = percentImage

        ' パーセント、数値の画像サイズを調べる
        maxSize = New Size(0, _PercentImage.Height)
        For index As Integer = 0 To _NumberImageList.Length - 1
            If maxSize.Width < _NumberImageList(index).Width Then
                maxSize.Width = _NumberImageList(index).Width
            End If
            If maxSize.Height < _NumberImageList(index).Height Then
                maxSize.Height = _NumberImageList(index).Height
            End If
        Next

        ' 数値表示用のサイズを求める
        _NumberSize = New Size

        ' 0～9と%が全て表示できるようにする
        _NumberSize.Width = maxSize.Width * 2 + _PercentImage.Width
        ' Example: digits at most 10 by 14 and a 12 by 16 percent image give maxSize 10 by 16 and
        ' a label box 32 by 16, room for two digits and the sign; a three-digit value such as 100
        ' reaches one digit further left.
        _NumberSize.Height = maxSize.Height

    End Sub

    ''' <summary>
    ''' グラフの描画
    ''' </summary>
    ''' <param name="rate">描画率(%)</param>
    ''' <remarks></remarks>
    Public Sub WriteGraph(ByVal rate As Integer)
        ' キャンバスにバッファするビットマップを作成
        Dim oldImage As Image = _Canvas.Image
        ' The new bitmap is assigned before the old one is disposed, so the control never holds a
        ' disposed image.
        _Canvas.Image = New Bitmap(_Canvas.Size.Width, _Canvas.Size.Height)
        If Not IsNothing(oldImage) Then oldImage.Dispose()

        ' バッファを操作するGraphicsオブジェクト
        Dim g As Graphics

        ' バッファのグラフィックスオブジェクトの更新
        g = Graphics.FromImage(_Canvas.Image)

        ' アンチエイリアス設定
        g.SmoothingMode = SmoothingMode.AntiAlias

        ' バッファをクリア
        g.Clear(BackgroundColor)

        ' フォントオブジェクトの作成
        Dim fnt As Font = System.Windows.Forms.Control.DefaultFont

        ' フォントブラシ
        Dim drawBrush As Brush = Brushes.Black

        ' グリッドの描画
        Dim drawPen As New Pen(GridColor, 1)

        ' バー描画のBrush
        Dim barBrush As Brush
        ' A texture, when set, takes precedence over BarColor. The bar fills the interior inside
        ' the 1-pixel frame: a 202-pixel-wide image at rate 50 gives workWidth 200 * 50 / 100 =
        ' 100, filling x 1 to 100 with the marker line at x 101. A rate of 0 or less draws only
        ' the frame.
        If IsNothing(BarTexture) Then
            ' 単色ブラシ
            barBrush = New SolidBrush(BarColor)
        Else
            ' テクスチャーブラシ
            barBrush = New TextureBrush(BarTexture)
        End If

        ' 描画位置の算出
        Dim workWidth As Integer = CInt((_Canvas.Image.Width - 2) * rate / 100)

        ' 枠の描画
        g.DrawRectangle(drawPen, 0, 0, _Canvas.Image.Width - 1, _Canvas.Image.Height - 1)

        ' バー描画
        If rate > 0 Then
            ' グラフの描画
            g.FillRectangle(barBrush, 1, 1, workWidth, _Canvas.Image.Height - 2)

            ' 指定値を線で表現
            g.DrawLine(drawPen, New Point(workWidth + 1, 0), New Point(workWidth + 1, _Canvas.Image.Height - 1))
        End If

        ' 数値、パーセントの描画
        If Not IsNothing(_NumberImageList) Or Not IsNothing(_PercentImage) Then
            ' 右端を示す座標
            Dim rightBottomPos As New Point
            ' X and Y are the right and bottom edges of the label box centered in the control; a
            ' 200 by 30 control with a 32 by 16 box gives 116 and 23.
            rightBottomPos.X = CInt((_Canvas.Width + _NumberSize.Width) / 2)
            rightBottomPos.Y = CInt((_Canvas.Height + _NumberSize.Height) / 2)

            Dim workImage As Image
            Dim digit As Integer
            ' Index 0 is the percent sign, 1 the ones digit, 2 the tens and 3 the hundreds, drawn
            ' from right to left.
            For index = 0 To 3
                workImage = Nothing

                If index = 0 Then
                    ' %表示
                    workImage = _PercentImage
                Else
                    ' Example: rate 47 gives Floor(47 / 10) Mod 10 = 4 at index 2. Digits above
                    ' the hundreds are never drawn, so 1234 shows as 234%.
                    digit = CType(Math.Floor(rate / (10 ^ (index - 1))), Integer) Mod 10

                    ' 100 桁目が0の場合は、表示しない
                    If index = 3 And digit <= 0 Then
                        Continue For
                    End If

                    ' 10桁目が0の場合は、100%未満なら表示しない
                    If index = 2 And digit <= 0 And rate < 100 Then
                        ' Leading zeros are suppressed: rate 7 shows 7%, while 100 keeps its tens
                        ' zero because it is not below 100.
                        Continue For
                    End If

                    ' A digit with no image in the list is skipped without leaving a gap.
                    If _NumberImageList.Length > digit Then
                        workImage = _NumberImageList(digit)
                    End If
                End If

                ' X moves left by each image's own width, so images of different widths pack
                ' tightly, bottoms aligned on Y.
                If Not IsNothing(workImage) Then
                    ' 右端から順に描画する
                    rightBottomPos.X -= workImage.Width

                    g.DrawImage(workImage, rightBottomPos.X, rightBottomPos.Y - workImage.Height, workImage.Width, workImage.Height)
                End If
            Next
        End If

        ' 利用したオブジェクトの開放
        barBrush.Dispose()
        ' Only the brush, pen and Graphics created here are disposed; the bitmap stays with the
        ' control.
        drawPen.Dispose()
        g.Dispose()
    End Sub

End Class
