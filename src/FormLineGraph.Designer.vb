Namespace SETS
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLineGraph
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
    Friend WithEvents lblX_axis As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lblY_axis1 As System.Windows.Forms.Label
    Friend WithEvents lblY_axis2 As System.Windows.Forms.Label
    Friend WithEvents tb1 As System.Windows.Forms.TextBox
    Friend WithEvents tb2 As System.Windows.Forms.TextBox
    Friend WithEvents lblYvalue As System.Windows.Forms.Label
    Friend WithEvents lblXY_values As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblX_axis = New System.Windows.Forms.Label
        Me.lblY_axis1 = New System.Windows.Forms.Label
        Me.lblY_axis2 = New System.Windows.Forms.Label
        Me.tb1 = New System.Windows.Forms.TextBox
        Me.tb2 = New System.Windows.Forms.TextBox
        Me.lblXY_values = New System.Windows.Forms.Label
        Me.lblYvalue = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.SuspendLayout()
        '
        'lblX_axis
        '
        Me.lblX_axis.AutoSize = True
        Me.lblX_axis.Location = New System.Drawing.Point(96, 464)
        Me.lblX_axis.Name = "lblX_axis"
        Me.lblX_axis.Size = New System.Drawing.Size(50, 16)
        Me.lblX_axis.TabIndex = 1
        Me.lblX_axis.Text = "lblX_axis"
        '
        'lblY_axis1
        '
        Me.lblY_axis1.AutoSize = True
        Me.lblY_axis1.Location = New System.Drawing.Point(16, 280)
        Me.lblY_axis1.Name = "lblY_axis1"
        Me.lblY_axis1.Size = New System.Drawing.Size(56, 16)
        Me.lblY_axis1.TabIndex = 2
        Me.lblY_axis1.Text = "lblY_axis1"
        '
        'lblY_axis2
        '
        Me.lblY_axis2.AutoSize = True
        Me.lblY_axis2.Location = New System.Drawing.Point(16, 304)
        Me.lblY_axis2.Name = "lblY_axis2"
        Me.lblY_axis2.Size = New System.Drawing.Size(56, 16)
        Me.lblY_axis2.TabIndex = 3
        Me.lblY_axis2.Text = "lblY_axis2"
        '
        'tb1
        '
        Me.tb1.Location = New System.Drawing.Point(0, 72)
        Me.tb1.Name = "tb1"
        Me.tb1.Size = New System.Drawing.Size(64, 20)
        Me.tb1.TabIndex = 4
        Me.tb1.Text = "tb1"
        Me.tb1.Visible = False
        '
        'tb2
        '
        Me.tb2.Location = New System.Drawing.Point(0, 104)
        Me.tb2.Name = "tb2"
        Me.tb2.Size = New System.Drawing.Size(64, 20)
        Me.tb2.TabIndex = 5
        Me.tb2.Text = "tb2"
        Me.tb2.Visible = False
        '
        'lblXY_values
        '
        Me.lblXY_values.AutoSize = True
        Me.lblXY_values.Location = New System.Drawing.Point(168, 464)
        Me.lblXY_values.Name = "lblXY_values"
        Me.lblXY_values.Size = New System.Drawing.Size(70, 16)
        Me.lblXY_values.TabIndex = 6
        Me.lblXY_values.Text = "lblXY_values"
        '
        'lblYvalue
        '
        Me.lblYvalue.AutoSize = True
        Me.lblYvalue.Location = New System.Drawing.Point(168, 488)
        Me.lblYvalue.Name = "lblYvalue"
        Me.lblYvalue.Size = New System.Drawing.Size(50, 16)
        Me.lblYvalue.TabIndex = 7
        Me.lblYvalue.Text = "lblYvalue"
        Me.lblYvalue.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(72, 624)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 16)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Label1"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.Control
        Me.PictureBox1.Location = New System.Drawing.Point(256, 104)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'FormLineGraph
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(672, 662)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblYvalue)
        Me.Controls.Add(Me.lblXY_values)
        Me.Controls.Add(Me.tb2)
        Me.Controls.Add(Me.tb1)
        Me.Controls.Add(Me.lblY_axis2)
        Me.Controls.Add(Me.lblY_axis1)
        Me.Controls.Add(Me.lblX_axis)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormLineGraph"
        Me.Text = "Performance Limitations Graph"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
