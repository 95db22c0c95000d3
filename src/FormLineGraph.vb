' Shows a line graph in a form placed directly beneath frmData and sized to fill the rest of its
' parent's height. Load positions the form and builds g1 from the current color scheme. Every
' Paint hands g1 and Points_Array1 to DrawLineGraph, so a change to g1 shows only after the form
' is invalidated. When get_color_scheme is True, a click steps color_scheme up and Enter steps it
' down, and each step rebuilds g1 before repainting. DrawGraph1 draws a fixed sample of straight
' and curved lines, and DrawMe fills a gray square and saves PictureBox1's image.
Imports System.ComponentModel

Namespace SETS
Public Class FormLineGraph
    Inherits System.Windows.Forms.Form

    Public graph_painted As Boolean = False
    Public lblValue As System.Windows.Forms.Label
    ''' <summary>
    ''' Starting scheme number. GetColorScheme recognises 1 to 25, and any other value draws black
    ''' and resets this to 0.
    ''' </summary>
    Public color_scheme As Integer = 5
    ''' <summary>
    ''' Must be True before clicks or the Enter key will change color_scheme.
    ''' </summary>
    Public get_color_scheme As Boolean = False

    Private DataPoints_file_name As String = CurrentDirectory & "prilemex.txt"
    Private g1 As GraphProperties

    ''' <summary>
    ''' Only MouseUp changes this rectangle. DrawMe declares its own local RcDraw, which hides this
    ''' field.
    ''' </summary>
    Private RcDraw As Rectangle
    Private PenWidth As Integer = 10

    Private Sub FormLineGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The top edge is set to frmData's bottom edge. The height is the parent's height minus
        ' frmData's height minus a 5-pixel gap, so the two forms stack without overlapping.
        Me.Top = frmData.Top + frmData.Height
        Me.Left = Me.Parent.Left
        Me.Width = frmData.Width
        Me.Height = Me.Parent.Height - frmData.Height - 5
        lblXY_values.Text = ""

        ' create an Initial set of Graph Properties
        InitializeGraphProperties()
    End Sub
    ''' <summary>
    ''' Returns the three colors through ByRef arguments. Several cases reuse one RGB triple in
    ''' rotated slots; for example, cases 1, 4 and 5 hold the same three values in different c1, c2
    ''' and c3 positions.
    ''' </summary>
    Private Sub GetColorScheme(ByRef c1 As System.Drawing.Color, ByRef c2 As System.Drawing.Color, ByRef c3 As System.Drawing.Color)

        Select Case color_scheme
            Case 1 ' dark green, dark blue, tan
                c1 = cc(RGB(213, 233, 215))
                c2 = cc(RGB(132, 176, 185))
                c3 = cc(RGB(103, 89, 73))
            Case 2 ' dark green, dark blue, tan
                c1 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(79, 123, 138))
                c3 = cc(RGB(187, 134, 95))
            Case 3 ' dark green, dark blue, tan
                c3 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(79, 123, 138))
                c1 = cc(RGB(187, 134, 95))
            Case 4 ' dark green, dark blue, tan
                c3 = cc(RGB(213, 233, 215))
                c2 = cc(RGB(132, 176, 185))
                c1 = cc(RGB(103, 89, 73))
            Case 5 ' dark green, dark blue, tan
                c2 = cc(RGB(213, 233, 215))
                c1 = cc(RGB(132, 176, 185))
                c3 = cc(RGB(103, 89, 73))
            Case 6 ' dark green, dark blue, tan
                c2 = cc(RGB(67, 87, 94))
                c1 = cc(RGB(79, 123, 138))
                c3 = cc(RGB(187, 134, 95))
            Case 7 ' dark greenish blue, dark orange, tan
                c1 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(187, 134, 95))
                c3 = cc(RGB(79, 123, 138))
            Case 8 ' dark greenish blue, dark orange, tan
                c3 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(187, 134, 95))
                c1 = cc(RGB(79, 123, 138))
            Case 9 ' dark greenish blue, steel blue, gold
                c3 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(211, 180, 119))
                c1 = cc(RGB(79, 123, 138))
            Case 10 ' dark greenish blue, steel blue, light blue
                c3 = cc(RGB(67, 87, 94))
                c2 = cc(RGB(191, 226, 248))
                c1 = cc(RGB(79, 123, 138))
            Case 11 ' golden brown, dark brown, mustard yellow
                c3 = cc(RGB(151, 118, 50))
                c1 = cc(RGB(80, 69, 57))
                c2 = cc(RGB(206, 194, 58))
            Case 12 ' golden brown, gray/blue, gold
                c1 = cc(RGB(151, 118, 50))
                c2 = cc(RGB(150, 170, 179))
                c3 = cc(RGB(255, 213, 114))
            Case 13 ' golden brown, gray/blue, dark gray
                c1 = cc(RGB(151, 118, 50))
                c2 = cc(RGB(150, 170, 179))
                c3 = cc(RGB(100, 100, 100))
            Case 14 ' golden brown, gray/blue, dark gray
                c2 = cc(RGB(151, 118, 50))
                c1 = cc(RGB(150, 170, 179))
                c3 = cc(RGB(100, 100, 100))
            Case 15 ' pale brown, pale tan, darker tan
                c1 = cc(RGB(162, 139, 119))
                c2 = cc(RGB(193, 173, 121))
                c3 = cc(RGB(147, 131, 86))
            Case 16 ' pale brown, pale tan, darker tan
                c2 = cc(RGB(162, 139, 119))
                c1 = cc(RGB(193, 173, 121))
                c3 = cc(RGB(147, 131, 86))
            Case 17 ' pale brown, pale tan, darker tan
                c3 = cc(RGB(162, 139, 119))
                c2 = cc(RGB(193, 173, 121))
                c1 = cc(RGB(147, 131, 86))
            Case 18 ' blue green, yellow green, dark green
                c1 = cc(RGB(0, 149, 159))
                c2 = cc(RGB(126, 183, 92))
                c3 = cc(RGB(31, 113, 111))
            Case 19 ' blue green, yellow green, dark green
                c2 = cc(RGB(0, 149, 159))
                c1 = cc(RGB(126, 183, 92))
                c3 = cc(RGB(31, 113, 111))
            Case 20 ' blue green, yellow green, dark green
                c3 = cc(RGB(0, 149, 159))
                c2 = cc(RGB(126, 183, 92))
                c1 = cc(RGB(31, 113, 111))
            Case 21 ' blue green, yellow green, dark green
                c1 = cc(RGB(0, 149, 159))
                c3 = cc(RGB(126, 183, 92))
                c2 = cc(RGB(31, 113, 111))
            Case 22 ' gold, light brown, dark red
                c1 = cc(RGB(125, 116, 77))
                c2 = cc(RGB(193, 176, 113))
                c3 = cc(RGB(125, 73, 87))
            Case 23 ' gold, light brown, dark red
                c2 = cc(RGB(125, 116, 77))
                c1 = cc(RGB(193, 176, 113))
                c3 = cc(RGB(125, 73, 87))
            Case 24 ' gold, light brown, dark red
                c3 = cc(RGB(125, 116, 77))
                c2 = cc(RGB(193, 176, 113))
                c1 = cc(RGB(125, 73, 87))
            Case 25 ' gold, light brown, dark red
                c1 = cc(RGB(125, 116, 77))
                c3 = cc(RGB(193, 176, 113))
                c2 = cc(RGB(125, 73, 87))
            ' Any number outside 1 to 25 lands here, including 0, negatives and 26.
            Case Else
                c1 = cc(RGB(0, 0, 0))
                c2 = cc(RGB(0, 0, 0))
                c3 = cc(RGB(0, 0, 0))
                ' Resetting to 0 means a click after scheme 25 goes 25 to 26, draws black and
                ' stores 0. The next click then goes 0 to 1, so repeated clicks cycle through all
                ' schemes plus one black state.
                color_scheme = 0
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds every field of g1 on each call, so a scheme change also restores the labels, tick
    ''' settings and pen width below. c1 colors the background and the grid, and c3 colors the curve
    ''' and the title.
    ''' </summary>
    Private Sub InitializeGraphProperties()

        Dim c1, c2, c3 As System.Drawing.Color

        GetColorScheme(c1, c2, c3)

        g1.x_axis_label = "Depth of Cut"
        g1.y_axis_label1 = "Feed"
        g1.y_axis_label2 = "Speed"
        g1.BackColor = c1
        g1.ChartAreaColor = System.Drawing.Color.White
        g1.CurveColor = c3
        g1.TitleColor = c3
        g1.AxisLabelColor = System.Drawing.Color.Black
        g1.GridColor = c1
        g1.AxisColor = System.Drawing.Color.Black
        g1.AxisValuesColor = System.Drawing.Color.Black
        g1.AxisTickMarkColor = System.Drawing.Color.Black
        g1.ContraintLineColor = System.Drawing.Color.MidnightBlue
        g1.ShowHorizontalGridLines = False
        g1.ShowVerticleGridLines = False
        g1.ShowAxisTickMarks = True
        ' X gets a tick every 1 unit and a label every 5 units, so only every fifth tick is
        ' labeled. Y ticks fall every 100 units.
        g1.TickMarkIncrementX = 1.0
        g1.TickMarkLabelIncrementX = 5.0
        g1.TickMarkIncrementY = 100.0
        g1.CurvePenWidth = 3
    End Sub

    Private Sub FormLineGraph_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
    End Sub

    Private Sub FormLineGraph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' Normalizes the rectangle so the width stays non-negative whichever side of RcDraw.X the
        ' button is released on. For example, with X=100 and a release at 40, the width becomes 60
        ' and X moves to 40.
        If e.X < RcDraw.X Then
            RcDraw.Width = RcDraw.X - e.X
            RcDraw.X = e.X
        Else
            RcDraw.Width = e.X - RcDraw.X
        End If

        ' This is the same normalization on the vertical axis, using Y and Height.
        If e.Y < RcDraw.Y Then
            RcDraw.Height = RcDraw.Y - e.Y
            RcDraw.Y = e.Y
        Else
            RcDraw.Height = e.Y - RcDraw.Y
        End If
    End Sub

    Private Sub FormLineGraph_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The whole graph is redrawn from g1 on every paint, so the graph reflects g1's values at
        ' paint time.
        DrawLineGraph(Me, e, Points_Array1, OD.numpoints, g1)
    End Sub

    ''' <summary>
    ''' Draws the same seven fixed points twice: once as a red polyline and once as a green cardinal
    ''' spline over it.
    ''' </summary>
    Private Sub DrawGraph1(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim aPen As New System.Drawing.Pen(System.Drawing.Color.Red, 3)
        Dim bPen As New System.Drawing.Pen(System.Drawing.Color.Green, 3)

        Dim p1 As New System.Drawing.PointF(50.0F, 50.0F)
        Dim p2 As New System.Drawing.PointF(100.0F, 25.0F)
        Dim p3 As New System.Drawing.PointF(200.0F, 5.0F)
        Dim p4 As New System.Drawing.PointF(275.0F, 10.0F)
        Dim p5 As New System.Drawing.PointF(350.0F, 100.0F)
        Dim p6 As New System.Drawing.PointF(400.0F, 200.0F)
        Dim p7 As New System.Drawing.PointF(250.0F, 250.0F)


        Dim curvePoints() As System.Drawing.PointF = {p1, p2, p3, p4, p5, p6, p7}

        p7.X = 33

        Dim offset As Integer
        Dim numberOfSegments As Integer
        Dim tension As Single


        e.Graphics.DrawLines(aPen, curvePoints)

        offset = 0
        ' Seven points make six segments, so starting at offset 0 the curve spans every point. A
        ' tension of 1.0 bends the curve more than the default of 0.5.
        numberOfSegments = 6
        tension = 1.0F
        e.Graphics.DrawCurve(bPen, curvePoints, offset, numberOfSegments, tension)


    End Sub

    Private Sub FormLineGraph_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ' Only the form is passed; the mouse event's X and Y are not forwarded.
        DisplayCoordinates(Me)
    End Sub

    Private Sub FormLineGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        ' InitializeGraphProperties runs before Invalidate, so the repaint that Invalidate queues
        ' already sees the new colors.
        If get_color_scheme Then
            color_scheme += 1
            InitializeGraphProperties()
            Me.Invalidate()
        End If
    End Sub

    Private Sub FormLineGraph_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ControlChars.Cr is the Enter key. Stepping down from 1 reaches 0, which draws in black
        ' and holds at 0; further presses stay there instead of wrapping to 25.
        If get_color_scheme And e.KeyChar = ControlChars.Cr Then
            color_scheme -= 1
            InitializeGraphProperties()
            Me.Invalidate()
        End If
    End Sub


    Private Sub FormLineGraph_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
    End Sub


    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub
    Private Sub DrawMe(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' This local rectangle hides the field of the same name, so this routine leaves the field
        ' that MouseUp updates unchanged.
        Dim RcDraw As System.Drawing.Rectangle
        Dim s As Integer
        Dim b As System.Drawing.SolidBrush

        RcDraw.X = 0 ' little lt. corner
        RcDraw.Y = 0 '
        RcDraw.Width = 50 ' width of box
        RcDraw.Height = 50 ' height of box
        s = 225
        ' With three arguments, FromArgb sets red, green and blue to 225 at full opacity, giving a
        ' light gray fill.
        b = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(s, s, s))
        e.Graphics.FillRectangle(b, RcDraw)

        b.Dispose()

        Dim p As New PictureBox

        ' This assignment makes p refer to PictureBox1 itself, so p.Image and PictureBox1.Image
        ' are the same object.
        p = PictureBox1

        p.Image = PictureBox1.Image
        ' Writes the image as a bitmap to a fixed path. If PictureBox1 has no image, p.Image is
        ' Nothing and this call throws.
        p.Image.Save("C:\Documents and Settings\zallevel\My Documents\Visual Studio Projects\SETS\ta.bmp", Imaging.ImageFormat.Bmp)

    End Sub


End Class
End Namespace
