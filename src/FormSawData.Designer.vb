Namespace SETS
Partial Class FormSawData
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblNumTeeth = New System.Windows.Forms.Label
        Me.txtNumTeeth = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtKerf = New System.Windows.Forms.TextBox
        Me.lblKerf = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtSawDiameter = New System.Windows.Forms.TextBox
        Me.lblBladeSize = New System.Windows.Forms.Label
        Me.scrollGauge = New System.Windows.Forms.NumericUpDown
        Me.lblGauge = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtThickness = New System.Windows.Forms.TextBox
        Me.lblThickness = New System.Windows.Forms.Label
        Me.txtPitch = New System.Windows.Forms.TextBox
        Me.lblPitch = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGulletArea = New System.Windows.Forms.TextBox
        Me.lblGulletArea = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblSurfaceSpeed = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSurfaceSpeed = New System.Windows.Forms.TextBox
        Me.txtWheelDiameter = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblWheelDiameter = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtRPM = New System.Windows.Forms.TextBox
        Me.lblRPM = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.radSpecificGravity = New System.Windows.Forms.RadioButton
        Me.radWoodSpecies = New System.Windows.Forms.RadioButton
        Me.txtSG = New System.Windows.Forms.TextBox
        Me.cmbWoodSpecies = New System.Windows.Forms.ComboBox
        Me.btnCalculate = New System.Windows.Forms.Button
        Me.btnObservations = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.scrollGauge, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.lblNumTeeth)
        Me.GroupBox1.Controls.Add(Me.txtNumTeeth)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtKerf)
        Me.GroupBox1.Controls.Add(Me.lblKerf)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtSawDiameter)
        Me.GroupBox1.Controls.Add(Me.lblBladeSize)
        Me.GroupBox1.Controls.Add(Me.scrollGauge)
        Me.GroupBox1.Controls.Add(Me.lblGauge)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtThickness)
        Me.GroupBox1.Controls.Add(Me.lblThickness)
        Me.GroupBox1.Controls.Add(Me.txtPitch)
        Me.GroupBox1.Controls.Add(Me.lblPitch)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtGulletArea)
        Me.GroupBox1.Controls.Add(Me.lblGulletArea)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 240)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Saw Data"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(136, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 16)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "in"
        '
        'lblNumTeeth
        '
        Me.lblNumTeeth.AutoSize = True
        Me.lblNumTeeth.Location = New System.Drawing.Point(8, 16)
        Me.lblNumTeeth.Name = "lblNumTeeth"
        Me.lblNumTeeth.Size = New System.Drawing.Size(89, 16)
        Me.lblNumTeeth.TabIndex = 23
        Me.lblNumTeeth.Text = "Number of Teeth"
        '
        'txtNumTeeth
        '
        Me.txtNumTeeth.Location = New System.Drawing.Point(96, 16)
        Me.txtNumTeeth.Name = "txtNumTeeth"
        Me.txtNumTeeth.Size = New System.Drawing.Size(104, 20)
        Me.txtNumTeeth.TabIndex = 0
        Me.txtNumTeeth.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(208, 205)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(13, 16)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "in"
        '
        'txtKerf
        '
        Me.txtKerf.Location = New System.Drawing.Point(88, 208)
        Me.txtKerf.Name = "txtKerf"
        Me.txtKerf.Size = New System.Drawing.Size(112, 20)
        Me.txtKerf.TabIndex = 6
        Me.txtKerf.Text = ""
        '
        'lblKerf
        '
        Me.lblKerf.AutoSize = True
        Me.lblKerf.Location = New System.Drawing.Point(29, 208)
        Me.lblKerf.Name = "lblKerf"
        Me.lblKerf.Size = New System.Drawing.Size(50, 16)
        Me.lblKerf.TabIndex = 19
        Me.lblKerf.Text = "Saw Kerf"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(208, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "in"
        '
        'txtSawDiameter
        '
        Me.txtSawDiameter.Location = New System.Drawing.Point(88, 184)
        Me.txtSawDiameter.Name = "txtSawDiameter"
        Me.txtSawDiameter.Size = New System.Drawing.Size(40, 20)
        Me.txtSawDiameter.TabIndex = 5
        Me.txtSawDiameter.Text = ""
        '
        'lblBladeSize
        '
        Me.lblBladeSize.AutoSize = True
        Me.lblBladeSize.Location = New System.Drawing.Point(10, 184)
        Me.lblBladeSize.Name = "lblBladeSize"
        Me.lblBladeSize.Size = New System.Drawing.Size(75, 16)
        Me.lblBladeSize.TabIndex = 13
        Me.lblBladeSize.Text = "Saw Diameter"
        '
        'scrollGauge
        '
        Me.scrollGauge.BackColor = System.Drawing.SystemColors.Window
        Me.scrollGauge.Location = New System.Drawing.Point(160, 136)
        Me.scrollGauge.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.scrollGauge.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.scrollGauge.Name = "scrollGauge"
        Me.scrollGauge.ReadOnly = True
        Me.scrollGauge.Size = New System.Drawing.Size(40, 20)
        Me.scrollGauge.TabIndex = 4
        Me.scrollGauge.Value = New Decimal(New Integer() {7, 0, 0, 0})
        '
        'lblGauge
        '
        Me.lblGauge.AutoSize = True
        Me.lblGauge.Location = New System.Drawing.Point(161, 120)
        Me.lblGauge.Name = "lblGauge"
        Me.lblGauge.Size = New System.Drawing.Size(36, 16)
        Me.lblGauge.TabIndex = 11
        Me.lblGauge.Text = "gauge"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "in"
        '
        'txtThickness
        '
        Me.txtThickness.Location = New System.Drawing.Point(98, 136)
        Me.txtThickness.Name = "txtThickness"
        Me.txtThickness.Size = New System.Drawing.Size(40, 20)
        Me.txtThickness.TabIndex = 3
        Me.txtThickness.Text = ""
        '
        'lblThickness
        '
        Me.lblThickness.AutoSize = True
        Me.lblThickness.Location = New System.Drawing.Point(6, 136)
        Me.lblThickness.Name = "lblThickness"
        Me.lblThickness.Size = New System.Drawing.Size(84, 16)
        Me.lblThickness.TabIndex = 7
        Me.lblThickness.Text = "Plate Thickness"
        '
        'txtPitch
        '
        Me.txtPitch.Location = New System.Drawing.Point(88, 88)
        Me.txtPitch.Name = "txtPitch"
        Me.txtPitch.Size = New System.Drawing.Size(112, 20)
        Me.txtPitch.TabIndex = 2
        Me.txtPitch.Text = ""
        '
        'lblPitch
        '
        Me.lblPitch.AutoSize = True
        Me.lblPitch.Location = New System.Drawing.Point(48, 88)
        Me.lblPitch.Name = "lblPitch"
        Me.lblPitch.Size = New System.Drawing.Size(29, 16)
        Me.lblPitch.TabIndex = 5
        Me.lblPitch.Text = "Pitch"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(224, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "2"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(208, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(13, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "in"
        '
        'txtGulletArea
        '
        Me.txtGulletArea.Location = New System.Drawing.Point(88, 56)
        Me.txtGulletArea.Name = "txtGulletArea"
        Me.txtGulletArea.Size = New System.Drawing.Size(112, 20)
        Me.txtGulletArea.TabIndex = 1
        Me.txtGulletArea.Text = ""
        '
        'lblGulletArea
        '
        Me.lblGulletArea.AutoSize = True
        Me.lblGulletArea.Location = New System.Drawing.Point(19, 56)
        Me.lblGulletArea.Name = "lblGulletArea"
        Me.lblGulletArea.Size = New System.Drawing.Size(61, 16)
        Me.lblGulletArea.TabIndex = 0
        Me.lblGulletArea.Text = "Gullet Area"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblSurfaceSpeed)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtSurfaceSpeed)
        Me.GroupBox2.Controls.Add(Me.txtWheelDiameter)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblWheelDiameter)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtRPM)
        Me.GroupBox2.Controls.Add(Me.lblRPM)
        Me.GroupBox2.Location = New System.Drawing.Point(264, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(192, 128)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Saw Speed"
        '
        'lblSurfaceSpeed
        '
        Me.lblSurfaceSpeed.AutoSize = True
        Me.lblSurfaceSpeed.Location = New System.Drawing.Point(11, 29)
        Me.lblSurfaceSpeed.Name = "lblSurfaceSpeed"
        Me.lblSurfaceSpeed.Size = New System.Drawing.Size(79, 16)
        Me.lblSurfaceSpeed.TabIndex = 23
        Me.lblSurfaceSpeed.Text = "Surface Speed"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(79, 57)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 16)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "-OR-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(147, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(32, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "ft/min"
        '
        'txtSurfaceSpeed
        '
        Me.txtSurfaceSpeed.Location = New System.Drawing.Point(96, 24)
        Me.txtSurfaceSpeed.Name = "txtSurfaceSpeed"
        Me.txtSurfaceSpeed.Size = New System.Drawing.Size(48, 20)
        Me.txtSurfaceSpeed.TabIndex = 0
        Me.txtSurfaceSpeed.Text = ""
        '
        'txtWheelDiameter
        '
        Me.txtWheelDiameter.Location = New System.Drawing.Point(100, 96)
        Me.txtWheelDiameter.Name = "txtWheelDiameter"
        Me.txtWheelDiameter.Size = New System.Drawing.Size(48, 20)
        Me.txtWheelDiameter.TabIndex = 2
        Me.txtWheelDiameter.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(153, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(13, 16)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "in"
        '
        'lblWheelDiameter
        '
        Me.lblWheelDiameter.AutoSize = True
        Me.lblWheelDiameter.Location = New System.Drawing.Point(98, 80)
        Me.lblWheelDiameter.Name = "lblWheelDiameter"
        Me.lblWheelDiameter.Size = New System.Drawing.Size(85, 16)
        Me.lblWheelDiameter.TabIndex = 17
        Me.lblWheelDiameter.Text = "Wheel Diameter"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(65, 102)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "and"
        '
        'txtRPM
        '
        Me.txtRPM.Location = New System.Drawing.Point(11, 96)
        Me.txtRPM.Name = "txtRPM"
        Me.txtRPM.Size = New System.Drawing.Size(48, 20)
        Me.txtRPM.TabIndex = 1
        Me.txtRPM.Text = ""
        '
        'lblRPM
        '
        Me.lblRPM.AutoSize = True
        Me.lblRPM.Location = New System.Drawing.Point(10, 80)
        Me.lblRPM.Name = "lblRPM"
        Me.lblRPM.Size = New System.Drawing.Size(29, 16)
        Me.lblRPM.TabIndex = 14
        Me.lblRPM.Text = "RPM"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.radSpecificGravity)
        Me.GroupBox3.Controls.Add(Me.radWoodSpecies)
        Me.GroupBox3.Controls.Add(Me.txtSG)
        Me.GroupBox3.Controls.Add(Me.cmbWoodSpecies)
        Me.GroupBox3.Location = New System.Drawing.Point(264, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(192, 103)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Wood Species/Specific Gravity"
        '
        'radSpecificGravity
        '
        Me.radSpecificGravity.Location = New System.Drawing.Point(8, 72)
        Me.radSpecificGravity.Name = "radSpecificGravity"
        Me.radSpecificGravity.Size = New System.Drawing.Size(128, 24)
        Me.radSpecificGravity.TabIndex = 5
        Me.radSpecificGravity.Text = "Enter specific gravity"
        '
        'radWoodSpecies
        '
        Me.radWoodSpecies.Location = New System.Drawing.Point(8, 16)
        Me.radWoodSpecies.Name = "radWoodSpecies"
        Me.radWoodSpecies.Size = New System.Drawing.Size(168, 24)
        Me.radWoodSpecies.TabIndex = 4
        Me.radWoodSpecies.Text = "Choose wood species/sp. gr."
        '
        'txtSG
        '
        Me.txtSG.Location = New System.Drawing.Point(136, 72)
        Me.txtSG.Name = "txtSG"
        Me.txtSG.Size = New System.Drawing.Size(40, 20)
        Me.txtSG.TabIndex = 3
        Me.txtSG.Text = ""
        '
        'cmbWoodSpecies
        '
        Me.cmbWoodSpecies.Location = New System.Drawing.Point(16, 40)
        Me.cmbWoodSpecies.Name = "cmbWoodSpecies"
        Me.cmbWoodSpecies.Size = New System.Drawing.Size(168, 21)
        Me.cmbWoodSpecies.TabIndex = 2
        '
        'btnCalculate
        '
        Me.btnCalculate.Location = New System.Drawing.Point(264, 272)
        Me.btnCalculate.Name = "btnCalculate"
        Me.btnCalculate.Size = New System.Drawing.Size(88, 23)
        Me.btnCalculate.TabIndex = 4
        Me.btnCalculate.Text = "&Calculate"
        '
        'btnObservations
        '
        Me.btnObservations.Location = New System.Drawing.Point(88, 272)
        Me.btnObservations.Name = "btnObservations"
        Me.btnObservations.Size = New System.Drawing.Size(88, 23)
        Me.btnObservations.TabIndex = 3
        Me.btnObservations.Text = "&Observations"
        '
        'FormSawData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(464, 310)
        Me.Controls.Add(Me.btnObservations)
        Me.Controls.Add(Me.btnCalculate)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FormSawData"
        Me.Text = "Data"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.scrollGauge, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblGulletArea As System.Windows.Forms.Label
    Friend WithEvents txtGulletArea As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblPitch As System.Windows.Forms.Label
    Friend WithEvents txtPitch As System.Windows.Forms.TextBox
    Friend WithEvents lblThickness As System.Windows.Forms.Label
    Friend WithEvents txtThickness As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblGauge As System.Windows.Forms.Label
    Friend WithEvents scrollGauge As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtKerf As System.Windows.Forms.TextBox
    Friend WithEvents lblKerf As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblRPM As System.Windows.Forms.Label
    Friend WithEvents txtRPM As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbWoodSpecies As System.Windows.Forms.ComboBox
    Friend WithEvents btnCalculate As System.Windows.Forms.Button
    Friend WithEvents lblBladeSize As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWheelDiameter As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSurfaceSpeed As System.Windows.Forms.TextBox
    Friend WithEvents lblSurfaceSpeed As System.Windows.Forms.Label
    Friend WithEvents lblWheelDiameter As System.Windows.Forms.Label
    Friend WithEvents txtSawDiameter As System.Windows.Forms.TextBox
    Friend WithEvents btnObservations As System.Windows.Forms.Button
    Friend WithEvents lblNumTeeth As System.Windows.Forms.Label
    Friend WithEvents txtNumTeeth As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSG As System.Windows.Forms.TextBox
    Friend WithEvents radSpecificGravity As System.Windows.Forms.RadioButton
    Friend WithEvents radWoodSpecies As System.Windows.Forms.RadioButton

End Class
End Namespace
