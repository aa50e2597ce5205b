' Draws rotationally symmetric figures around the fixed centre point (319, 319) of ViewPictureBox:
' every free stroke, line, circle, star, polygon or ring of text is repeated by rotating it about
' that centre. Committed drawing builds up on GrpWrite, while Grp1 is rebuilt from GrpWrite's
' image on each mouse move and used for a live preview, so MouseMove previews and MouseDown
' commits the same shape. The mode in 描画モード, set by the style radio buttons, picks the branch in
' both mouse handlers, and 分割数 from SplitComboBox gives the number of rotated copies. Font and pen
' size go to both Grp1 and GrpWrite so preview and result match, and Save, Load and Clear all act
' on GrpWrite.
Option Explicit On
Option Strict On
Imports System.Drawing.Text

Public Class Form1
    ''' <summary>
    ''' Preview layer on ViewPictureBox; it is rebuilt from GrpWrite's image before each preview, so
    ''' anything drawn only here is gone after the next move.
    ''' </summary>
    Dim Grp1 As GraphicClass
    ''' <summary>
    ''' Committed drawing shown in WritePictureBox; everything drawn by MouseDown or a free-line
    ''' drag ends up here.
    ''' </summary>
    Dim GrpWrite As GraphicClass
    ''' <summary>
    ''' Small swatch that shows the chosen pen size.
    ''' </summary>
    Dim GrpPenSize As GraphicClass

    ''' <summary>
    ''' Previous point for free-line dragging and the last vertex in connected-line mode; both modes
    ''' share it, so the first connected segment starts at the centre (319, 319), and switching
    ''' modes carries the last point over.
    ''' </summary>
    Dim OLD_CursorX As Integer = 319
    Dim OLD_CursorY As Integer = 319

    ''' <summary>
    ''' Number of rotated copies, 3, 4, 6 or 8; every angle step is 360 divided by it, so it must be
    ''' set before any mouse handler runs, which Load does by selecting index 2.
    ''' </summary>
    Dim 分割数 As Integer
    ''' <summary>
    ''' Drawing mode: 0 free line, 1 circle, 2 star, 3 polygon, 4 lines from the centre, 5 connected
    ''' lines, 6 text ring.
    ''' </summary>
    Dim 描画モード As Integer

    Dim ペン色 As Color
    ''' <summary>
    ''' True only between a left-button MouseDown in free-line mode and the next MouseUp; gates
    ''' free-line drawing in MouseMove.
    ''' </summary>
    Dim mDown As Boolean = False

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The three layers are created first because setting SelectedIndex and Checked below
        ' raises handlers that already use them.
        Grp1 = New GraphicClass(ViewPictureBox)
        GrpWrite = New GraphicClass(WritePictureBox)
        GrpPenSize = New GraphicClass(PenSizePictureBox)

        SplitComboBox.Items.Add("3")
        SplitComboBox.Items.Add("4")
        SplitComboBox.Items.Add("6")
        SplitComboBox.Items.Add("8")
        ' Selects "6", which raises SplitComboBox_SelectedIndexChanged and sets 分割数 to 6.
        SplitComboBox.SelectedIndex = 2

        ' Raises the free-line handler, which sets mode 0 and rebuilds Grp1.
        StyleFreeRadioButton.Checked = True

        PenSizeComboBox.Items.Add("1")
        PenSizeComboBox.Items.Add("2")
        PenSizeComboBox.Items.Add("4")
        PenSizeComboBox.Items.Add("8")
        ' Raises the pen-size handler, giving both layers width 1.
        PenSizeComboBox.SelectedIndex = 0

        GrpWrite.GrpClear()
        Grp1.Superposition(GrpWrite.GetImage())

        FontListBox.Items.Clear()
        Dim f As InstalledFontCollection = New InstalledFontCollection
        Dim ff As FontFamily

        ' Only families that offer the regular style are listed; a temporary 8-point Font supplies
        ' the name and is disposed at once.
        For Each ff In f.Families
            If ff.IsStyleAvailable(FontStyle.Regular) Then
                Dim cf As Font = New Font(ff, 8)
                FontListBox.Items.Add(cf.Name)
                cf.Dispose()
            End If
        Next

        FontSizeNumericUpDown.Value = 16
        BoldCheckBox.Checked = False
        ItaricCheckBox.Checked = False

        ' Selects that font in the list if it is there; MojiFont is then called directly so both
        ' layers get a font even when no selection event fires.
        FontListBox.Text = "MS UI Gothic"
        MojiFont()

    End Sub
    Private Sub PictureBox_MouseMove(sender As Object, e As MouseEventArgs) Handles ViewPictureBox.MouseMove
        ' While the button is held, each move draws the segment from the previous point to the
        ' cursor on GrpWrite, then the same segment rotated by each multiple of the step. With 分割数
        ' = 6 the step is 60, giving copies at 60, 120, ..., 360 degrees; the last turn of 360
        ' lands on the original segment.
        If 描画モード = 0 Then
            '自由線
            If mDown = False Then Exit Sub
            GrpWrite.FillLine(OLD_CursorX, OLD_CursorY, e.X, e.Y)


            Dim kakudo As Integer = 0
            Dim sa As Integer = CType(360 / 分割数, Integer)

            For i As Integer = 0 To 分割数 - 1
                kakudo += sa
                rollLine(GrpWrite, e.X, e.Y, OLD_CursorX, OLD_CursorY, kakudo)
            Next

            ' Drawing went straight to GrpWrite, so only a rebuild of Grp1 is needed to show it.
            View_Grp1()
            OLD_CursorX = e.X
            OLD_CursorY = e.Y

        End If

        ' Modes 1 to 6 only preview here: Grp1 is first rebuilt from GrpWrite so the preview from
        ' the previous move disappears, and nothing reaches GrpWrite until MouseDown.
        If 描画モード = 1 Then
            '円
            Grp1.Superposition(GrpWrite.GetImage())
            ViewCircle(Grp1, e.X, e.Y)

        End If

        If 描画モード = 2 Then
            '星型
            Grp1.Superposition(GrpWrite.GetImage())
            ViewStar(Grp1, e.X, e.Y)

        End If


        If 描画モード = 3 Then
            '多角形
            Grp1.Superposition(GrpWrite.GetImage())
            ViewPolygon(Grp1, e.X, e.Y)

        End If

        ' Lines from the centre to the cursor and their rotated copies, on Grp1 only.
        If 描画モード = 4 Then
            '直線

            Grp1.Superposition(GrpWrite.GetImage())
            Dim kakudo As Integer = 0
            Dim sa As Integer = CType(360 / 分割数, Integer)

            For i As Integer = 0 To 分割数 - 1
                kakudo += sa
                rollLine(Grp1, 319, 319, e.X, e.Y, kakudo)
            Next

            Grp1.Reflash()
        End If

        ' Rubber-band segment from the last committed vertex in OLD_Cursor to the cursor, plus
        ' rotated copies; OLD_Cursor is only moved on MouseDown.
        If 描画モード = 5 Then
            '連続直線

            Grp1.Superposition(GrpWrite.GetImage())
            Grp1.FillLine(OLD_CursorX, OLD_CursorY, e.X, e.Y)


            Dim kakudo As Integer = 0
            Dim sa As Integer = CType(360 / 分割数, Integer)

            For i As Integer = 0 To 分割数 - 1
                kakudo += sa
                rollLine(Grp1, e.X, e.Y, OLD_CursorX, OLD_CursorY, kakudo)

            Next


            Grp1.Reflash()
        End If

        If 描画モード = 6 Then
            '文字列

            Grp1.Superposition(GrpWrite.GetImage())
            ' The text box is read on every move, so edits show on the next move.
            ViewString(Grp1, MojiTextBox.Text, e.X, e.Y)

        End If

    End Sub

    Private Sub PictureBox_MouseDown(sender As Object, e As MouseEventArgs) Handles ViewPictureBox.MouseDown

        ' Only the left button commits; MouseUp clears mDown for any button.
        If e.Button = MouseButtons.Left Then

            If 描画モード = 0 Then
                '自由線
                mDown = True
                OLD_CursorX = e.X
                OLD_CursorY = e.Y
            End If

            ' Modes 1 to 4 and 6 draw the same shape as the preview, but onto GrpWrite, with the
            ' click point in place of the cursor.
            If 描画モード = 1 Then
                '円
                ViewCircle(GrpWrite, e.X, e.Y)
            End If

            If 描画モード = 2 Then
                '星型
                ViewStar(GrpWrite, e.X, e.Y)
            End If


            If 描画モード = 3 Then
                '多角形
                ViewPolygon(GrpWrite, e.X, e.Y)
            End If

            If 描画モード = 4 Then
                '直線
                Dim kakudo As Integer = 0
                Dim sa As Integer = CType(360 / 分割数, Integer)

                For i As Integer = 0 To 分割数 - 1
                    kakudo += sa
                    ' No refresh here; the committed lines show on Grp1 at the next MouseMove
                    ' rebuild.
                    rollLine(GrpWrite, 319, 319, e.X, e.Y, kakudo)
                Next


            End If

            If 描画モード = 5 Then
                '連続直線
                GrpWrite.FillLine(OLD_CursorX, OLD_CursorY, e.X, e.Y)
                Dim kakudo As Integer = 0
                Dim sa As Integer = CType(360 / 分割数, Integer)

                For i As Integer = 0 To 分割数 - 1
                    kakudo += sa
                    rollLine(GrpWrite, e.X, e.Y, OLD_CursorX, OLD_CursorY, kakudo)

                Next

                ' The click point becomes the start of the next segment, chaining the lines
                ' together.
                OLD_CursorX = e.X
                OLD_CursorY = e.Y
            End If

            If 描画モード = 6 Then
                '文字列
                ViewString(GrpWrite, MojiTextBox.Text, e.X, e.Y)

            End If

        End If
    End Sub

    Private Sub PictureBox_MouseUp(sender As Object, e As MouseEventArgs) Handles ViewPictureBox.MouseUp
        mDown = False
    End Sub
    ''' <summary>
    ''' Rebuilds the preview layer from the committed drawing and redraws it.
    ''' </summary>
    Private Sub View_Grp1()
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
    End Sub

    ''' <summary>
    ''' Radius is the distance from the centre to the point, rounded by CInt; a point (322, 323)
    ''' gives sqrt(3^2 + 4^2) = 5, so a circle of radius 5 about (319, 319).
    ''' </summary>
    Private Sub ViewCircle(Grp As GraphicClass, haba_X As Integer, haba_Y As Integer)
        Dim X1 As Double = 319 - haba_X
        X1 = X1 ^ 2
        Dim y1 As Double = 319 - haba_Y
        y1 = y1 ^ 2
        Dim haba As Integer = CInt(Math.Sqrt(X1 + y1))
        Grp.Circle(319, 319, haba)
        Grp.Reflash()
    End Sub

    ''' <summary>
    ''' Vertices start at (319, 319 - r), straight above the centre, with r the centre-to-point
    ''' distance, and are placed by rotating that point; y grows downward, so at 90 degrees it moves
    ''' to (319 + r, 319), i.e. clockwise. Only 分割数 values 3, 4, 6 and 8 have a branch; any other
    ''' value draws nothing but still refreshes.
    ''' </summary>
    Private Sub ViewStar(Grp As GraphicClass, haba_X As Integer, haba_Y As Integer)
        Dim kakudo As Integer = CType(360 / 分割数, Integer)
        Dim X1 As Double = 319 - haba_X
        X1 = X1 ^ 2
        Dim y1 As Double = 319 - haba_Y
        y1 = y1 ^ 2
        Dim haba As Integer = CInt(Math.Sqrt(X1 + y1))
        Dim x As Integer = 319
        Dim y As Integer = 319 - haba
        Dim cos, sin As Double
        Dim X2, y2 As Integer
        Dim view_kakudo As Integer = 0

        ' Triangle: angles 120, 240, 360, 480; 480 is 120 again, so the four points close a
        ' three-sided outline.
        If 分割数 = 3 Then
            Dim arr(3) As Point
            For i As Integer = 0 To 3

                view_kakudo += kakudo

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next
            Grp.Polygon(arr)
        End If

        ' Step 90 gives points at 90, 180, 270, 360, a square with corners right, below, left and
        ' above the centre.
        If 分割数 = 4 Then
            Dim arr(3) As Point
            For i As Integer = 0 To 3

                view_kakudo += kakudo

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next
            Grp.Polygon(arr)
        End If

        ' Two triangles make a six-pointed star: the doubled step of 120 gives 120, 240, 360, 480,
        ' then restarting from 60 gives 180, 300, 420, 540, the same triangle turned by 60
        ' degrees.
        If 分割数 = 6 Then
            Dim arr(3) As Point
            For i As Integer = 0 To 3

                view_kakudo += (kakudo * 2)

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next
            Grp.Polygon(arr)

            ' Restarting from one step instead of zero offsets the second figure by half the
            ' doubled step.
            view_kakudo = kakudo
            For i As Integer = 0 To 3

                view_kakudo += (kakudo * 2)

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next


            Grp.Polygon(arr)


        End If

        ' Two squares make an eight-pointed star: step 45 doubled to 90 gives 90 to 450, then
        ' starting from 45 gives 135 to 495, the square turned by 45 degrees; five points each so
        ' the last repeats the first.
        If 分割数 = 8 Then
            Dim arr(4) As Point
            For i As Integer = 0 To 4

                view_kakudo += (kakudo * 2)

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next
            Grp.Polygon(arr)


            view_kakudo = kakudo
            For i As Integer = 0 To 4

                view_kakudo += (kakudo * 2)

                sin = Math.Sin(view_kakudo * Math.PI / 180)
                cos = Math.Cos(view_kakudo * Math.PI / 180)
                X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
                y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
                arr(i) = New Point(X2, y2)
            Next


            Grp.Polygon(arr)


        End If

        Grp.Reflash()

    End Sub

    ''' <summary>
    ''' Regular polygon with 分割数 corners on the circle through the point, the first corner one step
    ''' clockwise from straight above the centre.
    ''' </summary>
    Private Sub ViewPolygon(Grp As GraphicClass, haba_X As Integer, haba_Y As Integer)

        Dim kakudo As Integer = 0
        Dim sa As Integer = CType(360 / 分割数, Integer)

        Dim X1 As Double = 319 - haba_X
        X1 = X1 ^ 2
        Dim y1 As Double = 319 - haba_Y
        y1 = y1 ^ 2
        Dim haba As Integer = CInt(Math.Sqrt(X1 + y1))
        Dim x As Integer = 319
        Dim y As Integer = 319 - haba
        Dim cos, sin As Double
        Dim X2, y2 As Integer


        ' VB array bounds are inclusive, so this holds 分割数 + 1 points; angles run from one step to
        ' 分割数 + 1 steps, making the last point repeat the first. With 分割数 = 4: 90, 180, 270, 360,
        ' 450.
        Dim arr(分割数) As Point
        For i As Integer = 0 To 分割数

            kakudo += sa

            sin = Math.Sin(kakudo * Math.PI / 180)
            cos = Math.Cos(kakudo * Math.PI / 180)
            X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
            y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)
            arr(i) = New Point(X2, y2)
        Next
        Grp.Polygon(arr)

        Grp.Reflash()

    End Sub

    ''' <summary>
    ''' Places one character per step around the circle through the point: the first at angle 0,
    ''' straight above the centre, each next one intervalNumericUpDown degrees further clockwise.
    ''' For "ABC" with interval 30, A sits at 0, B at 30 and C at 60 degrees. An empty string draws
    ''' nothing but still refreshes.
    ''' </summary>
    Private Sub ViewString(Grp As GraphicClass, 文字列 As String, haba_X As Integer, haba_Y As Integer)
        Dim repetto As Integer = CType(intervalNumericUpDown.Value, Integer)
        Dim kakudo As Double = 0
        Dim sa As Double = repetto

        Dim X1 As Double = 319 - haba_X
        X1 = X1 ^ 2
        Dim y1 As Double = 319 - haba_Y
        y1 = y1 ^ 2
        Dim haba As Integer = CInt(Math.Sqrt(X1 + y1))
        Dim x As Integer = 319
        Dim y As Integer = 319 - haba
        Dim cos, sin As Double
        Dim X2, y2 As Integer
        Dim moji As String

        For i As Integer = 0 To 文字列.Length - 1
            sin = Math.Sin(kakudo * Math.PI / 180)
            cos = Math.Cos(kakudo * Math.PI / 180)
            X2 = CInt((x - 319) * cos - (y - 319) * sin + 319)
            y2 = CInt((x - 319) * sin + (y - 319) * cos + 319)

            ' Characters are taken one UTF-16 code unit at a time and centred on the computed
            ' point.
            moji = 文字列.Substring(i, 1)
            Grp.GPrintCenter(moji, X2, y2)
            kakudo += sa
        Next


        Grp.Reflash()

    End Sub

    ''' <summary>
    ''' Rotates both endpoints by sita degrees about (319, 319), rounding with CInt, and draws the
    ''' line between them on Grp. Example: (419, 319) at 90 degrees becomes (319, 419), straight
    ''' below the centre, so positive angles turn clockwise on screen.
    ''' </summary>
    Private Sub rollLine(Grp As GraphicClass, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer, sita As Integer)
        Dim x11, x22, y11, y22 As Integer
        Dim th As Double = sita * Math.PI / 180 '回転させる角度をラジアンに
        Dim sin, cos As Double
        sin = Math.Sin(th)
        cos = Math.Cos(th)

        ' Shifts the centre to the origin for the rotation; the + 319 below shifts back.
        x1 -= 319
        y1 -= 319
        x2 -= 319
        y2 -= 319
        x11 = CInt(x1 * cos - y1 * sin + 319)
        y11 = CInt(x1 * sin + y1 * cos + 319)
        x22 = CInt(x2 * cos - y2 * sin + 319)
        y22 = CInt(x2 * sin + y2 * cos + 319)
        Grp.Line(x11, y11, x22, y22)

    End Sub

    ''' <summary>
    ''' Maps list position to 分割数; 3, 4, 6 and 8 all divide 360 exactly, so the steps 120, 90, 60
    ''' and 45 lose nothing to CType.
    ''' </summary>
    Private Sub SplitComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SplitComboBox.SelectedIndexChanged
        Select Case SplitComboBox.SelectedIndex
            Case 0
                分割数 = 3

            Case 1
                分割数 = 4

            Case 2
                分割数 = 6

            Case 3
                分割数 = 8

        End Select

    End Sub

    ''' <summary>
    ''' Each style handler rebuilds Grp1 to drop any leftover preview and sets its own mode without
    ''' testing Checked, so the mode is set by whichever handler runs last when the selection moves.
    ''' </summary>
    Private Sub StyleFreeRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles StyleFreeRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 0
    End Sub

    Private Sub StyleCircleRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles StyleCircleRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 1
    End Sub

    Private Sub StyleStarRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles StyleStarRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 2
    End Sub

    Private Sub SquereRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles SquereRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 3
    End Sub

    Private Sub StyleLIneRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles StyleLIneRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 4
    End Sub

    Private Sub PathLineRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles PathLineRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 5
    End Sub

    Private Sub MojiRadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles MojiRadioButton.CheckedChanged
        Grp1.Superposition(GrpWrite.GetImage())
        Grp1.Reflash()
        描画モード = 6
    End Sub


    ''' <summary>
    ''' Builds one font from the list text, the size box and the two check boxes; the four
    ''' conditions cover each check combination once, so exactly one branch assigns fnt. The same
    ''' Font object goes to both layers so preview text matches committed text.
    ''' </summary>
    Private Sub MojiFont()
        Dim fnt As Font = Nothing
        Dim 選択したフォント As String
        選択したフォント = FontListBox.Text

        If ItaricCheckBox.Checked And BoldCheckBox.Checked Then
            fnt = New Font(選択したフォント, CType(FontSizeNumericUpDown.Value, Single), FontStyle.Bold Or FontStyle.Italic)
        End If

        If ItaricCheckBox.Checked And BoldCheckBox.Checked = False Then
            fnt = New Font(選択したフォント, CType(FontSizeNumericUpDown.Value, Single), FontStyle.Italic)
        End If

        If ItaricCheckBox.Checked = False And BoldCheckBox.Checked Then
            fnt = New Font(選択したフォント, CType(FontSizeNumericUpDown.Value, Single), FontStyle.Bold)
        End If


        If ItaricCheckBox.Checked = False And BoldCheckBox.Checked = False Then
            fnt = New Font(選択したフォント, CType(FontSizeNumericUpDown.Value, Single), FontStyle.Regular)
        End If

        Grp1.SetFont(fnt)
        GrpWrite.SetFont(fnt)

    End Sub
    Private Sub FontListBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FontListBox.SelectedIndexChanged
        MojiFont()
    End Sub

    Private Sub FontSizeNumericUpDown_ValueChanged(sender As Object, e As EventArgs) Handles FontSizeNumericUpDown.ValueChanged
        MojiFont()
    End Sub

    Private Sub BoldCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles BoldCheckBox.CheckedChanged
        MojiFont()
    End Sub

    Private Sub ItaricCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles ItaricCheckBox.CheckedChanged
        MojiFont()
    End Sub

    ''' <summary>
    ''' The swatch at (10, 10) uses radii 1, 1, 2, 4 for pen sizes 1, 2, 4, 8; both drawing layers
    ''' get the same width.
    ''' </summary>
    Private Sub PenSizeComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PenSizeComboBox.SelectedIndexChanged
        GrpPenSize.GrpClear()
        Select Case PenSizeComboBox.SelectedIndex
            Case 0
                GrpPenSize.FillCircle(10, 10, 1)
                GrpWrite.SetPenSize(1)
                Grp1.SetPenSize(1)
            Case 1
                GrpPenSize.FillCircle(10, 10, 1)
                GrpWrite.SetPenSize(2)
                Grp1.SetPenSize(2)
            Case 2
                GrpPenSize.FillCircle(10, 10, 2)
                GrpWrite.SetPenSize(4)
                Grp1.SetPenSize(4)
            Case 3
                GrpPenSize.FillCircle(10, 10, 4)
                GrpWrite.SetPenSize(8)
                Grp1.SetPenSize(8)
        End Select

        GrpPenSize.Reflash()
    End Sub

    ''' <summary>
    ''' Empties the committed layer, then rebuilds Grp1 from it so the view is blank too.
    ''' </summary>
    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        GrpWrite.GrpClear()
        GrpWrite.Reset()
        View_Grp1()
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click

        '保存するファイル名を設定してください。
        SaveFileDialog.FileName = "新しいファイル.bmp"
        '保存する最初の場所を指定してください。
        SaveFileDialog.InitialDirectory = ""
        'フィルタを設定してください。
        SaveFileDialog.Filter = _
            "BMPファイル(*.bmp)|*.bmp|すべてのファイル(*.*)|*.*"
        '最初に「すべてのファイル」が選択されているようにする
        SaveFileDialog.FilterIndex = 2
        'タイトルを設定します。
        SaveFileDialog.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        SaveFileDialog.RestoreDirectory = True
        '既に存在するファイル名を指定したときメッセージを表示してください。
        SaveFileDialog.OverwritePrompt = True
        '存在しないパスが指定されたときメッセージを表す。
        SaveFileDialog.CheckPathExists = True

        'ダイアログボックスを表示する
        'Cancelボタンが選択されたとき
        If SaveFileDialog.ShowDialog() =
            DialogResult.Cancel Then
            Exit Sub
        End If

        ' Only GrpWrite is saved, so any preview on Grp1 is left out of the file.
        GrpWrite.Reflash()
        GrpWrite.Save_bmp(SaveFileDialog.FileName)
    End Sub

    Private Sub LoadButton_Click(sender As Object, e As EventArgs) Handles LoadButton.Click
        '開くファイル名を設定してください。
        LoadFileDialog.FileName = "*.bmp"
        '開く最初の場所を指定してください。
        LoadFileDialog.InitialDirectory = ""
        'フィルタを設定してください。
        LoadFileDialog.Filter = _
            "BMPファイル(*.bmp)|*.bmp|すべてのファイル(*.*)|*.*"
        '最初に「すべてのファイル」が選択されているようにする
        LoadFileDialog.FilterIndex = 2
        'タイトルを設定してください。
        LoadFileDialog.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        LoadFileDialog.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrue
        LoadFileDialog.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        LoadFileDialog.CheckPathExists = True

        'ダイアログボックスを表示してください
        'Cancelされたとき何もしない
        If LoadFileDialog.ShowDialog() =
            DialogResult.Cancel Then
            Exit Sub
        End If

        ' The hidden layer receives the image, and Grp1 is rebuilt from it so ViewPictureBox
        ' shows it at once.
        GrpWrite.Load(LoadFileDialog.FileName)
        GrpWrite.Reflash()
        GrpWrite.Reset()
        View_Grp1()
    End Sub
End Class
