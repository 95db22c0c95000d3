Namespace SETS
Partial Class FormObservations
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
    Friend WithEvents grdOb As System.Windows.Forms.DataGrid
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grdOb = New System.Windows.Forms.DataGrid
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        CType(Me.grdOb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdOb
        '
        Me.grdOb.BackgroundColor = System.Drawing.SystemColors.Control
        Me.grdOb.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdOb.DataMember = ""
        Me.grdOb.GridLineColor = System.Drawing.SystemColors.Desktop
        Me.grdOb.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdOb.Location = New System.Drawing.Point(56, 8)
        Me.grdOb.Name = "grdOb"
        Me.grdOb.RowHeadersVisible = False
        Me.grdOb.Size = New System.Drawing.Size(344, 376)
        Me.grdOb.TabIndex = 0
        Me.grdOb.Visible = False
        '
        'btnOk
        '
        Me.btnOk.Location = New System.Drawing.Point(416, 120)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.TabIndex = 1
        Me.btnOk.Text = "Ok"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(368, 424)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "&Delete Row"
        '
        'FormObservations
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(512, 454)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.grdOb)
        Me.Name = "FormObservations"
        CType(Me.grdOb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
