Namespace SETS
Module modStartUp

    Public MainBackgroundColor As System.Drawing.Color = cc(RGB(128, 128, 128))
    Public SoftwareTitle As String = "SETS" 'Software title for windows

    Public Structure InputDataType
        Dim saw_type As String
        Dim a As Single 'gullet area (for circular saw)
        Dim NumTeeth As Integer 'number of teeth (for circular saw) or number of blades (for band saw)
        Dim p As Single 'pitch
        Dim thickness As Single 'kerf blade thickness
        Dim g As Single 'gauge (for band saw)
        Dim saw_diameter As Single 'band or saw diameter
        Dim k As Single 'kerf
        Dim surface_speed As Single 'surface speed of blade (for band saw)
        Dim RPM As Single
        Dim wheel_diam As Object 'wheel diameter (for band saw)
        Dim SpeciesIndex As Integer
        Dim sp_gr As Single
    End Structure

    'This structure contains output data
    Public Structure OutputDataType
        '****feed rate in ft/min = fur_len (ft) / sec * 60
        '****sec = fur_len / fpm * 60
        '****fur_len = fpm * sec / 60
        Dim c As Single 'chipload: CPT, ft, *in
        Dim t_min As Single 'tooth bite thickness, ft
        Dim t_max As Single 'tooth bite thickness, ft
        ''' <summary>
        ''' A 12 ft furrow cut in 6 seconds gives 12 / 6 * 60 = 120 fpm.
        ''' </summary>
        Dim f_min As Single 'feed rate during ideal mode, fpm
        Dim f_max As Single 'feed rate during ideal mode, fpm
        Dim d_min As Single 'depth of cut, ft
        Dim d_max As Single 'depth of cut, ft
        Dim t_min2 As Single 'tooth bite thickness, ft
        Dim f_min2 As Single 'feed rate during ideal mode, fpm
        Dim d_max2 As Single 'depth of cut, ft
        Dim HP As Single 'Horsepower
        ''' <summary>
        ''' These arrays stay Nothing until sized with ReDim.
        ''' </summary>
        Dim depth_cut() As Single
        Dim f_g() As Single
        Dim tooth_bite() As Single 'tooth bite thickness (feet)
        Dim comment() As String
        Dim numpoints As Integer
    End Structure

    Public MaxNumObs As Integer = 15 'maximum number of observations
    ''' <summary>
    ''' Observation arrays are used from index 1 to MaxNumObs; index 0 is unused.
    ''' </summary>
    Public WP_length(15) As Single 'data file info
    Public DOC(15) As Single
    Public seconds(15) As Single
    Public FS(15) As Single 'Not in input file
    Public diameter_rule As Boolean

    'Variables that need to be accessible to all forms are declared here:

    Public CurrentDirectory = Application.StartupPath & "\"
    Public NumObs As Integer
    Public ID As InputDataType
    Public OD As OutputDataType
    Public output_present As Boolean
    Public CurrentInputFile As String
    Public AnalysisOpen As String

    ''' <summary>
    ''' Rows 1..30 and columns 0..7 are filled by ReadCuttingEnergyFile.
    ''' </summary>
    Public CuttingEnergy(30, 7) As Single 'Cutting Energy in btu/100ft

    'Array to hold the Wood Species names (Programmatically loaded into combo box)
    'This array will contain only the Species names
    Public SpeciesArray As New ArrayList()

    'Array to hold specific gravity for each wood species in SpeciesArray
    Public sgArray As New ArrayList()


    'Forms
    Public strOption As String  'typically holds form name for software execution steps
    Public frmMain As Form1 = New Form1
    Public f2 As Form2
    Public frmData As FormSawData
    Public frmResults As FormResults
    Public frmLineGraph As FormLineGraph
    Public frmObservations As FormObservations

    ''' <summary>
    ''' Menus are disabled and both data files are read before the main form is shown. The main form
    ''' is shown modally, so Main returns and the program ends when it closes.
    ''' </summary>
    Sub Main()
        InitializeVariables()
        stage1()
        'Read files
        ReadWoodSpeciesFile()
        ReadCuttingEnergyFile()

        'displays MainMenu
        frmMain.ShowDialog()
    End Sub

    Sub InitializeVariables()
        frmMain.Text = SoftwareTitle

        ' AnalysisOpen holds the text "False", not a Boolean, so it must be compared as a string.
        AnalysisOpen = CStr(False)
        output_present = False

        strOption = ""

        CurrentInputFile = ""

        If LibPrint.CurrentPageSettings Is Nothing Then LibPrint.SetDefaultPageSettings()

        NumObs = 0
        ' Clears indices 1..MaxNumObs, matching how observations are stored.
        For i As Integer = 1 To MaxNumObs
            WP_length(i) = 0 : DOC(i) = 0 : seconds(i) = 0 : FS(i) = 0
        Next i
    End Sub

    Sub ReadWoodSpeciesFile()
        Dim hFile As Integer
        Dim strLine As String
        Dim InputFileName As String = "WoodSpecies.txt"
        On Error GoTo OpenFileError1
        hFile = FreeFile()
        FileOpen(hFile, CurrentDirectory & InputFileName, OpenMode.Input)
        While (Not EOF(hFile))
            ' Leading blanks are trimmed before slicing, so the columns count from the first
            ' non-blank character: name in 1-30, specific gravity in 31-34.
            strLine = LTrim(RTrim(LineInput(hFile)))
            SpeciesArray.Add(RTrim(Mid(strLine, 1, 30)))
            ' Both lists grow together, so sgArray(i) is the specific gravity of SpeciesArray(i).
            ' It is kept as text, not a number.
            sgArray.Add(Mid(strLine, 31, 4))
        End While
        FileClose(hFile)
        Exit Sub
