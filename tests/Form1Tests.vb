<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 をプログラムと同じく作って表示し、ユーザーの操作どおりにコントロールを設定して
''' ViewPictureBox のマウスイベントを起こす。描画は WritePictureBox、表示は ViewPictureBox から読む。
''' </summary>
Public Class Form1Tests

    '(319, 319) を中心に rollLine と同じ向きで回した点
    Friend Shared Function Turn(p As Point, 角度 As Double) As Point
        ' Degrees become radians so that Math.Cos and Math.Sin can take the angle.
        Dim th As Double = 角度 * Math.PI / 180
        ' This is the rotation matrix applied about (319, 319). Y grows downward, so a positive
        ' angle turns clockwise on screen. For example, Turn((319, 219), 90) gives dx 0 and dy
        ' −100, so x = 0 − (−100)·1 + 319 = 419 and y = 319. CInt rounds each coordinate to the
        ' nearest pixel.
        Return New Point(CInt((p.X - 319) * Math.Cos(th) - (p.Y - 319) * Math.Sin(th) + 319),
                         CInt((p.X - 319) * Math.Sin(th) + (p.Y - 319) * Math.Cos(th) + 319))
    End Function

    '中心の真上、距離 r の点を回した点
    Friend Shared Function At(角度 As Double, r As Double) As Point
        ' At(0, 100) is (319, 219). At(90, 100) is (419, 319), 100 pixels to the right of the
        ' centre.
        Return Turn(New Point(319, CInt(319 - r)), 角度)
    End Function

    '(x, y) から d 画素以内の暗い画素の数
    Friend Shared Function Ink(img As Image, p As Point, Optional d As Integer = 1) As Integer
        ' The cast throws if the image is not a Bitmap.
        Dim bmp As Bitmap = CType(img, Bitmap)
        Dim n As Integer = 0
        ' The search window has (2d+1)² pixels: 9 when d is 1, and just the one pixel when d is 0.
        ' GetPixel throws if the window crosses the image edge.
        For x As Integer = p.X - d To p.X + d
            For y As Integer = p.Y - d To p.Y + d
                ' Only the red channel is tested, so pure red does not count as dark, while black
                ' and pure blue do.
                If bmp.GetPixel(x, y).R < 128 Then n += 1
            Next
        Next
        Return n
    End Function

    Private Shared Function Open() As Form1
        Dim f As New Form1
        ' Showing the form raises its Load event, so the form's startup work has run before any
        ' test reads or sets a control.
        f.Show()
        Return f
    End Function

    Private Shared Sub Mouse(f As Form1, 種類 As String, p As Point, Optional button As MouseButtons = MouseButtons.Left)
        ' Reflection calls Control's protected OnMouseMove, OnMouseDown or OnMouseUp on the
        ' picture box. This raises the matching event, so the form's handlers run as if the user
        ' had used the mouse. The kind must be exactly "Move", "Down" or "Up".
        GetType(Control).GetMethod("OnMouse" & 種類, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.ViewPictureBox, {New MouseEventArgs(button, 1, p.X, p.Y, 0)})
    End Sub

    'プレビューは表示だけに出て、クリックで初めて描画に入る
    Private Shared Sub PreviewThenClick(f As Form1, cursor As Point, check As Point, Optional d As Integer = 1)
        ' The move comes first, so the view holds only the preview. The assertion that the drawing
        ' stays empty proves the preview is not committed until the click.
        Mouse(f, "Move", cursor)
        Assert.True(Ink(f.ViewPictureBox.Image, check, d) > 0)
        Assert.Equal(0, Ink(f.WritePictureBox.Image, check, d))
        Mouse(f, "Down", cursor)
        Assert.True(Ink(f.WritePictureBox.Image, check, d) > 0)
    End Sub

    <Fact>
    Sub StartShowsTheDefaults()
        ' Using disposes the form, so each test starts from a fresh Form1.
        Using f As Form1 = Open()
            Assert.Equal("6", f.SplitComboBox.Text)
            Assert.True(f.StyleFreeRadioButton.Checked)
            Assert.Equal("1", f.PenSizeComboBox.Text)
            Assert.NotEmpty(f.FontListBox.Items)
        End Using
    End Sub

    <Theory>
    <InlineData(0, 3)>
    <InlineData(1, 4)>
    <InlineData(2, 6)>
    <InlineData(3, 8)>
    Sub SplitCountGivesItsCopies(index As Integer, 分割数 As Integer)
        Using f As Form1 = Open()
            ' The test data maps index 0 to 3 copies, 1 to 4, 2 to 6 and 3 to 8.
            f.SplitComboBox.SelectedIndex = index
            f.StyleLIneRadioButton.Checked = True
            Mouse(f, "Down", At(0, 100))
            For k As Integer = 1 To 分割数
                ' VB's / gives a Double, so with 6 copies the angles are 60, 120, …, 360. Radius
                ' 50 is the midpoint of each line drawn from the centre to radius 100.
                Assert.True(Ink(f.WritePictureBox.Image, At(k * 360 / 分割数, 50)) > 0)
            Next
            ' The angle halfway between two copies, for example 30° when there are 6, must stay
            ' blank.
            Assert.Equal(0, Ink(f.WritePictureBox.Image, At(180 / 分割数, 50)))
        End Using
    End Sub

    <Fact>
    Sub FreeLineDrawsTheStrokeAndItsCopies()
        Using f As Form1 = Open()
            Mouse(f, "Down", New Point(319, 219))
            Mouse(f, "Move", New Point(339, 219))
            Mouse(f, "Up", New Point(339, 219))
            ' The stroke runs from (319, 219) to (339, 219), so (329, 219) is its midpoint. The
            ' default of 6 copies puts the next copy at 60°.
            Assert.True(Ink(f.WritePictureBox.Image, New Point(329, 219)) > 0)
            Assert.True(Ink(f.WritePictureBox.Image, Turn(New Point(329, 219), 60)) > 0)
            ' The copy at 120° is read from the view, which shows the committed drawing as well as
            ' the preview.
            Assert.True(Ink(f.ViewPictureBox.Image, Turn(New Point(329, 219), 120)) > 0)
        End Using
    End Sub

    <Fact>
    Sub OnlyTheLeftButtonDraws()
        Using f As Form1 = Open()
            Dim mid As New Point(329, 219)
            Mouse(f, "Move", New Point(319, 219))
            Mouse(f, "Move", New Point(339, 219))
            Mouse(f, "Down", New Point(319, 219), MouseButtons.Right)
            Mouse(f, "Move", New Point(339, 219))
            Mouse(f, "Down", New Point(319, 219))
            Mouse(f, "Up", New Point(319, 219))
            Mouse(f, "Move", New Point(339, 219))
            ' Moves with no button pressed, a right-button drag, and a move after the left button
            ' is released must all leave the midpoint blank.
            Assert.Equal(0, Ink(f.WritePictureBox.Image, mid))

            f.StyleCircleRadioButton.Checked = True
            Mouse(f, "Down", New Point(369, 319), MouseButtons.Right)
            ' (319, 269) lies on the circle of radius 50 around the centre that passes through the
            ' cursor (369, 319). A right click must not commit that circle.
            Assert.Equal(0, Ink(f.WritePictureBox.Image, New Point(319, 269)))
        End Using
    End Sub

    <Fact>
    Sub CirclePreviewsThenCommits()
        Using f As Form1 = Open()
            f.StyleCircleRadioButton.Checked = True
            PreviewThenClick(f, New Point(369, 319), New Point(319, 269))
        End Using
    End Sub

    '星型の辺の中点：3 と 4 は一つの図形、6 と 8 は二つ目の図形の辺も見る
    <Theory>
    <InlineData(0, 60, 50, 60)>
    <InlineData(1, 45, 71, 45)>
    <InlineData(2, 180, 50, 120)>
    <InlineData(3, 45, 71, 90)>
    Sub StarFollowsTheSplitCount(index As Integer, 角度1 As Integer, r As Integer, 角度2 As Integer)
        ' Vertices at radius 100 that are 120° apart have edge midpoints at 100·cos60° = 50.
        ' Vertices 90° apart have them at 100·cos45° ≈ 71. This explains the pairs of radius and
        ' angle in the test data.
        Using f As Form1 = Open()
            f.SplitComboBox.SelectedIndex = index
            f.StyleStarRadioButton.Checked = True
            PreviewThenClick(f, At(0, 100), At(角度1, r))
            Assert.True(Ink(f.WritePictureBox.Image, At(角度2, r)) > 0)
        End Using
    End Sub

    <Fact>
    Sub PolygonPreviewsThenCommits()
        Using f As Form1 = Open()
            f.SquereRadioButton.Checked = True
            ' 87 ≈ 100·cos30° is the distance to the midpoint of an edge between vertices 60°
            ' apart, which matches the default split of 6.
            PreviewThenClick(f, At(0, 100), At(30, 87))
        End Using
    End Sub

    <Fact>
    Sub LinesFromTheCentrePreviewThenCommit()
        Using f As Form1 = Open()
            f.StyleLIneRadioButton.Checked = True
            PreviewThenClick(f, At(0, 100), At(60, 50))
        End Using
    End Sub

    <Fact>
    Sub ChainedLinesStartAtTheLastClick()
        Using f As Form1 = Open()
            f.PathLineRadioButton.Checked = True
            ' This first click only sets where the chain starts. The preview that follows runs
            ' from (319, 219) to (419, 219), with its midpoint at (369, 219).
            Mouse(f, "Down", New Point(319, 219))
            PreviewThenClick(f, New Point(419, 219), New Point(369, 219))
            Assert.True(Ink(f.WritePictureBox.Image, Turn(New Point(369, 219), 60)) > 0)
        End Using
    End Sub

    <Fact>
    Sub TextIsPlacedAroundTheCircle()
        Using f As Form1 = Open()
            f.MojiTextBox.Text = "WW"
            f.intervalNumericUpDown.Value = 90
            f.MojiRadioButton.Checked = True
            ' A window of 13 by 13 pixels around each position is used, because a glyph has gaps
            ' that a single pixel could miss.
            PreviewThenClick(f, At(0, 100), At(0, 100), 6)
            Assert.True(Ink(f.WritePictureBox.Image, At(90, 100), 6) > 0)
            ' With an interval of 90° the second letter lands at 90°, so 180° must stay blank.
            Assert.Equal(0, Ink(f.WritePictureBox.Image, At(180, 100), 6))
        End Using
    End Sub

    <Fact>
    Sub EmptyTextDrawsNothing()
        Using f As Form1 = Open()
            f.MojiRadioButton.Checked = True
            Mouse(f, "Move", At(0, 100))
            Mouse(f, "Down", At(0, 100))
            ' The 21 by 21 window checks that no stray mark appears in either layer when the text
            ' is empty.
            Assert.Equal(0, Ink(f.ViewPictureBox.Image, At(0, 100), 10))
            Assert.Equal(0, Ink(f.WritePictureBox.Image, At(0, 100), 10))
        End Using
    End Sub

    'サイズ、太字、斜体のどれを変えても文字の画素が変わる
    <Fact>
    Sub FontChoicesReachTheText()
        Using f As Form1 = Open()
            f.MojiTextBox.Text = "W"
            f.MojiRadioButton.Checked = True
            Dim 描く = Function() As Integer
                          ' Each drawing clears first, so every count measures one letter of the
                          ' current font in the 61 by 61 window.
                          f.ClearButton.PerformClick()
                          Mouse(f, "Down", At(0, 100))
                          Return Ink(f.WritePictureBox.Image, At(0, 100), 30)
                      End Function
            Dim 標準 As Integer = 描く()
            f.ItaricCheckBox.Checked = True
            Dim 斜体 As Integer = 描く()
            f.BoldCheckBox.Checked = True
            Dim 太字斜体 As Integer = 描く()
            f.ItaricCheckBox.Checked = False
            Dim 太字 As Integer = 描く()
            f.BoldCheckBox.Checked = False
            f.FontSizeNumericUpDown.Value = 32
            Dim 大 As Integer = 描く()
            Assert.True(標準 > 0)
            ' Italic only has to differ from regular, because slanting need not change the number
            ' of dark pixels.
            Assert.NotEqual(標準, 斜体)
            Assert.True(太字斜体 > 斜体)
            Assert.True(太字 > 標準)
            Assert.True(大 > 標準)
        End Using
    End Sub

    <Fact>
    Sub PenSizeReachesBothLayersAndTheDot()
        Using f As Form1 = Open()
            f.StyleLIneRadioButton.Checked = True
            Mouse(f, "Move", At(0, 100))
            ' (322, 270) is 3 pixels to the right of the line from the centre up to (319, 219). At
            ' the default width it stays blank, and at index 3 the pen must be wide enough to
            ' reach it.
            Assert.Equal(0, Ink(f.ViewPictureBox.Image, New Point(322, 270), 0))
            Assert.Equal(0, Ink(f.PenSizePictureBox.Image, New Point(13, 10), 0))
            f.PenSizeComboBox.SelectedIndex = 3
            ' Choosing a size must also redraw the sample dot in PenSizePictureBox.
            Assert.True(Ink(f.PenSizePictureBox.Image, New Point(13, 10), 0) > 0)
            PreviewThenClick(f, At(0, 100), New Point(322, 270), 0)
        End Using
    End Sub

    <Fact>
    Sub ClearEmptiesDrawingAndView()
        Using f As Form1 = Open()
            f.StyleLIneRadioButton.Checked = True
            Mouse(f, "Move", At(0, 100))
            Mouse(f, "Down", At(0, 100))
            f.ClearButton.PerformClick()
            ' (319, 269) is on the committed line, so a blank pixel there in both layers shows
            ' that Clear reset the drawing and the view.
            Assert.Equal(0, Ink(f.WritePictureBox.Image, At(0, 50)))
            Assert.Equal(0, Ink(f.ViewPictureBox.Image, At(0, 50)))
        End Using
    End Sub

End Class
