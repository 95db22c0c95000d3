Namespace SETS
Public Class FormSawData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region " Form Behavior "

    Private textbox_width_band As Single = 0.15
    Private textbox_width_circular As Single = 0.35
    ''' <summary>
    ''' Stays 0 until Load has filled SawThickness, so a gauge change before then does not index an
    ''' empty list.
    ''' </summary>
    Private flag As Integer = 0
    ''' <summary>
    ''' Holds plate thickness in inches for gauges 7 through 20, one entry per gauge, so gauge n
    ''' sits at index n - 7. Its 14 entries match the Minimum 7 and Maximum 20 of scrollGauge. It is
    ''' filled only in band mode.
    ''' </summary>
    Private SawThickness As New ArrayList  'His was "static" type.  I used "flag" for this operation.
    '   Therefore, I don't need SawThickness to be static.

    Private Sub FormSawData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim i, j As Integer


        'add KeyPress event handlers for controls on the group boxes
        '   (one method is used to handle key presses for all controls of a particular type
        '   of control)
        For i = 0 To Me.Controls.Count - 1
            ' Only direct children of the group boxes get key handlers. The two buttons sit on the
            ' form itself and get none from this loop.
            If TypeOf (Me.Controls(i)) Is GroupBox Then
                For j = 0 To Me.Controls(i).Controls.Count - 1
                    If TypeOf (Me.Controls(i).Controls(j)) Is TextBox Then
                        AddHandler Me.Controls(i).Controls(j).KeyPress, AddressOf TextBox_KeyPress
                    ElseIf TypeOf (Me.Controls(i).Controls(j)) Is NumericUpDown Then
                        AddHandler Me.Controls(i).Controls(j).KeyPress, AddressOf NumericUpDown_KeyPress
                    ElseIf TypeOf (Me.Controls(i).Controls(j)) Is RadioButton Then
                        AddHandler Me.Controls(i).Controls(j).KeyPress, AddressOf RadioButton_KeyPress
                    ElseIf TypeOf (Me.Controls(i).Controls(j)) Is ComboBox Then
                        AddHandler Me.Controls(i).Controls(j).KeyPress, AddressOf ComboBox_KeyPress
                    End If
                Next j
            End If
        Next i

        'position the form and the group boxes
        Call PositionForm()
        ' Order matters. PositionForm sizes this form from the MDI parent, PositionGroupBoxes
        ' sizes the boxes from that size, and SetControlProperties lays out controls from the box
        ' sizes.
        Call PositionGroupBoxes()

        'set control properties
        Call SetControlProperties()

        'populate the combo box of wood species (don't fill in the names since they will be entered on other forms)
        cmbWoodSpecies.Text = ""
        If strOption = "mod_band" Then

            'populate ArrayList SawThickness with values of saw thickness
            Call Populate_SawThickness()

            'set default saw thickness to gauge 07
            txtThickness.Text = Convert.ToString(SawThickness(scrollGauge.Value - 7), Globalization.CultureInfo.InvariantCulture)
        End If
        flag = 1

        Call Fill_cmbWoodSpecies(SpeciesArray, sgArray)
        If cmbWoodSpecies.SelectedItem = Nothing Then
            Call cw("going HERE 111")
        Else
            Call cw("going HERE 222")
        End If

        'set default values for mod_mbs and mod_cbs
        If strOption = "mmod_band" Then
            'set values
            txtGulletArea.Text = "1"
            txtPitch.Text = "2"
            txtThickness.Text = "0.072"
            scrollGauge.Value = 15
            txtKerf.Text = "0.165"
            txtRPM.Text = "400"
        ElseIf strOption = "wmod_circular" Then
            'set values
            txtGulletArea.Text = "1.5"
            txtPitch.Text = "2"
            txtThickness.Text = "0.125"
            txtSawDiameter.Text = "54"
            txtKerf.Text = "0.281"
            txtRPM.Text = "637"
        End If

    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Enter moves focus along the entry order of the active mode. Band order is gullet area,
        ' pitch, thickness, gauge, kerf (through NumericUpDown_KeyPress), surface speed, RPM,
        ' wheel diameter, species. Circular order is number of teeth, gullet area, thickness, saw
        ' diameter, kerf, RPM, species.
        If e.KeyChar = ControlChars.Cr Then
            With CType(sender, TextBox)
                Select Case .Name
                    Case "txtNumTeeth" : txtGulletArea.Focus()
                    Case "txtGulletArea"
                        If strOption = "mod_band" Then
                            txtPitch.Focus()
                        ElseIf strOption = "mod_circular" Then
                            txtThickness.Focus()
                        End If
                    Case "txtPitch" : txtThickness.Focus()
                    Case "txtThickness"
                        If strOption = "mod_band" Then
                            scrollGauge.Focus()
                        ElseIf strOption = "mod_circular" Then
                            txtSawDiameter.Focus()
                        End If
                    Case "txtSawDiameter"
                        If strOption = "mod_circular" Then txtKerf.Focus()
                    Case "txtKerf"
                        If strOption = "mod_band" Then
                            txtSurfaceSpeed.Focus()
                        ElseIf strOption = "mod_circular" Then
                            txtRPM.Focus()
                        End If
                    Case "txtSurfaceSpeed" : txtRPM.Focus()
                    Case "txtRPM"
                        If strOption = "mod_band" Then
                            txtWheelDiameter.Focus()
                        ElseIf strOption = "mod_circular" Then
                            cmbWoodSpecies.Focus()
                        End If
                    Case "txtWheelDiameter" : cmbWoodSpecies.Focus()
                End Select
            End With
        End If

    End Sub

    Private Sub NumericUpDown_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        'go to saw kerf textbox with the press of the Enter key
        If e.KeyChar = ControlChars.Cr Then txtKerf.Focus()

    End Sub

    Private Sub Button_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = Chr(Keys.Escape) Then
            'escape key press
            Exit Sub
        End If

    End Sub

    Private Sub RadioButton_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        'go to wood species combo box with the press of the Enter key
        If e.KeyChar = ControlChars.Cr Then cmbWoodSpecies.Focus()

    End Sub

    Private Sub ComboBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        'go to Calculate button with the press of the Enter key
        If e.KeyChar = ControlChars.Cr Then btnCalculate.Focus()

    End Sub

    Private Sub PositionForm()

        'position this form on the MDI form
        If strOption = "mod_band" Then
            Me.Text = "Optimize-Troubleshoot Band Saw Data Entry"
        ElseIf strOption = "mod_circular" Then
            Me.Text = "Optimize-Troubleshoot Circular Saw Data Entry"
        End If
        Me.Top = 0
        ' Reads Me.Parent, so the form must already have a parent when Load runs. Sizes are
        ' fractions of the parent; a parent 1000 wide gives a form 450 wide.
        Me.Left = Me.Parent.Left
        Me.Width = 0.45 * Me.Parent.Width
        Me.Height = 0.47 * Me.Parent.Height

    End Sub

    Private Sub PositionGroupBoxes()

        Dim right_x As Integer = Me.Left + Me.Width - 8
        Dim bottom_y As Integer = Me.Top + Me.Height - 26
        ' Slots from 1 upward are filled, and the last argument of each centering call gives how
        ' many. Slot 0 stays empty.
        Dim control_array(3) As Control


        'set width of each group box container
        GroupBox1.Width = 0.47 * Me.Width
        GroupBox2.Width = 0.45 * Me.Width
        GroupBox3.Width = GroupBox2.Width

        GroupBox1.Height = 0.7 * Me.Height

        'center boxes as a group
        control_array(1) = Me.GroupBox1
        control_array(2) = Me.GroupBox2

        ' The free width is split into three equal gaps (left, middle and right) around two boxes.
        ' With right_x 450 and boxes 200 and 180 wide, each gap is about 23.
        Call CenterControls_Left(control_array, Me.Left, right_x, (right_x - GroupBox1.Width - GroupBox2.Width) / 3, 2)
        GroupBox3.Left = GroupBox2.Left
        If strOption = "mod_circular" Then
            ' In circular mode, 0.38 plus 0.58 of GroupBox1's height leaves 4% as the gap between
            ' the speed and species boxes. In band mode both boxes keep their designer heights.
            GroupBox2.Height = 0.38 * GroupBox1.Height

            'set width of saw speed textbox so the center of the textbox is placed
            '   at the center of the group box
            txtRPM.Width = txtGulletArea.Width

            'position saw speed textbox at the right place on the saw speed group box
            'positioning these controls on top of one another results in a better 
            '   looking form than positioning them side by side
            control_array(1) = Me.txtRPM
            Call CenterControls_Top(control_array, 0, 1.1 * GroupBox2.Height, 0, 1)

            'center label and textboxes horizontally on the saw speed group box
            control_array(1) = Me.lblRPM
            control_array(2) = Me.txtRPM
            Call CenterControls_Left(control_array, 0, GroupBox2.Width, 0.05 * GroupBox2.Width, 2)

            'adjust label position a little to improve asthetics
            lblRPM.Top = 1.15 * txtRPM.Top

            'set height of wood species group box
            GroupBox3.Height = 0.58 * GroupBox1.Height

            'center combo box vertically on group box
            control_array(1) = Me.cmbWoodSpecies
            Call CenterControls_Top(control_array, 0, 1.1 * GroupBox3.Height, 0, 1)
        End If

        'set top of boxes
        GroupBox1.Top = 0.048 * Me.Height
        GroupBox2.Top = GroupBox1.Top
        ' Aligns the bottom of GroupBox3 with the bottom of GroupBox1. With GroupBox1 200 high and
        ' GroupBox3 116 high, GroupBox3 starts 84 below the common top.
        GroupBox3.Top = GroupBox1.Height - GroupBox3.Height + GroupBox1.Top

    End Sub

    Private Sub SetControlProperties()

        Dim ll, y As Integer
        Dim control_array(2) As Control


        ll = Me.Left + Me.Width - 8
        y = Me.Top + Me.Height - 26

        'position control widths, heights, locations, etc.
        If strOption = "mod_band" Then

            'set visibility of controls
            lblNumTeeth.Visible = False
            txtNumTeeth.Visible = False
            lblPitch.Visible = True
            txtPitch.Visible = True
            Label5.Visible = True
            Label6.Visible = False
            lblGauge.Visible = True
            scrollGauge.Visible = True
            txtSawDiameter.Visible = False

            txtSurfaceSpeed.Visible = True
            txtWheelDiameter.Visible = True
            Label3.Visible = True
            lblWheelDiameter.Visible = True
            Label10.Visible = True
            Label11.Visible = True
            Label12.Visible = True
            lblSurfaceSpeed.Visible = True

            lblBladeSize.Visible = False

            'set control widths
            txtGulletArea.Width = textbox_width_band * Me.Width
            txtPitch.Width = txtGulletArea.Width
            txtThickness.Width = 0.16129 * GroupBox1.Width
            txtKerf.Width = txtGulletArea.Width

            'set "scale factors" - use to place controls on group box
            Dim sf_x As Single = GroupBox1.Width / 240
            Dim sf_y As Single = GroupBox1.Height / 240

            'text box to label indent amount - used when positioning textboxes & their labels
            Dim tb2lbl_y_indent As Integer = 4
            Dim tb2lbl_x_indent As Integer = 5
            Dim lbl_indent As Integer = 16

            'set top of controls
            txtGulletArea.Top = 32 * sf_y
            txtKerf.Top = 192 * sf_y

            'center and position the textboxes of the thickness group box on the group box
            control_array(1) = Me.txtPitch
            control_array(2) = Me.txtThickness
            Call CenterControls_Top(control_array, txtGulletArea.Top + txtGulletArea.Height, txtKerf.Top, 0.15 * GroupBox1.Height, 2)


            'set left of controls
            txtGulletArea.Left = 88 * sf_x
            lblGulletArea.Left = 19 * sf_x
            lblGulletArea.Top = txtGulletArea.Top + tb2lbl_y_indent
            Label1.Left = 168 * sf_x
            Label1.Top = txtGulletArea.Top + tb2lbl_x_indent
            Label2.Left = Label1.Left + Label1.Width
            Label2.Top = Label1.Top

            txtPitch.Left = 88 * sf_x
            lblPitch.Left = 48 * sf_x
            lblPitch.Top = txtPitch.Top + tb2lbl_y_indent
            Label5.Left = Label1.Left
            Label5.Top = txtPitch.Top + tb2lbl_x_indent

            txtThickness.Left = 98 * sf_x
            lblThickness.Left = 9 * sf_x
            lblThickness.Top = txtThickness.Top + tb2lbl_y_indent
            Label4.Left = 112 * sf_x
            Label4.Top = txtThickness.Top - 1.1 * lbl_indent
            scrollGauge.Left = 162 * sf_x
            scrollGauge.Top = txtThickness.Top
            scrollGauge.TabIndex = 120 * sf_y
            lblGauge.Left = 161 * sf_x
            lblGauge.Top = Label4.Top

            txtKerf.Left = 88 * sf_x
            lblKerf.Left = 29 * sf_x
            lblKerf.Top = txtKerf.Top + tb2lbl_y_indent
            Label8.Left = Label1.Left
            Label8.Top = txtKerf.Top + tb2lbl_x_indent

            'set control top and left on the saw speed group box
            sf_x = GroupBox2.Width / 192
            sf_y = GroupBox2.Height / 128

            txtSurfaceSpeed.Left = 96 * sf_x
            txtSurfaceSpeed.Top = 24 * sf_y
            lblSurfaceSpeed.Left = 11 * sf_x
            lblSurfaceSpeed.Top = txtSurfaceSpeed.Top + tb2lbl_y_indent
            Label11.Left = 149 * sf_x
            Label11.Top = txtSurfaceSpeed.Top + tb2lbl_x_indent
            Label12.Left = 79 * sf_x
            Label12.Top = 54 * sf_y

            txtRPM.Left = 11 * sf_x
            txtRPM.Top = 89 * sf_y
            Label3.Left = 65 * sf_x
            Label3.Top = txtRPM.Top + tb2lbl_x_indent
            txtWheelDiameter.Left = 100 * sf_x
            txtWheelDiameter.Top = txtRPM.Top
            Label10.Left = 153 * sf_x
            Label10.Top = txtWheelDiameter.Top + tb2lbl_x_indent
            lblRPM.Top = txtRPM.Top - 1.3 * lblRPM.Height
            lblWheelDiameter.Top = lblRPM.Top

            'set control top and left on saw speed/wood species group box
            sf_x = GroupBox3.Width / 192
            sf_y = GroupBox3.Height / 103

            cmbWoodSpecies.Left = 0.02 * GroupBox3.Width
            cmbWoodSpecies.Top = 0.38 * GroupBox3.Height
            cmbWoodSpecies.Width = 0.96 * GroupBox3.Width
            radWoodSpecies.Top = 0.15 * GroupBox3.Height
            radWoodSpecies.Left = cmbWoodSpecies.Left
            txtSG.Width = 0.23 * GroupBox3.Width
            radSpecificGravity.Width = 0.67 * GroupBox3.Width
            txtSG.Top = 0.7 * GroupBox3.Height
            radSpecificGravity.Top = txtSG.Top
            radSpecificGravity.Left = cmbWoodSpecies.Left
            txtSG.Left = radSpecificGravity.Left + radSpecificGravity.Width

        ElseIf strOption = "mod_circular" Then

            'set visibility of controls
            lblNumTeeth.Visible = True
            txtNumTeeth.Visible = True
            lblPitch.Visible = False
            txtPitch.Visible = False
            Label5.Visible = False
            Label6.Visible = True
            lblGauge.Visible = False
            scrollGauge.Visible = False
            txtSawDiameter.Visible = True

            txtSurfaceSpeed.Visible = False
            txtWheelDiameter.Visible = False
            Label3.Visible = False
            lblWheelDiameter.Visible = False
            Label10.Visible = False
            Label11.Visible = False
            Label12.Visible = False
            lblSurfaceSpeed.Visible = False

            lblBladeSize.Visible = True

            'set control widths
            txtNumTeeth.Width = textbox_width_circular * GroupBox1.Width
            txtGulletArea.Width = txtNumTeeth.Width
            txtPitch.Width = txtNumTeeth.Width
            txtThickness.Width = txtNumTeeth.Width
            txtSawDiameter.Width = txtNumTeeth.Width
            txtKerf.Width = txtNumTeeth.Width

            'set "scale factors" - use to place controls on group box
            Dim sf_x As Single = GroupBox1.Width / 248
            Dim sf_y As Single = GroupBox1.Height / 240

            'text box to label indent amount - used when positioning textboxes & their labels
            Dim tb2lbl_y_indent As Integer = 4
            Dim tb2lbl_x_indent As Integer = 5
            Dim lbl_indent As Integer = 16

            'set top spacing and left positions of the controls
            Dim t1 As Integer = 34
            ' Each row sits t2 pixels, unscaled, below the one above it. Only the first row's top
            ' is scaled by sf_y.
            Dim t2 As Integer = 40
            Dim l1, l2 As Single
            l1 = 102 * sf_x
            l2 = 210 * sf_x


            'set top of controls
            l1 = 0.45 * GroupBox1.Width
            txtNumTeeth.Left = l1
            txtNumTeeth.Top = t1 * sf_y
            lblNumTeeth.Left = 5 * sf_x
            lblNumTeeth.Top = txtNumTeeth.Top + tb2lbl_y_indent

            'center and position the textboxes of the thickness group box on the group box
            txtGulletArea.Left = l1
            txtGulletArea.Top = txtNumTeeth.Top + t2
            lblGulletArea.Left = 30 * sf_x
            lblGulletArea.Top = txtGulletArea.Top + tb2lbl_y_indent
            Label1.Left = l2
            Label1.Top = txtGulletArea.Top + tb2lbl_x_indent
            Label2.Left = Label1.Left + Label1.Width
            Label2.Top = Label1.Top

            txtThickness.Left = l1
            txtThickness.Top = txtGulletArea.Top + t2
            lblThickness.Left = 5 * sf_x
            lblThickness.Top = txtThickness.Top + tb2lbl_y_indent
            Label4.Left = l2
            Label4.Top = txtThickness.Top + tb2lbl_x_indent

            'set left of controls
            txtSawDiameter.Left = l1
            txtSawDiameter.Top = txtThickness.Top + t2
            lblBladeSize.Left = 16 * sf_x
            lblBladeSize.Top = txtSawDiameter.Top + tb2lbl_y_indent
            Label6.Left = l2
            Label6.Top = txtSawDiameter.Top + tb2lbl_x_indent

            txtKerf.Left = l1
            txtKerf.Top = txtSawDiameter.Top + t2
            lblKerf.Left = 40 * sf_x
            lblKerf.Top = txtKerf.Top + tb2lbl_y_indent
            Label8.Left = l2
            Label8.Top = txtKerf.Top + tb2lbl_x_indent

            'set control top and left on saw speed/wood species group box
            cmbWoodSpecies.Left = 0.02 * GroupBox3.Width
            cmbWoodSpecies.Width = 0.96 * GroupBox3.Width

            cmbWoodSpecies.Left = 0.02 * GroupBox3.Width
            cmbWoodSpecies.Top = 0.39 * GroupBox3.Height
            cmbWoodSpecies.Width = 0.96 * GroupBox3.Width
            radWoodSpecies.Top = 0.19 * GroupBox3.Height
            radWoodSpecies.Left = cmbWoodSpecies.Left
            txtSG.Width = 0.23 * GroupBox3.Width
            radSpecificGravity.Width = 0.67 * GroupBox3.Width
            txtSG.Top = 0.7 * GroupBox3.Height
            radSpecificGravity.Top = txtSG.Top
            radSpecificGravity.Left = cmbWoodSpecies.Left
            txtSG.Left = radSpecificGravity.Left + radSpecificGravity.Width
        End If

        'center the two buttons horizontally on the group box
        control_array(1) = Me.btnObservations
        control_array(2) = Me.btnCalculate
        ' The gap between the two buttons equals one button width.
        Call CenterControls_Left(control_array, 0, ll, btnCalculate.Width, 2)
        ' Places the buttons vertically in the space between the bottom of GroupBox3 and y.
        Call CenterControls_Top(control_array, GroupBox3.Top + GroupBox3.Height, y, 0, 1)
        btnCalculate.Top = btnObservations.Top

    End Sub

    Public Sub Populate_SawThickness()

        'create saw plate thickness data
        ' values are for 7 gauge to 20 gauge
        SawThickness.Add(0.18)
        SawThickness.Add(0.165)
        SawThickness.Add(0.148)
        SawThickness.Add(0.134)
        SawThickness.Add(0.12)
        SawThickness.Add(0.109)
        SawThickness.Add(0.095)
        SawThickness.Add(0.083)
        SawThickness.Add(0.072)
        SawThickness.Add(0.065)
        SawThickness.Add(0.058)
        SawThickness.Add(0.049)
        SawThickness.Add(0.042)
        SawThickness.Add(0.035)

    End Sub

    Private Sub Fill_cmbWoodSpecies(ByVal WoodSpecies As ArrayList, ByVal sg As ArrayList)

        'fill combo box designated to hold wood species with wood species
        Dim i As Integer

        'clear combo box
        cmbWoodSpecies.Items.Clear()

        'populate combo box
        For i = 0 To WoodSpecies.Count - 1
            ' Entries whose specific gravity is Nothing are listed by name alone; the rest show
            ' "name (sg)". Item i always comes from SpeciesArray entry i, which SetInputData
            ' relies on when it stores SelectedIndex.
            If sg(i) = Nothing Then
                cmbWoodSpecies.Items.Add(WoodSpecies(i))
            Else
                cmbWoodSpecies.Items.Add(WoodSpecies(i) & " (" & sg(i) & ")")
            End If
        Next i

        cmbWoodSpecies.Text = ""
    End Sub

    Private Sub cmbWoodSpecies_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWoodSpecies.SelectedIndexChanged

        'IF HEADER IS SELECTED, CLEAR SELECTION OF WOOD SPECIES COMBO BOX

        Dim is_hardwood As Boolean = cmbWoodSpecies.SelectedItem = "Hardwoods"
        Dim is_dashes As Boolean = Mid(CStr(cmbWoodSpecies.SelectedItem), 1, 4) = "----"
        Dim is_softwood As Boolean = cmbWoodSpecies.SelectedItem = "Softwoods"

        If is_hardwood Or is_dashes Or is_softwood Then
            ' Clearing the selection raises this handler again. That pass matches no header and
            ' takes the Else branch.
            cmbWoodSpecies.SelectedItem = Nothing
        Else
            ' Choosing a real species clears any typed specific gravity, and typing in txtSG
            ' clears the species. This keeps only one of the two holding a value.
            txtSG.Text = Nothing
        End If

    End Sub

    Private Sub scrollGauge_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles scrollGauge.ValueChanged
        ' Gauge 15 reads index 8, which is 0.072 in.
        If flag = 1 Then txtThickness.Text = Convert.ToString(SawThickness(scrollGauge.Value - 7), Globalization.CultureInfo.InvariantCulture)
    End Sub

#End Region

#Region " Menu Tool Button Clicks "

    Private Sub btnCalculate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCalculate.Click

        ' The button text holds the form's state: "Modify" means results are showing and the
        ' inputs are locked.
        If btnCalculate.Text = "Modify" Then

            'do when Modify Input button is visible - used for modify data
            btnCalculate.Text = "Calculate"
            btnObservations.Enabled = True
            output_present = False

            'close Results and Line Graph windows
            frmResults.Dispose()
            frmLineGraph.Dispose()

            'initialize controls and data
            Call SetEnable(True)
            ' Inputs are copied before stage2 so the preliminary calculations see the current
            ' field values.
            Call SetInputData()

            'make preliminary calculations
            stage2()

            'position focus on data entry
            If strOption = "mod_band" Then
                txtGulletArea.Focus()
            ElseIf strOption = "mod_circular" Then
                txtNumTeeth.Focus()
            End If

        Else

            'do when Modify Input button is not visible - used for perform calculations
            If Not DataError() Then
                'change text of Calculate button
                btnCalculate.Text = "Modify"
                btnObservations.Enabled = False

                'set output present to true
                output_present = True

                'set controls on this form not enabled
                Call SetEnable(False)
                ' Inputs are copied only after DataError has passed, and before stage3 uses them.
                Call SetInputData()

                'perform calculations
                stage3()

                'show form FormResults
                frmResults = New FormResults
                frmResults.MdiParent = frmMain
                frmResults.Show()
                Call Results()

                'show Line Graph Form
                frmLineGraph = New FormLineGraph
                frmLineGraph.MdiParent = frmMain
                frmLineGraph.Show()

                'give focus to Data form
                Call frmData.Focus()
            End If

            'position focus on data entry
            If strOption = "mod_band" Then
                txtGulletArea.Focus()
            ElseIf strOption = "mod_circular" Then
                txtNumTeeth.Focus()
            End If
        End If

    End Sub


    Private Sub SetInputData()


        ' Most fields are read through frmData, while the radio button and txtSG are read from Me,
        ' so frmData must be this form.
        With frmData
            'get data from form and place in ID data structure
            ID.a = Val(.txtGulletArea.Text)
            If strOption = "mod_band" Then
                ID.p = Val(.txtPitch.Text)
            ElseIf strOption = "mod_circular" Then
                ID.NumTeeth = Val(.txtNumTeeth.Text)
                ' Circular pitch is the circumference divided by the tooth count; a 54 in saw with
                ' 36 teeth gives 4.712 in. DataError rejects a non-positive tooth count before the
                ' Calculate path gets here.
                ID.p = 3.141592654 * Val(.txtSawDiameter.Text) / ID.NumTeeth
            End If
            ID.thickness = Val(.txtThickness.Text)
            If strOption = "mod_band" Then
                ID.g = Val(.txtThickness.Text)
                ID.surface_speed = Val(.txtSurfaceSpeed.Text)
                ID.wheel_diam = Val(.txtWheelDiameter.Text)
            ElseIf strOption = "mod_circular" Then
                ID.saw_diameter = Val(.txtSawDiameter.Text)
            End If
            ID.k = Val(.txtKerf.Text)
            ' Val returns 0 for blank text. In band mode, RPM is blank whenever surface speed is
            ' used instead.
            ID.RPM = Val(.txtRPM.Text)

            ' Only one of SpeciesIndex or sp_gr is written here; the other keeps whatever it held
            ' before.
            If radWoodSpecies.Checked Then
                ID.SpeciesIndex = .cmbWoodSpecies.SelectedIndex
            Else
                ID.sp_gr = Val(txtSG.Text)
            End If
        End With

    End Sub

    Private Sub SetEnable(ByVal value As Boolean)

        Dim i, j As Integer
        Dim t As TextBox
        Dim numU As NumericUpDown
        Dim radioB As RadioButton


        'set controls on this form not enabled
        '      NOTE: do not set form's controls not enabled - have to modify sequentially
        '      SOLUTION: set the group box controls not enabled
        '      ADVANTAGE: new controls of theses types can be automatically added and they will
        '               automatically be set not enabled    
        For i = 0 To Me.Controls.Count - 1
            If TypeOf (Me.Controls(i)) Is GroupBox Then
                For j = 0 To Me.Controls(i).Controls.Count - 1
                    If TypeOf (Me.Controls(i).Controls(j)) Is TextBox Then
                        t = Me.Controls(i).Controls(j)
                        t.Enabled = value
                    ElseIf TypeOf (Me.Controls(i).Controls(j)) Is NumericUpDown Then
                        numU = Me.Controls(i).Controls(j)
                        numU.Enabled = value
                    ElseIf TypeOf (Me.Controls(i).Controls(j)) Is RadioButton Then
                        radioB = Me.Controls(i).Controls(j)
                        radioB.Enabled = value
                    End If
                Next j
            End If
        Next i
        cmbWoodSpecies.Enabled = value

    End Sub


    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, so each attempt shows one
    ''' message. Returns True when the input is rejected.
    ''' </summary>
    Public Function DataError() As Boolean

        Dim nerrors As Integer = 0
        Dim errormessage As String = ""


        'gullet area error
        If Not IsPositiveNumber(txtGulletArea.Text) Then
            errormessage = "Error: invalid gullet area."

            'saw plate thickness error
        ElseIf Not IsPositiveNumber(txtThickness.Text) Then
            errormessage = "Error: invalid plate thickness."

            'number of teeth and saw diameter error
        ElseIf strOption = "mod_circular" Then
            If Not IsPositiveNumber(txtNumTeeth.Text) Then
                errormessage = "Error: invalid number of teeth."
            ElseIf Not IsPositiveNumber(txtSawDiameter.Text) Then
                errormessage = "Error: invalid saw diameter."
            End If
        End If

        If errormessage = "" Then

            'saw kerf error
            If Not IsPositiveNumber(txtKerf.Text) Then
                errormessage = "Error: invalid saw kerf."

                'pitch error
            ElseIf strOption = "mod_band" Then
                Dim pitch_error As Boolean = Not IsPositiveNumber(txtPitch.Text)
                Dim valid_surface_speed As Boolean = IsPositiveNumber(txtSurfaceSpeed.Text)
                Dim valid_RPM As Boolean = IsPositiveNumber(txtRPM.Text)
                Dim valid_wheel_diam As Boolean = IsPositiveNumber(txtWheelDiameter.Text)
                ' Comparing with Nothing is True only for empty text; text made only of spaces
                ' does not count as blank.
                Dim blank_surface_speed As Boolean = txtSurfaceSpeed.Text = Nothing
                Dim blank_RPM As Boolean = txtRPM.Text = Nothing
                Dim blank_wheel_diam As Boolean = txtWheelDiameter.Text = Nothing

                If pitch_error Then
                    errormessage = "Error: invalid saw pitch."

                ElseIf valid_surface_speed And valid_RPM And valid_wheel_diam Then
                    errormessage = "Error: invalid saw speed data - enter either surface speed OR RPM/wheel diamater."

                Else

                    'saw surface speed or saw speed (RPM and wheel diameter) error
                    If Not ((valid_surface_speed And blank_RPM And blank_wheel_diam) _
                    Or (blank_surface_speed And valid_RPM And valid_wheel_diam)) Then

                        'one or more entries not entered, are of invalid type
                        errormessage = "Error: invalid saw speed data."


                    End If

                End If

                'RPM error
            ElseIf Not IsPositiveNumber(txtRPM.Text) Then
                errormessage = "Error: invalid RPM."
            End If

        End If
        If errormessage = "" Then

            'error if plate thickness is greater or equal to saw kerf
            If Val(txtThickness.Text) >= Val(txtKerf.Text) Then
                errormessage = "Error: saw kerf must be larger than plate thickness."

                'error if maximum tooth bite is less than 1/3 the minimum tooth bite
            ElseIf Val(txtThickness.Text) < Val(txtKerf.Text) / 3 Then
                errormessage = "Error: Maximum tooth bite is less than the minimum tooth bite." & vbCrLf
                errormessage = errormessage & _
                                "This occurs whenever the plate thickness (gauge) is less than" & vbCrLf
                errormessage = errormessage & _
                                "1/3 the saw kerf." & vbCrLf
            End If
        End If

        If errormessage = "" Then

            'wood species and specific gravity errors

            Dim radwood_checked As Boolean = Me.radWoodSpecies.Checked
            Dim radSG_checked As Boolean = Me.radSpecificGravity.Checked
            If Not (radwood_checked Or radSG_checked) Then
                errormessage = "Error: wood species or specific gravity not specified."

            ElseIf radwood_checked Then

                If cmbWoodSpecies.Text = Nothing Then
                    errormessage = "Error: wood species not selected."

                ElseIf Not cmbWoodSpecies.Items.Contains(cmbWoodSpecies.Text) Then
                    errormessage = "Error: wood species not valid."

                End If

            Else

                'error if specific gravity is invalid
                If Not IsNumber(txtSG.Text) Or txtSG.Text = Nothing Then
                    errormessage = "Error: specific gravity not entered."

                ElseIf Not (0.3 <= Val(txtSG.Text) And Val(txtSG.Text) <= 0.9) Then
                    errormessage = "Error: specific gravity must be within the range of 0.3 to 0.9."
                End If
            End If

        End If

        If errormessage <> "" Then
            Call ErrorMessageBox(errormessage, SoftwareTitle)
            ' Focus returns to gullet area whichever field failed.
            txtGulletArea.Focus()
            DataError = True
        Else
            DataError = False
        End If
    End Function

    Sub ta()

        Dim errormessage As String

        If errormessage = "" Then


            If Not IsNumber(txtKerf.Text) Or Val(txtKerf.Text) <= 0 Then
                errormessage = "Error: invalid saw kerf."

            ElseIf Not IsNumber(txtRPM.Text) Or Val(txtRPM.Text) <= 0 Then
                errormessage = "Error: invalid RPM."


                'error if plate thickness is greater or equal to saw kerf
            ElseIf Val(txtThickness.Text) >= Val(txtKerf.Text) Then
                errormessage = "Error: saw kerf must be larger than plate thickness."

                'error if maximum tooth bite is less than 1/3 the minimum tooth bite
            ElseIf Val(txtThickness.Text) < Val(txtKerf.Text) / 3 Then
                errormessage = "Error: Maximum tooth bit is less than the minimum tooth bite." & vbCrLf
                errormessage = errormessage & _
                                "This occurs whenever the plate thickness (gauge) is less than" & vbCrLf
                errormessage = errormessage & _
                                "1/3 the saw kerf." & vbCrLf

            End If
        End If
    End Sub


    Private Sub FormSawData_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Closing this form ends the current analysis. If frmMain.proceed_with_action declines,
        ' the close is cancelled instead.
        If frmMain.proceed_with_action() Then
            frmMain.CloseCurrentAnalysis()
        Else
            e.Cancel = True
        End If
    End Sub

#End Region


    Private Sub txtNumTeeth_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNumTeeth.GotFocus
        txtNumTeeth.SelectAll()
    End Sub

    Private Sub txtGulletArea_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGulletArea.GotFocus
        txtGulletArea.SelectAll()
    End Sub

    Private Sub txtPitch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPitch.GotFocus
        txtPitch.SelectAll()
    End Sub

    Private Sub txtThickness_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtThickness.GotFocus
        txtThickness.SelectAll()
    End Sub

    Private Sub txtSawDiameter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSawDiameter.GotFocus
        txtSawDiameter.SelectAll()
    End Sub

    Private Sub txtKerf_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKerf.GotFocus
        txtKerf.SelectAll()
    End Sub

    Private Sub txtSurfaceSpeed_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSurfaceSpeed.GotFocus
        txtSurfaceSpeed.SelectAll()
    End Sub

    Private Sub txtRPM_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRPM.GotFocus
        txtRPM.SelectAll()
    End Sub

    Private Sub txtWheelDiameter_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWheelDiameter.GotFocus
        txtWheelDiameter.SelectAll()
    End Sub

    Private Sub btnObservations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnObservations.Click

        ' Both buttons are disabled before the observations window opens.
        btnObservations.Enabled = False
        btnCalculate.Enabled = False
        'to show Measured Results form
        frmObservations = New FormObservations
        frmObservations.MdiParent = frmMain
        frmObservations.Show()

    End Sub

    Private Sub txtSG_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSG.KeyPress

        ' Fires on every key, Enter included, so any keystroke in txtSG drops the species choice.
        cmbWoodSpecies.SelectedItem = Nothing

    End Sub

    Private Sub radSpecificGravity_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radSpecificGravity.Click

        ' The radio buttons decide which of the two inputs can be edited. DataError and
        ' SetInputData read the one whose radio button is checked.
        cmbWoodSpecies.Enabled = False
        txtSG.Enabled = True

    End Sub

    Private Sub radWoodSpecies_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles radWoodSpecies.Click

        cmbWoodSpecies.Enabled = True
        txtSG.Enabled = False

    End Sub

End Class
End Namespace
