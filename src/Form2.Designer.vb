Namespace SETS

	Partial Public Class Form2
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
		Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
		Friend WithEvents txtRPM As System.Windows.Forms.TextBox
		Friend WithEvents lblRPM As System.Windows.Forms.Label
		Friend WithEvents btnCalculate As System.Windows.Forms.Button
		Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
		Friend WithEvents cmbWoodSpecies As System.Windows.Forms.ComboBox
		Friend WithEvents radioSoftwoods As System.Windows.Forms.RadioButton
		Friend WithEvents radioHardwoods As System.Windows.Forms.RadioButton
		Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
		Friend WithEvents Label8 As System.Windows.Forms.Label
		Friend WithEvents txtKerf As System.Windows.Forms.TextBox
		Friend WithEvents lblKerf As System.Windows.Forms.Label
		Friend WithEvents Label5 As System.Windows.Forms.Label
		Friend WithEvents txtBladeSize1 As System.Windows.Forms.TextBox
		Friend WithEvents Label6 As System.Windows.Forms.Label
		Friend WithEvents lblBladeSize As System.Windows.Forms.Label
		Friend WithEvents Label4 As System.Windows.Forms.Label
		Friend WithEvents txtThickness As System.Windows.Forms.TextBox
		Friend WithEvents lblThickness As System.Windows.Forms.Label
		Friend WithEvents txtPitch As System.Windows.Forms.TextBox
		Friend WithEvents lblPitch As System.Windows.Forms.Label
		Friend WithEvents Label3 As System.Windows.Forms.Label
		Friend WithEvents Label2 As System.Windows.Forms.Label
		Friend WithEvents Label1 As System.Windows.Forms.Label
		Friend WithEvents lblGulletArea As System.Windows.Forms.Label
		Friend WithEvents tb1 As System.Windows.Forms.TextBox
		<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
			Me.GroupBox2 = New System.Windows.Forms.GroupBox
			Me.txtRPM = New System.Windows.Forms.TextBox
			Me.lblRPM = New System.Windows.Forms.Label
			Me.btnCalculate = New System.Windows.Forms.Button
			Me.GroupBox3 = New System.Windows.Forms.GroupBox
			Me.cmbWoodSpecies = New System.Windows.Forms.ComboBox
			Me.radioSoftwoods = New System.Windows.Forms.RadioButton
			Me.radioHardwoods = New System.Windows.Forms.RadioButton
			Me.GroupBox1 = New System.Windows.Forms.GroupBox
			Me.Label8 = New System.Windows.Forms.Label
			Me.txtKerf = New System.Windows.Forms.TextBox
			Me.lblKerf = New System.Windows.Forms.Label
			Me.Label5 = New System.Windows.Forms.Label
			Me.txtBladeSize1 = New System.Windows.Forms.TextBox
			Me.Label6 = New System.Windows.Forms.Label
			Me.lblBladeSize = New System.Windows.Forms.Label
			Me.Label4 = New System.Windows.Forms.Label
			Me.txtThickness = New System.Windows.Forms.TextBox
			Me.lblThickness = New System.Windows.Forms.Label
			Me.txtPitch = New System.Windows.Forms.TextBox
			Me.lblPitch = New System.Windows.Forms.Label
			Me.Label3 = New System.Windows.Forms.Label
			Me.Label2 = New System.Windows.Forms.Label
			Me.Label1 = New System.Windows.Forms.Label
			Me.tb1 = New System.Windows.Forms.TextBox
			Me.lblGulletArea = New System.Windows.Forms.Label
			Me.GroupBox2.SuspendLayout()
			Me.GroupBox3.SuspendLayout()
			Me.GroupBox1.SuspendLayout()
			Me.SuspendLayout()
			'
			'GroupBox2
			'
			Me.GroupBox2.Controls.Add(Me.txtRPM)
			Me.GroupBox2.Controls.Add(Me.lblRPM)
			Me.GroupBox2.Location = New System.Drawing.Point(272, 16)
			Me.GroupBox2.Name = "GroupBox2"
			Me.GroupBox2.Size = New System.Drawing.Size(176, 72)
			Me.GroupBox2.TabIndex = 5
			Me.GroupBox2.TabStop = False
			Me.GroupBox2.Text = "Cut Data"
			'
			'txtRPM
			'
			Me.txtRPM.Location = New System.Drawing.Point(48, 32)
			Me.txtRPM.Name = "txtRPM"
			Me.txtRPM.Size = New System.Drawing.Size(104, 20)
			Me.txtRPM.TabIndex = 15
			Me.txtRPM.Text = ""
			'
			'lblRPM
			'
			Me.lblRPM.AutoSize = True
			Me.lblRPM.Location = New System.Drawing.Point(16, 36)
			Me.lblRPM.Name = "lblRPM"
			Me.lblRPM.Size = New System.Drawing.Size(29, 16)
			Me.lblRPM.TabIndex = 14
			Me.lblRPM.Text = "RPM"
			'
			'btnCalculate
			'
			Me.btnCalculate.Location = New System.Drawing.Point(192, 392)
			Me.btnCalculate.Name = "btnCalculate"
			Me.btnCalculate.TabIndex = 7
			Me.btnCalculate.Text = "Calculate"
			'
			'GroupBox3
			'
			Me.GroupBox3.Controls.Add(Me.cmbWoodSpecies)
			Me.GroupBox3.Controls.Add(Me.radioSoftwoods)
			Me.GroupBox3.Controls.Add(Me.radioHardwoods)
			Me.GroupBox3.Location = New System.Drawing.Point(272, 104)
			Me.GroupBox3.Name = "GroupBox3"
			Me.GroupBox3.Size = New System.Drawing.Size(176, 152)
			Me.GroupBox3.TabIndex = 6
			Me.GroupBox3.TabStop = False
			Me.GroupBox3.Text = "Wood Species"
			'
			'cmbWoodSpecies
			'
			Me.cmbWoodSpecies.Location = New System.Drawing.Point(8, 112)
			Me.cmbWoodSpecies.Name = "cmbWoodSpecies"
			Me.cmbWoodSpecies.Size = New System.Drawing.Size(160, 21)
			Me.cmbWoodSpecies.TabIndex = 2
			'
			'radioSoftwoods
			'
			Me.radioSoftwoods.Location = New System.Drawing.Point(16, 72)
			Me.radioSoftwoods.Name = "radioSoftwoods"
			Me.radioSoftwoods.TabIndex = 1
			Me.radioSoftwoods.Text = "Softwoods"
			'
			'radioHardwoods
			'
			Me.radioHardwoods.Location = New System.Drawing.Point(16, 40)
			Me.radioHardwoods.Name = "radioHardwoods"
			Me.radioHardwoods.TabIndex = 0
			Me.radioHardwoods.Text = "Hardwoods"
			'
			'GroupBox1
			'
			Me.GroupBox1.Controls.Add(Me.Label8)
			Me.GroupBox1.Controls.Add(Me.txtKerf)
			Me.GroupBox1.Controls.Add(Me.lblKerf)
			Me.GroupBox1.Controls.Add(Me.Label5)
			Me.GroupBox1.Controls.Add(Me.txtBladeSize1)
			Me.GroupBox1.Controls.Add(Me.Label6)
			Me.GroupBox1.Controls.Add(Me.lblBladeSize)
			Me.GroupBox1.Controls.Add(Me.Label4)
			Me.GroupBox1.Controls.Add(Me.txtThickness)
			Me.GroupBox1.Controls.Add(Me.lblThickness)
			Me.GroupBox1.Controls.Add(Me.txtPitch)
			Me.GroupBox1.Controls.Add(Me.lblPitch)
			Me.GroupBox1.Controls.Add(Me.Label3)
			Me.GroupBox1.Controls.Add(Me.Label2)
			Me.GroupBox1.Controls.Add(Me.Label1)
			Me.GroupBox1.Controls.Add(Me.tb1)
			Me.GroupBox1.Controls.Add(Me.lblGulletArea)
			Me.GroupBox1.Location = New System.Drawing.Point(16, 16)
			Me.GroupBox1.Name = "GroupBox1"
			Me.GroupBox1.Size = New System.Drawing.Size(248, 360)
			Me.GroupBox1.TabIndex = 4
			Me.GroupBox1.TabStop = False
			Me.GroupBox1.Text = "Saw Data"
			'
			'Label8
			'
			Me.Label8.AutoSize = True
			Me.Label8.Location = New System.Drawing.Point(240, 328)
			Me.Label8.Name = "Label8"
			Me.Label8.Size = New System.Drawing.Size(13, 16)
			Me.Label8.TabIndex = 21
			Me.Label8.Text = "in"
			'
			'txtKerf
			'
			Me.txtKerf.Location = New System.Drawing.Point(120, 328)
			Me.txtKerf.Name = "txtKerf"
			Me.txtKerf.Size = New System.Drawing.Size(112, 20)
			Me.txtKerf.TabIndex = 20
			Me.txtKerf.Text = ""
			'
			'lblKerf
			'
			Me.lblKerf.AutoSize = True
			Me.lblKerf.Location = New System.Drawing.Point(80, 328)
			Me.lblKerf.Name = "lblKerf"
			Me.lblKerf.Size = New System.Drawing.Size(25, 16)
			Me.lblKerf.TabIndex = 19
			Me.lblKerf.Text = "Kerf"
			'
			'Label5
			'
			Me.Label5.AutoSize = True
			Me.Label5.Location = New System.Drawing.Point(240, 208)
			Me.Label5.Name = "Label5"
			Me.Label5.Size = New System.Drawing.Size(13, 16)
			Me.Label5.TabIndex = 18
			Me.Label5.Text = "in"
			'
			'txtBladeSize1
			'
			Me.txtBladeSize1.Location = New System.Drawing.Point(120, 288)
			Me.txtBladeSize1.Name = "txtBladeSize1"
			Me.txtBladeSize1.Size = New System.Drawing.Size(112, 20)
			Me.txtBladeSize1.TabIndex = 16
			Me.txtBladeSize1.Text = ""
			'
			'Label6
			'
			Me.Label6.AutoSize = True
			Me.Label6.Location = New System.Drawing.Point(240, 288)
			Me.Label6.Name = "Label6"
			Me.Label6.Size = New System.Drawing.Size(13, 16)
			Me.Label6.TabIndex = 15
			Me.Label6.Text = "in"
			'
			'lblBladeSize
			'
			Me.lblBladeSize.AutoSize = True
			Me.lblBladeSize.Location = New System.Drawing.Point(64, 288)
			Me.lblBladeSize.Name = "lblBladeSize"
			Me.lblBladeSize.Size = New System.Drawing.Size(50, 16)
			Me.lblBladeSize.TabIndex = 13
			Me.lblBladeSize.Text = "Diameter"
			'
			'Label4
			'
			Me.Label4.AutoSize = True
			Me.Label4.Location = New System.Drawing.Point(240, 248)
			Me.Label4.Name = "Label4"
			Me.Label4.Size = New System.Drawing.Size(13, 16)
			Me.Label4.TabIndex = 10
			Me.Label4.Text = "in"
			'
			'txtThickness
			'
			Me.txtThickness.Location = New System.Drawing.Point(120, 248)
			Me.txtThickness.Name = "txtThickness"
			Me.txtThickness.Size = New System.Drawing.Size(112, 20)
			Me.txtThickness.TabIndex = 8
			Me.txtThickness.Text = ""
			'
			'lblThickness
			'
			Me.lblThickness.AutoSize = True
			Me.lblThickness.Location = New System.Drawing.Point(56, 248)
			Me.lblThickness.Name = "lblThickness"
			Me.lblThickness.Size = New System.Drawing.Size(55, 16)
			Me.lblThickness.TabIndex = 7
			Me.lblThickness.Text = "Thickness"
			'
			'txtPitch
			'
			Me.txtPitch.Location = New System.Drawing.Point(120, 208)
			Me.txtPitch.Name = "txtPitch"
			Me.txtPitch.Size = New System.Drawing.Size(112, 20)
			Me.txtPitch.TabIndex = 6
			Me.txtPitch.Text = ""
			'
			'lblPitch
			'
			Me.lblPitch.AutoSize = True
			Me.lblPitch.Location = New System.Drawing.Point(80, 208)
			Me.lblPitch.Name = "lblPitch"
			Me.lblPitch.Size = New System.Drawing.Size(29, 16)
			Me.lblPitch.TabIndex = 5
			Me.lblPitch.Text = "Pitch"
			'
			'Label3
			'
			Me.Label3.AutoSize = True
			Me.Label3.Location = New System.Drawing.Point(229, 37)
			Me.Label3.Name = "Label3"
			Me.Label3.Size = New System.Drawing.Size(8, 16)
			Me.Label3.TabIndex = 4
			Me.Label3.Text = ")"
			'
			'Label2
			'
			Me.Label2.AutoSize = True
			Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			Me.Label2.Location = New System.Drawing.Point(224, 37)
			Me.Label2.Name = "Label2"
			Me.Label2.Size = New System.Drawing.Size(8, 13)
			Me.Label2.TabIndex = 3
			Me.Label2.Text = "2"
			'
			'Label1
			'
			Me.Label1.AutoSize = True
			Me.Label1.Location = New System.Drawing.Point(208, 37)
			Me.Label1.Name = "Label1"
			Me.Label1.Size = New System.Drawing.Size(17, 16)
			Me.Label1.TabIndex = 2
			Me.Label1.Text = "(in"
			'
			'tb1
			'
			Me.tb1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
			Me.tb1.Location = New System.Drawing.Point(88, 32)
			Me.tb1.Multiline = True
			Me.tb1.Name = "tb1"
			Me.tb1.Size = New System.Drawing.Size(112, 112)
			Me.tb1.TabIndex = 1
			Me.tb1.Text = ""
			'
			'lblGulletArea
			'
			Me.lblGulletArea.AutoSize = True
			Me.lblGulletArea.Location = New System.Drawing.Point(24, 32)
			Me.lblGulletArea.Name = "lblGulletArea"
			Me.lblGulletArea.Size = New System.Drawing.Size(61, 16)
			Me.lblGulletArea.TabIndex = 0
			Me.lblGulletArea.Text = "Gullet Area"
			'
			'Form2
			'
			Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
			Me.ClientSize = New System.Drawing.Size(456, 430)
			Me.Controls.Add(Me.GroupBox2)
			Me.Controls.Add(Me.btnCalculate)
			Me.Controls.Add(Me.GroupBox3)
			Me.Controls.Add(Me.GroupBox1)
			Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
			Me.Name = "Form2"
			Me.Text = "Form2"
			Me.GroupBox2.ResumeLayout(False)
			Me.GroupBox3.ResumeLayout(False)
			Me.GroupBox1.ResumeLayout(False)
			Me.ResumeLayout(False)

		End Sub

	End Class

End Namespace
