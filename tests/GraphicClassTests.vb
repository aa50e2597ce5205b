''' <summary>
''' GraphicClass を 100 x 100 の PictureBox の上で、Form1 と同じように呼ぶ。
''' </summary>
Public Class GraphicClassTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own box and GraphicClass.
    ''' </summary>
    Private ReadOnly box As New PictureBox With {.Width = 100, .Height = 100}
    Private ReadOnly g As New GraphicClass(box)
    ''' <summary>
    ''' All tests share this one temporary path. The assembly-wide setting that disables parallel
    ''' runs keeps them from writing it at the same time.
    ''' </summary>
    Private ReadOnly file As String = Path.Combine(Path.GetTempPath(), "MagicCircleTest.img")

    Public Sub New()
        g.GrpClear()
    End Sub

    Private Shared Function Ink(img As Image, x As Integer, y As Integer) As Integer
        ' Passing d = 0 reads exactly one pixel.
        Return Form1Tests.Ink(img, New Point(x, y), 0)
    End Function

    <Fact>
    Sub SaveWritesTheDrawingAsBmp()
        g.Line(10, 50, 90, 50)
        Assert.True(g.Save_bmp(file))
        Using saved As Image = Image.FromFile(file)
            Assert.Equal(Imaging.ImageFormat.Bmp.Guid, saved.RawFormat.Guid)
            ' A count of exactly 1 at (50, 50) means the saved line is one pixel thick.
            Assert.Equal(1, Ink(saved, 50, 50))
            Assert.Equal(0, Ink(saved, 50, 20))
        End Using
    End Sub

    <Fact>
    Sub LoadMakesThePictureTheDrawing()
        Dim other As New GraphicClass(New PictureBox With {.Width = 100, .Height = 100})
        other.GrpClear()
        other.Line(10, 50, 90, 50)
        other.Save_bmp(file)

        ' A file that does not exist makes Load return False, not throw.
        Assert.False(g.Load(file & ".missing"))
        Assert.True(g.Load(file))
        ' Load puts the picture into the box itself, so GetImage returns the object the box shows.
        Assert.Same(box.Image, g.GetImage())
        Assert.Equal(1, Ink(box.Image, 50, 50))
        ' Reset の後の描画は読み込んだ画像に入る
        g.Reset()
        g.Line(50, 10, 50, 90)
        Assert.Equal(1, Ink(box.Image, 50, 20))
    End Sub

    <Fact>
    Sub ColoursPixelsAndShapes()
        g.SetTransparent(Color.Yellow)
        g.GrpClear()
        ' GrpClear fills with the colour set by SetTransparent, so this call has to come after it.
        Assert.Equal(Color.Yellow.ToArgb(), g.Point(90, 90).ToArgb())
        g.SetPenColor(Color.Red)
        g.PSet(20, 20)
        Assert.Equal(Color.Red.ToArgb(), g.Point(20, 20).ToArgb())
        g.Box(10, 10, 50, 50)
        Assert.Equal(Color.Red.ToArgb(), g.Point(50, 30).ToArgb())
        ' Box draws only an outline. (50, 30) lies on its right edge, and (60, 30) lies outside
        ' it.
        Assert.Equal(Color.Yellow.ToArgb(), g.Point(60, 30).ToArgb())
        g.SetBrushColor(Color.Blue)
        g.FillCircle(75, 75, 5)
        g.FillLine(10, 80, 40, 80)
        Assert.Equal(Color.Blue.ToArgb(), g.Point(25, 80).ToArgb())
        ' FillCircle and FillLine take the brush colour, not the pen colour.
        Assert.Equal(Color.Blue.ToArgb(), g.Point(75, 75).ToArgb())
        ' (100, 0) is just outside the 100 by 100 image, whose pixels run from 0 to 99, and Point
        ' returns black for it.
        Assert.Equal(Color.Black.ToArgb(), g.Point(100, 0).ToArgb())
    End Sub

    'GPrint は (x, y) から右下へ、GPrintCenter は (x, y) を中心に描く
    <Fact>
    Sub TextIsDrawnWhereAsked()
        g.SetFont(New Font(FontFamily.GenericSansSerif, 16))
        Dim s As SizeF = g.GetViewStrSize("W")
        Assert.True(s.Width > 0 And s.Height > 0)
        g.GPrint("W", 10, 10)
        Assert.True(Form1Tests.Ink(g.GetImage(), New Point(CInt(10 + s.Width / 2), CInt(10 + s.Height / 2)), 6) > 0)
        ' (4, 20) is left of x = 10, so GPrint must not draw there.
        Assert.Equal(0, Form1Tests.Ink(g.GetImage(), New Point(4, 20), 3))
        g.GPrintCenter("W", 60, 70)
        ' Points 6 pixels to each side of (60, 70) both have ink, so the letter is centred on that
        ' point.
        Assert.True(Form1Tests.Ink(g.GetImage(), New Point(54, 70), 2) > 0)
        Assert.True(Form1Tests.Ink(g.GetImage(), New Point(66, 70), 2) > 0)
    End Sub

    <Fact>
    Sub ImagesArePutWhereAsked()
        Dim img As New Bitmap(20, 20)
        Using gr As Graphics = Graphics.FromImage(img)
            gr.Clear(Color.White)
            gr.FillRectangle(Brushes.Red, 10, 10, 10, 10)
        End Using
        g.GPut(img, 50, 50)
        ' GPut puts the picture's top-left at (50, 50), so its red quarter, rows 10 to 19, covers
        ' 60 to 69.
        Assert.Equal(Color.Red.ToArgb(), g.Point(65, 65).ToArgb())
        Assert.Equal(Color.White.ToArgb(), g.Point(55, 55).ToArgb())
        g.GPutPos(img, 10, 10)
        ' With top-left placement at (10, 10) the red would start at 20, so red at (5, 5) shows
        ' that GPutPos shifts the picture 10 pixels up and to the left.
        Assert.Equal(Color.Red.ToArgb(), g.Point(5, 5).ToArgb())
        g.GrpClear()
        g.Superposition(img)
        ' After the clear, Superposition lays the picture at the origin, so its red quarter covers
        ' 10 to 19.
        Assert.Equal(Color.Red.ToArgb(), g.Point(15, 15).ToArgb())
        Assert.Same(box.Image, g.GetImage())

        Dim painted As New Bitmap(100, 100)
        Using gr As Graphics = Graphics.FromImage(painted)
            ' ReWrite paints the drawing into the Graphics it is given, so the result is read from
            ' the bitmap it painted.
            g.ReWrite(New PaintEventArgs(gr, New Rectangle(0, 0, 100, 100)))
        End Using
        Assert.Equal(Color.Red.ToArgb(), painted.GetPixel(15, 15).ToArgb())
    End Sub

    <Fact>
    Sub SavesEveryFormatAndLoadsIt()
        g.FillCircle(50, 50, 20)
        ' Each save method is paired with the format its file must contain.
        Dim saves As New Dictionary(Of Imaging.ImageFormat, Func(Of String, Boolean)) From {
            {Imaging.ImageFormat.Bmp, AddressOf g.Save_bmp},
            {Imaging.ImageFormat.Jpeg, AddressOf g.Save_jpg},
            {Imaging.ImageFormat.Gif, AddressOf g.Save_gif},
            {Imaging.ImageFormat.Png, AddressOf g.Save_png}}
        For Each save In saves
            ' Each format overwrites the same file before it is checked and loaded.
            Assert.True(save.Value(file))
            Using saved As Image = Image.FromFile(file)
                Assert.Equal(save.Key.Guid, saved.RawFormat.Guid)
            End Using
            Dim other As New GraphicClass(New PictureBox With {.Width = 100, .Height = 100})
            Assert.True(other.Load(file))
            Assert.Equal(1, Ink(other.GetImage(), 50, 50))
            ' (5, 5) lies outside the filled circle of radius 20 around (50, 50).
            Assert.Equal(0, Ink(other.GetImage(), 5, 5))
            ' 読み込んだ画像へそのまま描ける
            other.Line(0, 5, 99, 5)
            Assert.Equal(1, Ink(other.GetImage(), 5, 5))
        Next
        ' A file that holds text and not an image must make Load return False.
        IO.File.WriteAllText(file, "no picture")
        Assert.False(g.Load(file))
    End Sub

    <Fact>
    Sub GuardedCallsDoNothingAfterClose()
        ' After Close, the saves and loads return False, queries return empty or black values, and
        ' drawing calls must return without throwing.
        g.Close()
        Assert.False(g.Save_png(file))
        Assert.False(g.Load(file))
        Assert.Null(g.GetImage())
        Assert.Equal(0, g.GetViewStrSize("W").Width)
        Assert.Equal(Color.Black.ToArgb(), g.Point(5, 5).ToArgb())
        g.GrpClear()
        g.PSet(5, 5)
        g.Line(0, 0, 99, 99)
        g.GPrint("W", 0, 0)
    End Sub

End Class
