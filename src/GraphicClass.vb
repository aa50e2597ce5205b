' Wraps a PictureBox with an off-screen Bitmap of the same size and a Graphics that draws into
' that bitmap, so callers draw text, images and shapes there and then ask the control to repaint.
' Pen, brush, font, vertical string format and clear colour are kept as fields and read by each
' drawing call, so the setters must run before the drawing they should affect. Many methods return
' early once Close has set the bitmap to Nothing, while the shape methods instead ignore any
' exception. Load swaps in a new bitmap and rebinds the Graphics through Reset, and the Save
' methods write the current bitmap and report success as a Boolean.
Imports System.Drawing.Imaging
Imports System.IO

Public Class GraphicClass

    ''' <summary>
    ''' The same object is the PictureBox's Image, so drawing here shows after a repaint; Nothing
    ''' marks a closed area and is what the guard checks test.
    ''' </summary>
    Dim _bmp As Bitmap = Nothing                'BMPデータ
    ''' <summary>
    ''' Always targets _bmp, so it has to be recreated whenever _bmp is replaced.
    ''' </summary>
    Dim _grp As Graphics                        'Graphicsクラス
    Dim _PicBox As PictureBox                   'PictureBoxクラス

    Dim 描画ペン As Pen                         '描画用ペン
    Dim 描画ブラシ As Brush                     '塗り潰し用ブラシ
    ''' <summary>
    ''' Fill colour for GrpClear; starts as white.
    ''' </summary>
    Dim 透明色 As Color                         'すけすけ用

    ''' <summary>
    ''' Stays Nothing until SetFont, and the text methods pass it straight to DrawString and
    ''' MeasureString, so SetFont should come before any text call.
    ''' </summary>
    Dim _font As Font = Nothing                 '文字描画用フォント

    ''' <summary>
    ''' DirectionVertical makes GPrintTate lay characters out top to bottom.
    ''' </summary>
    Dim _sf As New StringFormat                 'PrintTate用

    Dim _ia As ImageAttributes


    'グラフィックス用エリアの設定
    Public Sub New(ByVal Pic As PictureBox)

        'フリーエリアの初期化
        _bmp = New Bitmap(Pic.Width, Pic.Height)
        ' The control is given the bitmap before the Graphics is made from it, so both share the
        ' one image being drawn into.
        Pic.Image = _bmp
        _grp = Graphics.FromImage(_bmp)
        _PicBox = Pic

        '描画ペンと塗り潰し用ブラシの設定
        描画ペン = New Pen(Color.Black, 1)
        描画ブラシ = New SolidBrush(Color.Black)

        '透明色の設定
        透明色 = Color.White

        '文字描画用の変数
        _font = Nothing            'font

        'PrintTate用の設定
        _sf.FormatFlags = StringFormatFlags.DirectionVertical
        _ia = New ImageAttributes()

    End Sub


    '描画エリアの配列を渡す
    Public Function GetImage() As Image
        ' Returns the live bitmap itself, so later drawing changes what the caller holds.
        Return _bmp
    End Function


    '透明色の設定
    Public Sub SetTransparent(ByVal clr_col As Color)
        If _bmp Is Nothing Then Exit Sub
        透明色 = clr_col
    End Sub

    '塗り潰しブラシの色設定
    Public Sub SetBrushColor(ByVal col As Color)
        ' The old brush is disposed before being replaced, so each colour change does not leave a
        ' brush behind.
        If _bmp Is Nothing Then Exit Sub
        描画ブラシ.Dispose()
        描画ブラシ = New SolidBrush(col)
    End Sub

    '描画ペンの色設定
    Public Sub SetPenColor(ByVal col As Color)
        If _bmp Is Nothing Then Exit Sub
        描画ペン.Color = col
    End Sub


    '描画ペンの太さ設定
    Public Sub SetPenSize(ByVal size As Integer)
        If _bmp Is Nothing Then Exit Sub
        描画ペン.Width = size
    End Sub

    'フォントの設定
    Public Sub SetFont(ByVal grp_font As Font)
        If _bmp Is Nothing Then Exit Sub
        _font = grp_font
    End Sub


    'フォントの選択
    Public Function GetFont() As Font
        If _bmp Is Nothing Then Return Nothing
        Return _font
    End Function


    '文字列の表示
    Public Sub GPrint(ByVal str As String, ByVal x As Integer, ByVal y As Integer)
        If _bmp Is Nothing Then Exit Sub
        ' Text is always black; neither SetBrushColor nor SetPenColor affects it.
        _grp.DrawString(str, _font, Brushes.Black, x, y)
    End Sub

    'センタリング指定時の文字列表示
    ''' <param name="x">表示座標（中心）</param>
    Public Sub GPrintCenter(str As String, x As Integer, y As Integer)
        If _bmp Is Nothing Then Exit Sub
        ' Example: a string measuring 40 by 12 centred on (100, 50) starts at (80, 44).
        Dim s As SizeF = GetViewStrSize(str)
        x = CInt(x - s.Width / 2)
        y = CInt(y - s.Height / 2)
        _grp.DrawString(str, _font, Brushes.Black, x, y)
    End Sub


    '表示文字列の描画サイズ取得
    Public Function GetViewStrSize(str As String) As SizeF
        ' With no bitmap the size is 0 by 0 instead of a measurement.
        If _bmp Is Nothing Then
            Dim ret As SizeF
            ret.Width = 0
            ret.Height = 0
            Return ret
        End If
        Return _grp.MeasureString(str, _font)
    End Function


    '縦方向への文字列の表示
    Public Sub GPrintTate(ByVal str As String, ByVal x As Integer, ByVal y As Integer)
        If _bmp Is Nothing Then Exit Sub
        ' With _sf the string runs downward starting at (x, y).
        _grp.DrawString(str, _font, Brushes.Black, x, y, _sf)
    End Sub


    '画像の表示
    Public Sub GPut(ByVal img_sel As Image, ByVal x As Integer, ByVal y As Integer)
        If _bmp Is Nothing Then Exit Sub
        ' Draws the whole image at its own pixel size with its top-left corner at (x, y).
        _grp.DrawImage(img_sel, New Rectangle(New Point(x, y), New Size(img_sel.Width, img_sel.Height)), 0, 0, img_sel.Width, img_sel.Height, GraphicsUnit.Pixel)
    End Sub


    '画像の切り出し表示
    Public Sub GPutPos(ByVal img_sel As Image, ByVal x As Integer, ByVal y As Integer)
        If _bmp Is Nothing Then Exit Sub
        ' Unlike GPut, x and y choose the source offset inside the image, and the result is always
        ' placed at the area's top-left.
        _grp.DrawImage(img_sel, New Rectangle(New Point(0, 0), New Size(img_sel.Width, img_sel.Height)), x, y, img_sel.Width, img_sel.Height, GraphicsUnit.Pixel)
    End Sub


    '画像データの重ね書き
    Public Sub Superposition(ByVal img_sel As Image)
        If _bmp Is Nothing Then Exit Sub

        ' Draws the whole image at the origin over whatever is already there.
        _grp.DrawImage(img_sel, 0, 0, img_sel.Width, img_sel.Height)

    End Sub


    '描画エリアをリセットする
    Public Sub Reset()
        ' The old Graphics is disposed before a new one is bound to the current _bmp; Load relies
        ' on this to retarget drawing at the loaded image.
        _grp.Dispose()
        _grp = Graphics.FromImage(_bmp)
    End Sub


    '描画エリアを閉じる
    Public Sub Close()
        ' Clearing the reference makes the guarded methods return early from now on.
        _bmp = Nothing
        _grp.Dispose()
    End Sub


    '座標（X,Y)の色コードを得る
    Public Function Point(ByVal x As Integer, ByRef y As Integer) As Color
        Dim o As Color
        Try
            ' Out-of-range coordinates or a closed area raise exceptions that are caught here, and
            ' black is returned instead.
            o = _bmp.GetPixel(x, y)
        Catch ex As Exception
            o = Color.Black
        End Try
        Return o
    End Function


    '点の描画
    Public Sub PSet(ByVal x As Integer, ByRef y As Integer)
        Try
            ' Colours the pixel (x, y) with the current pen's colour. Any error is swallowed.
            _bmp.SetPixel(x, y, 描画ペン.Color)
        Catch ex As Exception
        End Try
    End Sub


    '線を描く
    Public Sub Line(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByRef y2 As Integer)
        Try
            ' Uses the current pen colour and width; any exception is ignored.
            _grp.DrawLine(描画ペン, x1, y1, x2, y2)
        Catch ex As Exception
        End Try
    End Sub


    '円を描く
    ''' <param name="中心_x">円の中心座標</param>
    Public Sub Circle(中心_x As Integer, 中心_y As Integer, 半径 As Integer)
        ' Turns centre and radius into the bounding square DrawEllipse needs: centre (50, 40),
        ' radius 10 gives a 20-by-20 box from (40, 30).
        Dim X1 As Integer = 中心_x - 半径
        Dim y1 As Integer = 中心_y - 半径
        Dim 直径 As Integer = 半径 * 2
        Try
            _grp.DrawEllipse(描画ペン, X1, y1, 直径, 直径)
        Catch ex As Exception
        End Try
    End Sub


    '四角を描く
    Public Sub Box(ByVal 左上X As Integer, ByVal 左上Y As Integer, ByVal 右下X As Integer, ByVal 右下Y As Integer)
        Try
            ' Corners become width and height: (10, 20) to (30, 50) gives a rectangle 20 wide and
            ' 30 tall.
            _grp.DrawRectangle(描画ペン, 左上X, 左上Y, 右下X - 左上X, 右下Y - 左上Y)
        Catch ex As Exception
        End Try
    End Sub


    '塗り潰した円を描く
    Public Sub FillCircle(中心_x As Integer, 中心_y As Integer, 半径 As Integer)
        Dim X1 As Integer = 中心_x - 半径
        Dim y1 As Integer = 中心_y - 半径
        Dim 直径 As Integer = 半径 * 2
        Try
            ' Filled with the brush colour from SetBrushColor, not with the pen colour.
            _grp.FillEllipse(描画ブラシ, X1, y1, 直径, 直径)
        Catch ex As Exception
        End Try
    End Sub


    Public Sub Polygon(ps() As Point)
        Try
            ' DrawPolygon closes the outline by joining the last point back to the first.
            _grp.DrawPolygon(描画ペン, ps)
        Catch ex As Exception
        End Try
    End Sub


    '直線を塗り潰し描く
    Public Sub FillLine(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer)
        Try
            Dim p1 As Point = New Point(x1, y1)
            Dim p2 As Point = New Point(x2, y2)
            Dim ps() As Point = {p1, p2}
            ' A temporary pen built from the fill brush at the current pen width gives the line
            ' the brush colour; Using disposes it after the single draw.
            Using pn As New Pen(描画ブラシ, 描画ペン.Width)
                _grp.DrawLines(pn, ps)
            End Using
        Catch ex As Exception
        End Try
    End Sub


    '描画エリアのクリア
    Public Sub GrpClear()
        If _bmp Is Nothing Then Exit Sub
        ' Fills the entire bitmap with the colour from SetTransparent.
        _grp.Clear(透明色)
    End Sub


    '描画エリアの再表示
    Public Sub Reflash()
        If _bmp Is Nothing Then Exit Sub
        ' Only marks the control for repainting; the drawing is already in the bitmap.
        _PicBox.Invalidate()
    End Sub


    'ペイントイベント以下に記述：再描画用
    Public Sub ReWrite(e As System.Windows.Forms.PaintEventArgs)
        If _bmp Is Nothing Then Exit Sub
        ' Copies the bitmap onto the paint surface at the origin at its own size.
        e.Graphics.DrawImage(_bmp, 0, 0, _bmp.Width, _bmp.Height)
    End Sub


    'BMPのロード
    Public Function Load(ByVal fname As String) As Boolean
        Dim ret As Boolean = False
        If _bmp Is Nothing Then Return False
        Try
            Using stm As FileStream = New FileStream(fname, FileMode.Open, FileAccess.Read)
                ' The loaded image is copied into a new Bitmap, so it no longer needs the stream
                ' once Using closes it.
                _PicBox.Image = New Bitmap(Image.FromStream(stm))
            End Using
            ' The control and _bmp now share the loaded bitmap, whose size may differ from the
            ' control, and Reset rebinds _grp to it.
            _bmp = _PicBox.Image
            Reset()
            ' Reached only when opening and decoding succeed; a missing file or unreadable data
            ' leaves ret False.
            ret = True
        Catch ex As Exception
        End Try
        Return ret
    End Function


    'BMPで保存
    Public Function Save_bmp(ByVal fname As String) As Boolean
        Dim ret As Boolean = False
        If _bmp Is Nothing Then Return False
        Try
            ' The format comes from ImageFormat, whatever extension fname has.
            _bmp.Save(fname, ImageFormat.Bmp)
            ret = True
        Catch ex As Exception
        End Try
        Return ret
    End Function

    'JPEGで保存
    Public Function Save_jpg(ByVal fname As String) As Boolean
        Dim ret As Boolean = False
        If _bmp Is Nothing Then Return False
        Try
            _bmp.Save(fname, ImageFormat.Jpeg)
            ret = True
        Catch ex As Exception
        End Try
        Return ret
    End Function

    'GIFで保存
    Public Function Save_gif(ByVal fname As String) As Boolean
        Dim ret As Boolean = False
        If _bmp Is Nothing Then Return False
        Try
            _bmp.Save(fname, ImageFormat.Gif)
            ret = True
        Catch ex As Exception
        End Try
        Return ret
    End Function

    'PNGで保存
    Public Function Save_png(ByVal fname As String) As Boolean
        Dim ret As Boolean = False
        If _bmp Is Nothing Then Return False
        Try
            ' As with the other Save methods, any failure such as an invalid path is caught and
            ' reported as False.
            _bmp.Save(fname, ImageFormat.Png)
            ret = True
        Catch ex As Exception
        End Try
        Return ret
    End Function
End Class
