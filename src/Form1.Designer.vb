Namespace SETS
    Partial Class Form1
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
        Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
        Friend WithEvents menuFile As System.Windows.Forms.MenuItem
        Friend WithEvents menuDesignBandSaw As System.Windows.Forms.MenuItem
        Friend WithEvents menuModifyBandSaw As System.Windows.Forms.MenuItem
        Friend WithEvents menuModifyCircularSaw As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
        Friend WithEvents menuExit As System.Windows.Forms.MenuItem
        Friend WithEvents menuWindow As System.Windows.Forms.MenuItem
        Friend WithEvents tb1 As System.Windows.Forms.TextBox
        Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
        Friend WithEvents menuNew As System.Windows.Forms.MenuItem
        Friend WithEvents menuOpen As System.Windows.Forms.MenuItem
        Friend WithEvents menuSave As System.Windows.Forms.MenuItem
        Friend WithEvents menuClose As System.Windows.Forms.MenuItem
        Friend WithEvents menuSaveAs As System.Windows.Forms.MenuItem
        Friend WithEvents menuSaveResults As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
        Friend WithEvents menuPrint As System.Windows.Forms.MenuItem
        Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
        Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
        Friend WithEvents menuPageSetup As System.Windows.Forms.MenuItem
        Friend WithEvents menuPrintPreview As System.Windows.Forms.MenuItem
        Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
        <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
            Me.MainMenu1 = New System.Windows.Forms.MainMenu()
            Me.menuFile = New System.Windows.Forms.MenuItem()
            Me.menuNew = New System.Windows.Forms.MenuItem()
            Me.menuDesignBandSaw = New System.Windows.Forms.MenuItem()
            Me.menuModifyBandSaw = New System.Windows.Forms.MenuItem()
            Me.menuModifyCircularSaw = New System.Windows.Forms.MenuItem()
            Me.menuOpen = New System.Windows.Forms.MenuItem()
            Me.menuClose = New System.Windows.Forms.MenuItem()
            Me.MenuItem2 = New System.Windows.Forms.MenuItem()
            Me.menuSave = New System.Windows.Forms.MenuItem()
            Me.menuSaveAs = New System.Windows.Forms.MenuItem()
            Me.menuSaveResults = New System.Windows.Forms.MenuItem()
            Me.MenuItem1 = New System.Windows.Forms.MenuItem()
            Me.menuPageSetup = New System.Windows.Forms.MenuItem()
            Me.menuPrintPreview = New System.Windows.Forms.MenuItem()
            Me.menuPrint = New System.Windows.Forms.MenuItem()
            Me.MenuItem3 = New System.Windows.Forms.MenuItem()
            Me.menuExit = New System.Windows.Forms.MenuItem()
            Me.menuWindow = New System.Windows.Forms.MenuItem()
            Me.tb1 = New System.Windows.Forms.TextBox()
            Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
            Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
            Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
            Me.PictureBox1 = New System.Windows.Forms.PictureBox()
            Me.SuspendLayout()
            '
            'MainMenu1
            '
            Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuFile, Me.menuWindow})
            '
            'menuFile
            '
            Me.menuFile.Index = 0
            Me.menuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuNew, Me.menuOpen, Me.menuClose, Me.MenuItem2, Me.menuSave, Me.menuSaveAs, Me.menuSaveResults, Me.MenuItem1, Me.menuPageSetup, Me.menuPrintPreview, Me.menuPrint, Me.MenuItem3, Me.menuExit})
            Me.menuFile.Text = "&File"
            '
            'menuNew
            '
            Me.menuNew.Index = 0
            Me.menuNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.menuDesignBandSaw, Me.menuModifyBandSaw, Me.menuModifyCircularSaw})
            Me.menuNew.Text = "&New"
            '
            'menuDesignBandSaw
            '
            Me.menuDesignBandSaw.Index = 0
            Me.menuDesignBandSaw.Text = "Design Band Saw"
            '
            'menuModifyBandSaw
            '
            Me.menuModifyBandSaw.Index = 1
            Me.menuModifyBandSaw.Text = "Optimize-Troubleshoot Band Saw"
            '
            'menuModifyCircularSaw
            '
            Me.menuModifyCircularSaw.Index = 2
            Me.menuModifyCircularSaw.Text = "Optimize-Troubleshoot Circular Saw"
            '
            'menuOpen
            '
            Me.menuOpen.Index = 1
            Me.menuOpen.Text = "&Open"
            '
            'menuClose
            '
            Me.menuClose.Index = 2
            Me.menuClose.Text = "&Close"
            '
            'MenuItem2
            '
            Me.MenuItem2.Index = 3
            Me.MenuItem2.Text = "-"
            '
            'menuSave
            '
            Me.menuSave.Index = 4
            Me.menuSave.Text = "&Save Input"
            '
            'menuSaveAs
            '
            Me.menuSaveAs.Index = 5
            Me.menuSaveAs.Text = "S&ave Input As"
            '
            'menuSaveResults
            '
            Me.menuSaveResults.Index = 6
            Me.menuSaveResults.Text = "Save &Results"
            '
            'MenuItem1
            '
            Me.MenuItem1.Index = 7
            Me.MenuItem1.Text = "-"
            '
            'menuPageSetup
            '
            Me.menuPageSetup.Index = 8
            Me.menuPageSetup.Text = "Pa&ge Setup"
            '
            'menuPrintPreview
            '
            Me.menuPrintPreview.Index = 9
            Me.menuPrintPreview.Text = "Print Previe&w"
            '
            'menuPrint
            '
            Me.menuPrint.Index = 10
            Me.menuPrint.Text = "&Print"
            '
            'MenuItem3
            '
            Me.MenuItem3.Index = 11
            Me.MenuItem3.Text = "-"
            '
            'menuExit
            '
            Me.menuExit.Index = 12
            Me.menuExit.Text = "E&xit"
            '
            'menuWindow
            '
            Me.menuWindow.Index = 1
            Me.menuWindow.MdiList = True
            Me.menuWindow.Text = "&Window"
            '
            'tb1
            '
            Me.tb1.Location = New System.Drawing.Point(24, 232)
            Me.tb1.Multiline = True
            Me.tb1.Name = "tb1"
            Me.tb1.Size = New System.Drawing.Size(248, 20)
            Me.tb1.TabIndex = 1
            Me.tb1.Text = "tb1"
            Me.tb1.Visible = False
            '
            'SaveFileDialog1
            '
            Me.SaveFileDialog1.Filter = "SETS files (*.sets)|*.sets|All files (*.*)|*.*"
            '
            'OpenFileDialog
            '
            Me.OpenFileDialog.Filter = "SETS files (*.sets)|*.sets|All files (*.*)|*.*"
            Me.OpenFileDialog.RestoreDirectory = True
            '
            'SaveFileDialog2
            '
            Me.SaveFileDialog2.Filter = "text files (*.txt)|*.txt"
            '
            'PictureBox1
            '
            Me.PictureBox1.Location = New System.Drawing.Point(96, 72)
            Me.PictureBox1.Name = "PictureBox1"
            Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
            Me.PictureBox1.TabIndex = 3
            Me.PictureBox1.TabStop = False
            '
            'Form1
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(292, 266)
            Me.Controls.Add(Me.PictureBox1)
            Me.Controls.Add(Me.tb1)
            Me.IsMdiContainer = True
            Me.Menu = Me.MainMenu1
            Me.Name = "Form1"
            Me.Text = "Form1"
            Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
