Namespace SETS
''' <summary>
''' Module-level state shared by every routine. x1 and x2 are the left and right pixel ends of the x
''' axis, y1 is the bottom pixel and y2 the top. x_max and y_max are the world maxima. All
''' world/screen conversions read these, so they are set again on each paint before anything is
''' drawn.
''' </summary>
Module ModuleLineGraph
    Private AxisLabelX As Label, AxisLabelY As Label
    Private offsetX As Integer = 0
    Private offsetY As Integer = 0
    Private x_max As Single, y_max As Single
    Private x1 As Integer, x2 As Integer, y1 As Integer, y2 As Integer
    ''' <summary>
    ''' Filled by the graph form and passed by value on each paint. The member names are kept as
    ''' they stand.
    ''' </summary>
    Public Structure GraphProperties
        'This section is used to communicate with the parent graph form
        Dim x_axis_label As String
        Dim y_axis_label1 As String
        Dim y_axis_label2 As String
        Dim BackColor As System.Drawing.Color
        Dim ChartAreaColor As System.Drawing.Color
        Dim CurveColor As System.Drawing.Color
        Dim AxisColor As System.Drawing.Color
        Dim TitleColor As System.Drawing.Color
        Dim AxisLabelColor As System.Drawing.Color
        Dim AxisValuesColor As System.Drawing.Color
        Dim GridColor As System.Drawing.Color
        Dim AxisTickMarkColor As System.Drawing.Color
        Dim ContraintLineColor As System.Drawing.Color
        Dim ShowAxisTickMarks As Boolean
        Dim ShowHorizontalGridLines As Boolean
        Dim ShowVerticleGridLines As Boolean
        Dim TickMarkIncrementX As Single
        Dim TickMarkLabelIncrementX As Single
        Dim TickMarkIncrementY As Single
        Dim CurvePenWidth As Integer
    End Structure

    ''' <summary>
    ''' Runs on every paint and redraws everything except the axis value labels, which are created
    ''' only once.
    ''' </summary>
    Public Sub DrawLineGraph(ByRef frm As FormLineGraph, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Points_Array1() As PointF, ByVal num_points As Integer, ByVal g As GraphProperties)
        ' The work arrays hold 501 points, indices 0 to 500, so num_points must not exceed 501.
        Dim num_points_in_range As Integer, Points_Array2(500) As PointF, Points_Array3(500) As PointF
        '<<<Form_Paint gets called everytime the mouse passes picture box1>>>

        'Initialize axis properties
        frm.BackColor = g.BackColor

        'Set the axis locations and properties
        Call SetAxisLocations(frm)
        ' Must follow SetAxisLocations, since it places the label at x1.
        Call Set_LabelXY_Values_Properties(frm, g)
        ' Must run before ModifyPointsArray and before any drawing, because every world-to-screen
        ' conversion divides by x_max and y_max.
        Call FindMaxXY(Points_Array1, num_points)
        Call ta()
        'Create a second array that identifies the screen coordinates of all the points
        'In the first array.
        Call ModifyPointsArray(frm, Points_Array1, num_points, Points_Array2)
        'Create a third array that identifies all the points in the first graph 
        ' that fall within the design region of observed speed and depth of cut.
        Call DetermineAcceptableRange(Points_Array1, Points_Array2, Points_Array3, num_points, num_points_in_range)

        ' The chart area is filled first so that the lines, curves and marks drawn afterwards
        ' appear on top of it.
        Call ColorCharArea(frm, e, g)

        Call DrawContraintLines(e, g)

        'Draw the axis
        Call DrawAxis(e, g)

        'Draw grid lines
        Call DrawGridLines(e, g)

        'Draws tick marks on axis
        Call DrawAxisTickMarks(e, g, 2, 1, g.TickMarkIncrementX, True)
        ' Second pass draws longer, thicker ticks at the label spacing. doY is False so that the Y
        ' ticks are not drawn twice.
        Call DrawAxisTickMarks(e, g, 4, 3, g.TickMarkLabelIncrementX, False)

        'Draws the curve based on array2, the screen locations of the input data points
        Call DrawCurve(frm, e, Points_Array2, num_points, g.CurveColor, g.CurvePenWidth)

        'Draws the curve based on array3, the screen locations of the input data points that are only in the the "acceptable area"
        Call DrawCurve(frm, e, Points_Array3, num_points_in_range, Color.Blue, g.CurvePenWidth)

        'Insert labels to identify the axis ans titles
        If Not (frm.graph_painted) Then
            ' The axis values are new Label controls added to the form, so creating them only on
            ' the first paint keeps duplicates from piling up.
            Call InsertAxisValues(frm, e, g)
            frm.graph_painted = True
        End If
        ' Reads AxisLabelY, which is set by InsertAxisValues on the first paint and kept in the
        ' module field after that.
        Call InsertTitles(frm, g)

        frm.Label1.Text = CStr(frm.color_scheme)

        'plots experimental data that is congruent w/ our minds search regions
        Call PlotObservations(e)
    End Sub
    Public Sub ta()
    End Sub
    ''' <summary>
    ''' Fills a brown rectangle whose corners are given in world units.
    ''' </summary>
    Private Sub DrawShadedRegion(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Dim num_regions As Integer
        Dim myRect As Rectangle
        Dim myBrush As System.Drawing.SolidBrush
        myRect.X = world2screenX(x1)
        myRect.Y = world2screenY(y1)

        myRect.Width = world2screenX(x2) - world2screenX(x1)
        myRect.Height = world2screenY(y2) - world2screenY(y1)

        num_regions = 0
        myBrush = New System.Drawing.SolidBrush(System.Drawing.Color.Brown)

        e.Graphics.FillRectangle(myBrush, myRect)
        myBrush.Dispose()

    End Sub
    Private Sub PlotObservations(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim x(15) As Single, sq_x1 As Single, sq_x2 As Single, _
            y(15) As Single, sq_y1 As Single, sq_y2 As Single
        Dim i As Integer, square_side As Integer, _
            myBrush As System.Drawing.SolidBrush, _
            myColor1 As System.Drawing.Color, myRect As Rectangle

        'plots observations, each clamped to the axis maxima; DOC and FS keep their values
        For i = 1 To NumObs
            ' Observations are indexed from 1 to NumObs, and x and y hold indices 0 to 15, so
            ' NumObs must not exceed 15.
            x(i) = world2screenX(Math.Min(DOC(i), x_max))
            y(i) = world2screenY(Math.Min(FS(i), y_max))
        Next i

        'Draws the observations
        square_side = 3
        myColor1 = System.Drawing.Color.DarkBlue

        For i = 1 To NumObs
            sq_x1 = x(i) - square_side
            sq_y1 = y(i) - square_side
            sq_x2 = x(i) + square_side
            sq_y2 = y(i) + square_side

            ' Clips each mark to the chart area. On screen, y2 is the top edge and y1 the bottom
            ' edge.
            If sq_x1 < x1 Then sq_x1 = x1
            If sq_y1 < y2 Then sq_y1 = y2
            If sq_x2 > x2 Then sq_x2 = x2
            If sq_y2 > y1 Then sq_y2 = y1

            myRect.X = sq_x1
            myRect.Y = sq_y1
            myRect.Width = sq_x2 - sq_x1
            myRect.Height = sq_y2 - sq_y1

            myBrush = New System.Drawing.SolidBrush(myColor1)
            ' the color of the dot
            e.Graphics.FillRectangle(myBrush, myRect)
            myBrush.Dispose()

        Next i

    End Sub
    Private Sub DrawCurve(ByRef frm As FormLineGraph, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal Points_Array() As PointF, ByVal num_points As Integer, ByVal CurveColor As Color, ByVal CurvePenWidth As Integer)
        'Draw the plot curve.
        'The Points_Array parameter holds the spatial coordinates of the
        'curve to be drawn
        ' The tension of 0.05 keeps the spline close to straight segments between the points.
        e.Graphics.DrawCurve(New Pen(CurveColor, CurvePenWidth), Points_Array, 0, (num_points - 1), 0.05)

    End Sub
    ''' <summary>
    ''' A point is kept when its Y falls within the f bounds or its X falls within the d bounds. The
    ''' bounds and coordinates are compared as text produced by num2str with the same format.
    ''' Points_Array3 receives the screen coordinates from Points_Array2, not the world values.
    ''' </summary>
    Private Sub DetermineAcceptableRange(ByVal Points_Array1() As PointF, ByVal Points_Array2() As PointF, ByRef Points_Array3() As PointF, ByVal num_points As Integer, ByRef num_points_in_range As Integer)
        Dim f_min_text As String, f_max_text As String
        Dim d_min_text As String, d_max_text As String
        Dim depth_test As Boolean, speed_test As Boolean
        Dim i As Integer

        f_min_text = num2str(OD.f_min, 1, 4, ControlChars.NullChar) 'lowest bound for speed
        f_max_text = num2str(OD.f_max, 1, 4, ControlChars.NullChar) 'highest bound for speed
        d_min_text = num2str(OD.d_min, 1, 4, ControlChars.NullChar) 'lowest bound for DOC
        d_max_text = num2str(OD.d_max, 1, 4, ControlChars.NullChar) 'highest bound for DOC

        num_points_in_range = 0
        For i = 0 To num_points - 1
            speed_test = f_min_text <= num2str(Points_Array1(i).Y, 1, 4, ControlChars.NullChar) And num2str(Points_Array1(i).Y, 1, 4, ControlChars.NullChar) <= f_max_text
            depth_test = d_min_text <= num2str(Points_Array1(i).X, 1, 4, ControlChars.NullChar) And num2str(Points_Array1(i).X, 1, 4, ControlChars.NullChar) <= d_max_text
            'If either the depth of the cut or the feedrate fits within our observed data model
            If speed_test = True Or depth_test = True Then
                'Add the point to the array
                Points_Array3(num_points_in_range).X = Val(Points_Array2(i).X)
                Points_Array3(num_points_in_range).Y = Val(Points_Array2(i).Y)
                num_points_in_range = num_points_in_range + 1
            End If
        Next i
    End Sub
    Private Sub DrawContraintLines(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties)
        'Draws the min and max speed constraints
        Dim myBrush As New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, Color.Black, g.ChartAreaColor)
        Dim myPen As Pen = New Pen(myBrush)

        e.Graphics.DrawLine(myPen, world2screenX(0), world2screenY(OD.f_max), world2screenX(OD.d_min), world2screenY(OD.f_max))
        e.Graphics.DrawLine(myPen, world2screenX(0), world2screenY(OD.f_min), world2screenX(OD.d_max), world2screenY(OD.f_min))

        'Draws the min and max depth of cuts
        myPen.Dispose()
        myBrush.Dispose()
        myBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.BackwardDiagonal, g.ChartAreaColor, Color.Black)
        myPen = New Pen(myBrush)
        e.Graphics.DrawLine(myPen, world2screenX(OD.d_min), world2screenY(OD.f_max), world2screenX(OD.d_min), world2screenY(0))
        e.Graphics.DrawLine(myPen, world2screenX(OD.d_max), world2screenY(OD.f_min), world2screenX(OD.d_max), world2screenY(0))
        myPen.Dispose()
        myBrush.Dispose()
    End Sub
    Private Sub SetAxisLocations(ByVal frm As FormLineGraph)
        'Set chart area, X and Y axis end points and appropriate
        ' x_max and y_max.
        Dim resize_percent As Single
        ' Moves both ends of the y axis up by 4% of the form height. Example: Height 500 gives y1
        ' = 400 and y2 = 35.
        resize_percent = 0.04
        x1 = 0.15 * frm.Width
        x2 = 0.96 * frm.Width
        y1 = (0.84 - resize_percent) * frm.Height
        y2 = (0.11 - resize_percent) * frm.Height

        'By letting the width of the x axis and the height of the y axis equal t*10 where t is an integer,
        'We drastically simpify the process of creating grid marks and evenly spacing tick marks and their values.
        While ((x2 - x1 + 1) Mod 10 > 0)
            x2 = x2 - 1
        End While
        ' Example: y1 = 400 and y2 = 35 span 366 pixels, so y2 rises to 41, leaving 360 pixels.
        While ((y1 - y2 + 1) Mod 10 > 0)
            y2 = y2 + 1
        End While
    End Sub
    Private Sub Set_LabelXY_Values_Properties(ByVal frm As FormLineGraph, ByVal g As GraphProperties)
        'sets the properties of the lable so that it backcolor and forecolor
        'can be dynamically changed according to the users input
        frm.lblXY_values.Left = x1
        frm.lblXY_values.Top = frm.ClientSize.Height - frm.lblXY_values.Height - 8
        frm.lblXY_values.BackColor = g.BackColor
        frm.lblXY_values.ForeColor = DetermineForeColor(g.BackColor, RGB(0, 0, 0), RGB(100, 100, 100))
    End Sub
    Private Sub FindMaxXY(ByVal Points_Array1() As PointF, ByVal num_points As Integer)
        Dim i As Integer
        'Set X and Y maximums.
        x_max = Points_Array1(0).X
        y_max = Points_Array1(0).Y
        For i = 1 To (num_points - 1)
            If (Points_Array1(i).X > x_max) Then x_max = Points_Array1(i).X
            If (Points_Array1(i).Y > y_max) Then y_max = Points_Array1(i).Y
        Next i

        'Let x_max and y_max equals the least integer s.t. 
        '   x_max mods to 10 = 0 and y_max mods to 100 = 0 and x_max >= oldX_max, y_max >= oldY_max
        x_max = sig_ceiling(x_max, 10)
        y_max = sig_ceiling(y_max, 100)

    End Sub
    Private Sub ModifyPointsArray(ByVal frm As FormLineGraph, ByVal Points_Array1() As PointF, ByVal num_points As Integer, ByRef Points_Array2() As PointF)
        'Here we will redefine the point in array 1 to be modified to 
        'window values and place them in array 2
        Dim i As Integer
        For i = 0 To (num_points - 1)
            Points_Array2(i).X = world2screenX(Points_Array1(i).X)
            Points_Array2(i).Y = world2screenY(Points_Array1(i).Y)
        Next i
    End Sub
    Private Sub ColorCharArea(ByRef frm As FormLineGraph, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties)
        'Set chart area background color.
        e.Graphics.FillRectangle(New System.Drawing.SolidBrush(g.ChartAreaColor), x1, y2 - offsetY, x2 - x1 + 1 + offsetX, y1 - y2 + 1 + offsetY)
    End Sub
    Private Sub DrawAxis(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties)
        Dim AxisPenWidth As Integer
        AxisPenWidth = 2
        ' Draw the x axis
        e.Graphics.DrawLine(New Pen(g.AxisColor, AxisPenWidth), x1, y1, x2 + offsetX, y1)
        ' Draw the y axis
        e.Graphics.DrawLine(New Pen(g.AxisColor, AxisPenWidth), x1, y1, x1, y2 - offsetY)
    End Sub
    Private Sub DrawGridLines(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties)
        'Adds gridlines to the plot:
        Dim Pen_width As Integer
        Dim i As Integer
        Pen_width = 1
        If g.ShowVerticleGridLines = True Then
            ' The counter is an Integer, so grid lines fall on whole world units. Vertical lines
            ' span world y = 1 up to y_max.
            For i = g.TickMarkIncrementX To x_max Step g.TickMarkIncrementX
                e.Graphics.DrawLine(New Pen(g.GridColor, Pen_width), world2screenX(i), world2screenY(1), world2screenX(i), world2screenY(y_max))
            Next i
        End If


        If g.ShowHorizontalGridLines = True Then
            For i = g.TickMarkIncrementY To y_max Step g.TickMarkIncrementY
                e.Graphics.DrawLine(New Pen(g.GridColor, Pen_width), world2screenX(0), world2screenY(i), world2screenX(x_max), world2screenY(i))
            Next i
        End If

        Exit Sub
    End Sub
    ''' <summary>
    ''' incrementX is an Integer, so the Single increment passed in is rounded. X ticks straddle the
    ''' world y = 1 line by tmLength pixels on each side.
    ''' </summary>
    Private Sub DrawAxisTickMarks(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties, ByVal tmLength As Integer, ByVal tmPenWidth As Integer, ByVal incrementX As Integer, ByVal doY As Boolean)
        'Adds tickmarks on X and Y axis lines
        Dim i As Integer, j As Integer
        Dim Pen_width As Integer

        Pen_width = 1
        If g.ShowAxisTickMarks = True Then
            'Adds Horizontal Axises Tick Marks
            For i = incrementX To x_max Step incrementX
                e.Graphics.DrawLine(New Pen(g.AxisTickMarkColor, tmPenWidth), world2screenX(i), world2screenY(1) - tmLength, world2screenX(i), world2screenY(1) + tmLength)
            Next i
            'Adds Vertical Axises Tick Marks
            If doY = True Then
                For j = g.TickMarkIncrementY To y_max Step g.TickMarkIncrementY
                    e.Graphics.DrawLine(New Pen(g.AxisTickMarkColor, tmPenWidth), world2screenX(0) - tmLength, world2screenY(j), world2screenX(0) + tmLength, world2screenY(j))
                Next j
            End If
        End If
    End Sub
    Private Sub InsertAxisValues(ByRef frm As FormLineGraph, ByVal e As System.Windows.Forms.PaintEventArgs, ByVal g As GraphProperties)
        Dim AxisValuesColor As Color, i As Integer, j As Integer, value_as_string As String

        'Sets the Axis Values Color based on graph ColorScheme
        AxisValuesColor = DetermineForeColor(g.BackColor, RGB(0, 0, 0), RGB(60, 60, 60))

        For i = g.TickMarkLabelIncrementX To x_max Step g.TickMarkLabelIncrementX
            'Create Horizontal Lables
            value_as_string = num2str(i, 0, 0, ControlChars.NullChar)
            ' Each value is a new Label control. Its Width is read only after AddNewLabel has
            ' given it text.
            AxisLabelX = New Label
            AddNewLabel(frm, AxisLabelX, 0, y1 + 8, value_as_string)
            ' Centres the label under its tick. Example: a label 20 pixels wide starts 10 pixels
            ' left of the tick.
            AxisLabelX.Left = world2screenX(i) - Int(AxisLabelX.Width / 2)
            AxisLabelX.ForeColor = AxisValuesColor
        Next i

        For j = g.TickMarkIncrementY To y_max Step g.TickMarkIncrementY
            'Create Vertical Lables
            value_as_string = num2str(j, 0, 0, ControlChars.NullChar)
            AxisLabelY = New Label
            AddNewLabel(frm, AxisLabelY, 0, 0, value_as_string)
            ' Sets a 4-pixel gap to the left of the y axis. AxisLabelY is left holding the last
            ' label created, which InsertTitles reads.
            AxisLabelY.Left = x1 - AxisLabelY.Width - 4
            AxisLabelY.Top = world2screenY(j) - AxisLabelY.Height / 2
            AxisLabelY.ForeColor = AxisValuesColor
        Next j

        Exit Sub
    End Sub
    Private Sub InsertTitles(ByRef frm As FormLineGraph, ByVal g As GraphProperties)
        'sets the text of the labels to their corresponding text inputs
        frm.lblX_axis.Text = g.x_axis_label
        frm.lblY_axis1.Text = g.y_axis_label1
        frm.lblY_axis2.Text = g.y_axis_label2

        'sets fonts for the lables
        frm.lblX_axis.Font = New Font("Arial", 8, FontStyle.Bold)
        frm.lblY_axis1.Font = frm.lblX_axis.Font
        frm.lblY_axis2.Font = frm.lblX_axis.Font

        'sets color of the axis lables
        frm.lblX_axis.ForeColor = g.AxisLabelColor
        frm.lblY_axis1.ForeColor = g.AxisLabelColor
        frm.lblY_axis2.ForeColor = g.AxisLabelColor
        ' Only a(1) is filled in.
        Dim a(1) As Control
        'x lable
        a(1) = frm.lblX_axis
        CenterControls_Left(a, x1, x2, 0, 1)
        frm.lblX_axis.Top = 0.86 * frm.Height

        'y lables
        a(1) = frm.lblY_axis1
        CenterControls_Top(a, y2, y1, 0, 1)
        ' Centres the y title between the form's left edge and the last y value label.
        CenterControls_Left(a, 0, AxisLabelY.Left, 0, 1)
        ' The second y title line starts 0.9 of the first line's height below it.
        frm.lblY_axis2.Top = frm.lblY_axis1.Top + 0.9 * frm.lblY_axis1.Height
        frm.lblY_axis2.Left = frm.lblY_axis1.Left

        Exit Sub
    End Sub
    Public Sub DisplayCoordinates(ByVal frm As FormLineGraph)
        'Displays current values of the X, Y coordinates of the mouse's current location
        Dim xx_user As Integer, yy_user As Integer
        ' Makes the mouse position relative to the form's client area, where the axes are drawn, so
        ' it can be compared with the axis pixel bounds.
        xx_user = frm.PointToClient(Control.MousePosition).X
        yy_user = frm.PointToClient(Control.MousePosition).Y
        'Verify current mouse location is within the Chart Area
        If (xx_user >= x1) And (xx_user <= x2) And (yy_user >= y2) And (yy_user <= y1) Then
            frm.lblXY_values.Text = "(x, y) = (" & num2str(screen2worldX(xx_user), 2, 0, ControlChars.NullChar) & ", " & num2str(screen2worldY(yy_user), 2, 0, ControlChars.NullChar) & ")"
        Else
            frm.lblXY_values.Text = ""
        End If
        Exit Sub
    End Sub
    Private Function world2screenX(ByVal x As Single) As Single
        'x1 is the left most point of the x axis, x_max is the maximum value of the x axis
        'x2-x1/x_max represents the propotion of pixels needed to represent a number on the axis
        'example: x2 = 30, x1 = 10, and x_max = 100 then prop = (30-10)/100 = 1/5 therefore 5 graph units equals 1 screen unit
        'thus if we wanted to plot the value x = 10, we would place it at (x1 + prop*x) = (10 + 1/5*10) = 12 pixels from the start of our origin
        Dim result As Single
        result = x1 + (x * (x2 - x1)) / x_max
        Return result
    End Function 'world2screenX
    Private Function world2screenY(ByVal y As Single) As Single
        'y1 is the lower most point of the y axis, y2 the upper most point. Since y starts from the top of the screen
        'and increases vertically downward, (y2-y1) is negative, so as the value of y grows the point moves up.
        'y_max is the maximum value that can be represented on the vertical axis from 0 to y_max,
        'so each unit of y moves the point (y2-y1)/y_max pixels from y1.
        Dim result As Single
        ' Example: y1 = 400, y2 = 40, y_max = 100 and y = 50 give 400 + 50 * (-360) / 100 = 220.
        result = y1 + (y * (y2 - y1)) / y_max
        Return result
    End Function 'world2screenY
    Private Function screen2worldX(ByVal x As Single) As Single
        ' Takes a Screen x value and returns the equivalent value
        ' within the Line Graph's world coordinate system.

        ' x_max*(x -x1)/(x2-x1)
        Dim result As Single
        ' Inverse of world2screenX. Example: x1 = 150, x2 = 950, x_max = 100 and x = 550 give 50.
        result = x_max * (x - x1) / (x2 - x1)
        Return result
    End Function
    Private Function screen2worldY(ByVal y As Single) As Single
        'Takes a Screen Y value and returns the equivalent value
        'within the Line Graphs world coordinate system.

        'y_max*(y-y1)/(y2-y1)
        Dim result As Single
        ' Inverse of world2screenY. Example: y1 = 400, y2 = 40, y_max = 100 and y = 220 give 100 *
        ' (-180) / (-360) = 50.
        result = y_max * (y - y1) / (y2 - y1)
        Return result
    End Function
End Module
End Namespace