OpenFileError1:
        OpenFileError(InputFileName)
        End
    End Sub

    Sub ReadCuttingEnergyFile()
        Dim row As Integer
        Dim col As Integer
        Dim value As Single
        Dim hFile As Integer
        Dim InputFileName As String = "CuttingEnergy.txt"
        On Error GoTo OpenFileError1
        hFile = FreeFile()
        FileOpen(hFile, CurrentDirectory & InputFileName, OpenMode.Input)
        ' Row 0 of CuttingEnergy is never filled; table rows start at 1.
        row = 1
        While Not EOF(hFile)
            col = 0
            Do
                ' Eight delimited values make one table row (columns 0..7). Any read failure,
                ' including more than 30 rows, jumps to the error handler.
                Input(hFile, value)
                CuttingEnergy(row, col) = value
                col = col + 1
            Loop Until col >= 8
            row = row + 1
        End While
        FileClose(hFile)
        Exit Sub
OpenFileError1:
        OpenFileError(InputFileName)
        End
    End Sub

    Sub OpenFileError(ByVal file_name As String)
        ErrorMessageBox("The file, " & _
          file_name & _
          ", is missing or is corrupt. You must reinstall the SETS software from the installation disk to correct this problem.", _
          SoftwareTitle & ": Fatal error")
    End Sub

    'used to retrieve last settings
    Sub OpenFile(ByVal FileName As String)
        Dim hFile As Integer
        Dim strLine As String
        Dim SpeciesName As String
        hFile = FreeFile()
        FileOpen(hFile, FileName, OpenMode.Input)

        ' Blank separator lines match no Case and are skipped, so the file is read as keyword
        ' lines, each followed by its value line(s).
        While (Not EOF(hFile))
            ' The With is re-entered on every line, so controls are looked up on whatever frmData
            ' is after LaunchDataForm has run for the "saw type" block; that block comes first in
            ' files from Write2File_Input.
            With frmData
                strLine = LTrim(RTrim(LineInput(hFile)))
                Select Case strLine 'Case statement inputs
                    Case Is = "saw type"
                        strLine = LTrim(RTrim(LineInput(hFile)))
                        ' An unrecognised saw type leaves strOption and ID.saw_type at their
                        ' previous values, yet LaunchDataForm still runs.
                        If (strLine = "band saw") Then
                            strOption = "mod_band"
                            ID.saw_type = "band"
                        ElseIf (strLine = "circular saw") Then
                            strOption = "mod_circular"
                            ID.saw_type = "circular"
                        End If
                        frmMain.LaunchDataForm()
                    Case Is = "number of saws"  'number of saws; number of Teeth
                        .txtNumTeeth.Text = LineInput(hFile)
                    Case Is = "gullet area"  'gullet area
                        .txtGulletArea.Text = LineInput(hFile)
                    Case Is = "pitch"  'pitch
                        .txtPitch.Text = LineInput(hFile)
                    Case Is = "blade thickness"  'blade thickness(kerf blade)
                        .txtThickness.Text = LineInput(hFile)
                    Case Is = "gauge"  'gauge(Band saw)
                        ' The value line is converted implicitly; a gauge outside the scroll bar's
                        ' Minimum..Maximum raises an exception, and OpenFile has no handler.
                        .scrollGauge.Value = LineInput(hFile)
                    Case Is = "blade diameter"  'blade diameter
                        .txtSawDiameter.Text = LineInput(hFile)
                    Case Is = "kerf"  'kerf
                        .txtKerf.Text = LineInput(hFile)
                    Case Is = "surface speed"
                        .txtSurfaceSpeed.Text = LineInput(hFile)
                    Case Is = "RPM"
                        .txtRPM.Text = LineInput(hFile)
                    Case Is = "wheel diameter"
                        .txtWheelDiameter.Text = LineInput(hFile)
                    Case Is = "wood species"
                        SpeciesName = LineInput(hFile)
                        ' A species not in the combo box changes nothing, so the radio buttons
                        ' keep their current state.
                        If (.cmbWoodSpecies.Items.Contains(SpeciesName)) Then
                            .cmbWoodSpecies.Enabled = True
                            .txtSG.Enabled = False
                            .radWoodSpecies.Checked = True
                            .radSpecificGravity.Checked = False
                            .cmbWoodSpecies.SelectedItem = SpeciesName
                        End If
                    Case Is = "specific gravity"
                        .cmbWoodSpecies.Enabled = False
                        .txtSG.Enabled = True
                        .radWoodSpecies.Checked = False
                        .radSpecificGravity.Checked = True
                        .txtSG.Text = LineInput(hFile)
                    Case Is = "observations"   'observation data
                        NumObs = LineInput(hFile)
                        ' Observations fill indices 1..NumObs, with three value lines each in the
                        ' order written by Write2File_Input.
                        For j As Integer = 1 To NumObs
                            WP_length(j) = LineInput(hFile)
                            DOC(j) = LineInput(hFile)
                            seconds(j) = LineInput(hFile)
                        Next j
                End Select
            End With
        End While

        FileClose(hFile)

    End Sub

    ''' <summary>
    ''' Each keyword is followed by its value and a blank line, the layout OpenFile parses. Gauge,
    ''' surface speed and wheel diameter are written only for a band saw, blade diameter only for a
    ''' circular saw. FS is not saved.
    ''' </summary>
    Sub Write2File_Input(ByVal FileName As String)
        'Output file= *.in
        ' .SAW_TYPE; = circular or band saw
        Dim hFile As Integer
        Dim j As Integer

        hFile = FreeFile()
        FileOpen(hFile, FileName, OpenMode.Output)
        PrintLine(hFile, "saw type")
        If (strOption = "mod_band") Then  'band saw
            PrintLine(hFile, "band saw")
        ElseIf (strOption = "mod_circular") Then 'circular saw
            PrintLine(hFile, "circular saw")
        End If
        PrintLine(hFile, "")
        With frmData
            PrintLine(hFile, "number of saws") ' number of teeth
            PrintLine(hFile, .txtNumTeeth.Text) ' number of teeth
            PrintLine(hFile, "")
            PrintLine(hFile, "gullet area")  'gullet area
            PrintLine(hFile, .txtGulletArea.Text)
            PrintLine(hFile, "")
            PrintLine(hFile, "pitch")  'pitch
            PrintLine(hFile, .txtPitch.Text)
            PrintLine(hFile, "")
            PrintLine(hFile, "blade thickness")   'blade thickness
            PrintLine(hFile, .txtThickness.Text)
            PrintLine(hFile, "")
            If (strOption = "mod_band") Then
                PrintLine(hFile, "gauge")   'gauge
                PrintLine(hFile, .scrollGauge.Value)
                PrintLine(hFile, "")
            End If
            If (strOption = "mod_circular") Then
                PrintLine(hFile, "blade diameter")  'blade diameter
                PrintLine(hFile, .txtSawDiameter.Text)
                PrintLine(hFile, "")
            End If
            PrintLine(hFile, "kerf")  'kerf
            PrintLine(hFile, .txtKerf.Text)
            PrintLine(hFile, "")
            If (strOption = "mod_band") Then  'surface speed
                PrintLine(hFile, "surface speed")
                PrintLine(hFile, .txtSurfaceSpeed.Text)
                PrintLine(hFile, "")
                PrintLine(hFile, "RPM")
                PrintLine(hFile, .txtRPM.Text)
                PrintLine(hFile, "")
                PrintLine(hFile, "wheel diameter") 'wheel diameter
                PrintLine(hFile, .txtWheelDiameter.Text)
                PrintLine(hFile, "")
            ElseIf strOption = "mod_circular" Then
                PrintLine(hFile, "RPM")
                PrintLine(hFile, .txtRPM.Text)
                PrintLine(hFile, "")
            End If
            If (.radWoodSpecies.Checked) Then
                PrintLine(hFile, "wood species") 'wood species
                PrintLine(hFile, .cmbWoodSpecies.SelectedItem)
                PrintLine(hFile, "")
            Else
                PrintLine(hFile, "specific gravity") 'specific gravity
                PrintLine(hFile, .txtSG.Text)
                PrintLine(hFile, "")
            End If
            PrintLine(hFile, "observations") 'observations
            ' The count is written before the values so OpenFile knows how many triplets to read.
            PrintLine(hFile, NumObs)
            For j = 1 To NumObs
                PrintLine(hFile, WP_length(j))
                PrintLine(hFile, DOC(j))
                PrintLine(hFile, seconds(j))
            Next j
        End With
        FileClose(hFile)
    End Sub

    Sub WriteOptionsFile()
        'output file goes to Options.txt
        Dim hFile As Integer
        hFile = FreeFile()
        ' The file alternates label and value lines and ends with "end printer settings". Margins
        ' are in hundredths of an inch, and landscape is written as True or False.
        FileOpen(hFile, CurrentDirectory & "Options.txt", OpenMode.Output)
        PrintLine(hFile, "printer settings")
        PrintLine(hFile, "landscape")
        PrintLine(hFile, LibPrint.CurrentPageSettings.Landscape.ToString())
        PrintLine(hFile, "left margin")
        PrintLine(hFile, LibPrint.CurrentPageSettings.Margins.Left.ToString())
        PrintLine(hFile, "right margin")
        PrintLine(hFile, LibPrint.CurrentPageSettings.Margins.Right.ToString())
        PrintLine(hFile, "top margin")
        PrintLine(hFile, LibPrint.CurrentPageSettings.Margins.Top.ToString())
        PrintLine(hFile, "bottom margin")
        PrintLine(hFile, LibPrint.CurrentPageSettings.Margins.Bottom.ToString())
        PrintLine(hFile, "end printer settings")
        FileClose(hFile)
    End Sub

    ''' <summary>
    ''' Starting state, with no setup open. Only stage1 clears the saw-mode check marks; stage2 and
    ''' stage3 leave them as they are.
    ''' </summary>
    Sub stage1()
        With frmMain
            .menuClose.Enabled = False
            .menuSave.Enabled = False
            .menuSaveAs.Enabled = False
            .menuSaveResults.Enabled = False
            .menuPageSetup.Enabled = False
            .menuPrintPreview.Enabled = False
            .menuPrint.Enabled = False
            .menuModifyBandSaw.Checked = False
            .menuModifyCircularSaw.Checked = False
            .menuDesignBandSaw.Checked = False
        End With
    End Sub

    ''' <summary>
    ''' A setup is open and can be saved or closed, but there are no results to save or print yet.
    ''' </summary>
    Sub stage2()
        With frmMain
            .menuClose.Enabled = True
            .menuSave.Enabled = True
            .menuSaveAs.Enabled = True
            .menuSaveResults.Enabled = False
            .menuPageSetup.Enabled = False
            .menuPrintPreview.Enabled = False
            .menuPrint.Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Results exist, so result saving and printing are enabled as well.
    ''' </summary>
    Sub stage3()
        With frmMain
            .menuClose.Enabled = True
            .menuSave.Enabled = True
            .menuSaveAs.Enabled = True
            .menuSaveResults.Enabled = True
            .menuPageSetup.Enabled = True
            .menuPrintPreview.Enabled = True
            .menuPrint.Enabled = True
        End With
    End Sub

End Module
End Namespace
