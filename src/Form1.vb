' Main window of the saw analysis program: its menus start a new band or circular saw analysis,
' launch an external design program, open and save .sets input files, write a plain-text results
' file, and build a line list for print preview and printing. Each action that would discard the
' current inputs first calls proceed_with_action, which checks for unsaved edits with
' data_has_changed or data_has_been_entered and offers a save through save_prompt, save and
' SaveAsDialog_Show. The handlers share CurrentInputFile, strOption, the ID and OD records, the
' frmData child form and the three remembered folders. A save or open only takes effect in the
' matching dialog's FileOk handler, after its extension check passes.
Namespace SETS
    Public Class Form1

        Public Sub New()
            MyBase.New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

        ''' <summary>
        ''' The single process object for the external design program. The design menu starts it and
        ''' form closing kills it.
        ''' </summary>
        Private myProcess As New System.Diagnostics.Process()
        ''' <summary>
        ''' Passed as the page header to both PrintPreview and PrintReport.
        ''' </summary>
        Private strPrintHeader As String = "Saw Engineering and Troubleshooting Software (SETS)"
        ''' <summary>
        ''' Starting folders for the input Save As, results Save and Open dialogs. Each begins at
        ''' CurrentDirectory and changes only after its dialog's FileOk handler succeeds.
        ''' </summary>
        Private SaveDirectoryLastUsed_Input, SaveDirectoryLastUsed_Results, OpenDirectoryLastUsed As String


        Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
            SaveDirectoryLastUsed_Input = CurrentDirectory
            SaveDirectoryLastUsed_Results = CurrentDirectory
            OpenDirectoryLastUsed = CurrentDirectory
            frmMain.Text = SoftwareTitle
            frmMain.BackColor = cc(RGB(255, 255, 255))
            tb1.Left = 900
            tb1.Top = 500
            tb1.Text = Me.Width & "  " & Me.Height
            ' Replace turns each backslash into the platform's directory separator, so on Windows
            ' the path is unchanged.
            PictureBox1.Image = Image.FromFile(Replace(CurrentDirectory & "\saw_interface.jpg", "\", IO.Path.DirectorySeparatorChar))

            ' center pix
            Dim c(3) As Control
            ' Only slot 1 of the four-slot array holds a control, so the two centering calls move
            ' just the picture, across the form width and within 94% of the form height.
            c(1) = PictureBox1
            CenterControls_Left(c, 0, Me.Width - 1, 0, 1)
            CenterControls_Top(c, 0, 0.94 * Me.Height, 0, 1)
        End Sub


        ''' <summary>
        ''' If the user cancels the save prompt, e.Cancel keeps the form open. Otherwise the options
        ''' file is written before the external process is killed.
        ''' </summary>
        Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
            ' turn on sub to close this form
            If Not proceed_with_action() Then
                e.Cancel = True
                Exit Sub
            End If

            WriteOptionsFile()

            ' this forces vdd to close
            On Error Resume Next ' in case vdd is not open
            ' With Resume Next, the exception Kill raises when the process was never started or
            ' has already exited is ignored.
            myProcess.Kill()
        End Sub



        ''' <summary>
        ''' Clears the current analysis only after proceed_with_action agrees. It then looks for the
        ''' design program under Program Files, offers to install it if it is missing, and starts it
        ''' as a child process.
        ''' </summary>
        Private Sub menuDesignBandSaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuDesignBandSaw.Click
            If Not proceed_with_action() Then Exit Sub

            PictureBox1.Visible = False
            Close_All_Mdi_Children(Me)
            InitializeVariables()

            ' The install prompt is shown only when File.Exists is False for this path.
            Dim vdd As String = IO.Path.GetFullPath(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "VariDesign Deluxe", "Varidesign_deluxe.exe"))
            If Not System.IO.File.Exists(vdd) Then
                Dim message As String = "The VariDesign Deluxe software has not been installed on your computer." & vbCrLf
                message &= "This software must be installed to perform the requested operation. " & vbCrLf
                message &= "Do you want to install this software now?"
                Dim install As Boolean
                ' The install and launch go ahead only when install comes back True. False leaves
                ' the handler at once.
                CancelConfirmationMessageBox(message, SoftwareTitle, install)

                ' messagebox results are imprecise for best TAB key control (it forces the following clunky code)
                If Not install Then Exit Sub

                ' install vdd
                Dim progname As String
                progname = CurrentDirectory & "VariDesign Deluxe\VariDesign-Deluxe-1.305.9.exe"
                ' With Wait set to True and a timeout of -1, Shell blocks until the installer
                ' exits. Existence is not checked again, so a failed install shows up only as an
                ' error at Start, which the On Error jump absorbs.
                Shell(progname, AppWinStyle.NormalFocus, True, -1)
            End If


            'use the VariDesign Deluxe as separate app process and control from VBnet
            On Error GoTo L0
            Dim si As ProcessStartInfo
            si = New ProcessStartInfo(vdd)
            ' .NET requires UseShellExecute to be False before standard output can be redirected.
            si.UseShellExecute = False
            si.RedirectStandardOutput = True
            myProcess.StartInfo = si
            myProcess.Start()
L0:

        End Sub

        Private Sub menuModifyBandSaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuModifyBandSaw.Click
            ' "b" and "c" are the only codes ModifySaw maps to a saw type.
            ModifySaw("b")
        End Sub
        Private Sub menuModifyCircularSaw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuModifyCircularSaw.Click
            ModifySaw("c")
        End Sub

        Private Sub menuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuOpen.Click
            If Not proceed_with_action() Then Exit Sub
            OpenFileDialog.InitialDirectory = OpenDirectoryLastUsed
            ' Clearing FileName keeps the last chosen name from being prefilled. Loading happens
            ' in OpenFileDialog_FileOk.
            OpenFileDialog.FileName = ""
            OpenFileDialog.ShowDialog()

        End Sub

        Private Sub menuClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuClose.Click
            If proceed_with_action() Then CloseCurrentAnalysis()
        End Sub

        ''' <summary>
        ''' Returns the window to its empty state: child forms closed, variables reset, then stage1.
        ''' </summary>
        Public Sub CloseCurrentAnalysis()
            Close_All_Mdi_Children(Me)
            InitializeVariables()
            stage1()
        End Sub


        Private Sub menuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSave.Click
            ' The DialogResult from save is not used here.
            save()
        End Sub

        Private Sub menuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveAs.Click
            SaveAsDialog_Show()
        End Sub

        Private Sub menuSaveResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuSaveResults.Click
            SaveFileDialog2.InitialDirectory = SaveDirectoryLastUsed_Results
            ' The results file is written by SaveFileDialog2_FileOk, not here.
            SaveFileDialog2.ShowDialog()
        End Sub

        Private Sub menuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPageSetup.Click
            PageSetup()
        End Sub

        Private Sub menuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrintPreview.Click
            Dim myarraylist As New ArrayList
            ' Preview and print both build the same list with PreparePrintJob, so their content
            ' always matches.
            PreparePrintJob(myarraylist)
            PrintPreview(strPrintHeader, myarraylist)
        End Sub

        Private Sub menuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPrint.Click
            Dim myarraylist As New ArrayList
            PreparePrintJob(myarraylist)
            PrintReport(strPrintHeader, myarraylist, True)
        End Sub

        Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExit.Click
            ' exit app here code

            frmMain.Close()
        End Sub


        Private Sub OpenFileDialog_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog.FileOk
            Dim filename As String = OpenFileDialog.FileName
            Dim ext As String = FilenameExtension(filename)
            ' UCase makes the check case-insensitive, so "a.Sets" passes. e.Cancel keeps the
            ' dialog open so the user can choose another file.
            If UCase(ext) <> "SETS" Then
                ErrorMessageBox("Invalid file type. File must have .sets extension.", "Open")
                e.Cancel = True
                Exit Sub
            End If
            ' Variables are reset before OpenFile fills them. The remembered folder, current file
            ' and title change only after the load returns.
            InitializeVariables()
            OpenFile(filename)

            OpenDirectoryLastUsed = PathWithoutFilename(filename)
            CurrentInputFile = filename
            Me.Text = SoftwareTitle & " - " & CurrentInputFile
            PictureBox1.Visible = False
        End Sub


        Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
            Dim filename As String = SaveFileDialog1.FileName
            Dim ext As String = FilenameExtension(filename)
            If UCase(ext) <> "SETS" Then
                ErrorMessageBox("Invalid file type. File must have .sets extension.", "Save As")
                e.Cancel = True
                Exit Sub
            End If
            ' Once CurrentInputFile is set, later calls to save write to this file without showing
            ' the dialog.
            Write2File_Input(filename)
            SaveDirectoryLastUsed_Input = PathWithoutFilename(filename)
            CurrentInputFile = filename
            Me.Text = SoftwareTitle & " - " & CurrentInputFile
        End Sub

        Private Sub SaveFileDialog2_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog2.FileOk
            Dim filename As String = SaveFileDialog2.FileName
            Dim ext As String = FilenameExtension(filename)
            ' The rule is the reverse of the input dialogs, so a results file can never take a
            ' .sets name and overwrite an input file.
            If UCase(ext) = "SETS" Then
                ErrorMessageBox("Invalid file type. Results file can not have .sets extension.", "Save As")
                e.Cancel = True
                Exit Sub
            End If
            Write2File_Results(filename)
            SaveDirectoryLastUsed_Results = PathWithoutFilename(filename)
        End Sub



        ''' <summary>
        ''' Opens the file in Output mode, which replaces any existing content, under a FreeFile
        ''' handle. It writes a header and the inputs chosen by strOption, then SaveResults appends
        ''' to the same handle before it is closed.
        ''' </summary>
        Private Sub Write2File_Results(ByVal ResultsFileName As String)
            Dim hFile As Integer = FreeFile()
            Dim doutFormat As String = "#0.##0"
            FileOpen(hFile, ResultsFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)

            With frmData
                PrintLine(hFile)
                PrintLine(hFile, UCase(" Saw Engineering and Troubleshooting Software (SETS)"))
                PrintLine(hFile, " -------------------------------------------------------------------")
                PrintLine(hFile)
                PrintLine(hFile)
                PrintLine(hFile, " Saw file name: " & CurrentInputFile)
                PrintLine(hFile)
                PrintLine(hFile, " Saw type ....................... " & ID.saw_type)
                ' Tooth count and RPM appear only for mod_circular. The diameter appears for any
                ' option except mod_band. Band RPM and wheel diameter appear only when
                ' surface_speed is 0.
                If strOption = "mod_circular" Then PrintLine(hFile, " Number of teeth    ............. " & Format(ID.NumTeeth, "##"))
                PrintLine(hFile, " Gullet area (in^2) ............. " & Format(ID.a, "0.0#######"))
                PrintLine(hFile, " Pitch (in) ..................... " & Format(ID.p, "0.0##"))
                PrintLine(hFile, " Plate thickness (in) ........... " & Format(ID.thickness, "0.0#######"))
                If strOption <> "mod_band" Then PrintLine(hFile, " Saw diameter (in) .............. " & Format(ID.saw_diameter, "###.0######"))
                PrintLine(hFile, " Kerf ........................... " & Format(ID.k, "0.0#######"))
                If strOption = "mod_band" Then
                    If ID.surface_speed = 0 Then
                        PrintLine(hFile, " RPM ............................ " & Format(ID.RPM, "####.#######"))
                        PrintLine(hFile, " Wheel diameter ................. " & Format(ID.wheel_diam, "####.#######"))
                    End If
                ElseIf strOption = "mod_circular" Then
                    PrintLine(hFile, " RPM ............................ " & Format(ID.RPM, "####.#######"))
                End If

                If frmData.radWoodSpecies.Checked Then
                    Dim strRaw As String ' wood species pops up here after selection
                    ' Item text must contain "(". Example: "Oak (0.6)" gives InStr 5 and becomes
                    ' "Oak  (sp. gr. = 0.6)". With no "(", InStr returns 0 and Mid is given a
                    ' length of -1, which raises an error.
                    strRaw = frmData.cmbWoodSpecies.Items(ID.SpeciesIndex).ToString
                    Dim intParen As Integer = InStr(strRaw, "(") ' insert "(sp. gr. = " in string
                    Dim strModified As String = Mid(strRaw, 1, intParen - 1) & " (sp. gr. = " & Mid(strRaw, intParen + 1, Len(strRaw))
                    PrintLine(hFile, " Species ........................ " & strModified)
                Else
                    PrintLine(hFile, " Wood species specific gravity .. " & Format(ID.sp_gr, "0.0###"))
                End If

                PrintLine(hFile)
            End With

            SaveResults(hFile)


            FileClose(hFile)

        End Sub


        ''' <summary>
        ''' Any code other than "b" or "c" leaves saw_type and strOption as InitializeVariables set
        ''' them, and the data form still opens.
        ''' </summary>
        Private Sub ModifySaw(ByVal strSawType As String)

            If Not proceed_with_action() Then Exit Sub
            PictureBox1.Visible = False
            InitializeVariables()

            Select Case strSawType
                Case "b"
                    ID.saw_type = "band"
                    strOption = "mod_band"
                Case "c"
                    ID.saw_type = "circular"
                    strOption = "mod_circular"
            End Select
            LaunchDataForm()
        End Sub

        Public Sub LaunchDataForm()
            Close_All_Mdi_Children(Me)
            stage2()
            ' Setting AnalysisOpen makes later calls to proceed_with_action check for unsaved
            ' changes.
            AnalysisOpen = True
            ' A new data form replaces frmData each time. data_has_been_entered and the print code
            ' read their values from this instance.
            frmData = New SETS.FormSawData
            frmData.MdiParent = Me
            frmData.Show()
        End Sub

        ''' <summary>
        ''' Appends the report lines to AL in print order. Entries that begin with "cmd" sit in the
        ''' same list as the text lines.
        ''' </summary>
        Private Sub PreparePrintJob(ByRef AL As ArrayList)

            AL.Add("cmd xpos(610)" & Format(Now, "Short Date"))
            AL.Add("File name: " & FilenameWithoutPath(CurrentInputFile))
            AL.Add("")
            AL.Add("Saw type: ......................... " & ID.saw_type)
            AL.Add("Gullet area (in" & Convert.ToChar(178) & "): ................ " & Format(ID.a, "0.0#######"))

            If strOption = "mod_circular" Then
                AL.Add("Number of teeth: .................. " & Format(ID.NumTeeth, "##"))
            End If
            AL.Add("Pitch (in): ....................... " & Format(ID.p, "0.0##"))
            AL.Add("Plate thickness (in): ............. " & Format(ID.thickness, "0.0#######"))

            ' Tests saw_type, while the results file tests strOption. For the two pairs ModifySaw
            ' sets, the outcome is the same.
            If ID.saw_type <> "band" Then AL.Add("Saw blade diameter (in): .......... " & Format(ID.saw_diameter, "###.0######"))

            AL.Add("Kerf (in): ........................ " & Format(ID.k, "0.0#######"))

            If strOption = "mod_band" Then
                If ID.surface_speed = 0 Then
                    AL.Add("RPM: .............................. " & Format(ID.RPM, "####.#######"))
                    AL.Add("Wheel diameter .................... " & Format(ID.wheel_diam, "####.#######"))
                ElseIf Not output_present Then
                    AL.Add("Saw speed (ft/min): ............... " & Format(OD.c, "###,###"))
                End If
            ElseIf strOption = "mod_circular" Then
                AL.Add("RPM: .............................. " & Format(ID.RPM, "####.#######"))
            End If

            If frmData.radWoodSpecies.Checked Then
                Dim strRaw As String ' wood species pops up here after selection
                strRaw = frmData.cmbWoodSpecies.Items(ID.SpeciesIndex).ToString
                Dim intParen As Integer = InStr(strRaw, "(") ' insert "(sp. gr. = " in string
                Dim strModified As String = Mid(strRaw, 1, intParen - 1) & " (sp. gr. = " & Mid(strRaw, intParen + 1, Len(strRaw))
                AL.Add("Lumber species: ................... " & strModified)
            Else
                AL.Add("Wood species specific gravity: .... " & Format(ID.sp_gr, "0.0###"))
            End If

            If output_present Then
                AL.Add("")
                AL.Add("Saw speed (ft/min): ............... " & Format(OD.c, "###,###"))
                ' Without diameter_rule, the asterisk literal in the format marks the value for
                ' the footnote at the end. Example: 0.0124 prints "0.012*".
                If Not diameter_rule Then
                    AL.Add("Minimum tooth bite (in): .......... " & Format(OD.t_min, "0.###*"))
                Else
                    AL.Add("Minimum tooth bite (in): .......... " & Format(OD.t_min, "0.###"))
                End If
                AL.Add("Maximum tooth bite (in): .......... " & Format(OD.t_max, "0.##0"))
                AL.Add("Minimum feed speed (ft/min): ...... " & Format(OD.f_min, "####.0"))
                AL.Add("Maximum feed speed (ft/min): ...... " & Format(OD.f_max, "####.0"))
                AL.Add("Minimum depth of cut (in): ........ " & Format(OD.d_min, "####.0"))
                AL.Add("Maximum depth of cut (in): ........ " & Format(OD.d_max, "####.0"))

                AL.Add("")
                AL.Add("Horsepower at " & Format(OD.f_max, "####.0") & " ft/min feed speed: ............ " & Format(OD.HP, "#,###.0"))
                ' Example: HP 10 prints 10.0, then 12.0 on the 20% line.
                AL.Add("Horsepower plus 20% at " & Format(OD.f_max, "####.0") & " ft/min feed speed: ... " & Format(1.2 * OD.HP, "#,###.0"))

                AL.Add("")
                AL.Add("Depth of      Feed Speed      Tooth")
                AL.Add("Cut (in)      (ft/min)        Bite (in)")
                AL.Add("cmd draw line(482)")
                Dim i As Integer
                Dim SP10 As String = "          "
                ' Table rows are indexed from 1 to numpoints. Columns are joined by ten spaces,
                ' and each row's comment is appended at the end.
                For i = 1 To OD.numpoints
                    AL.Add(num2str(OD.depth_cut(i), 1, 2, ControlChars.NullChar) & SP10 & num2str(OD.f_g(i), 3, 4, ControlChars.NullChar) & SP10 & num2str(OD.tooth_bite(i), 3, 1, ControlChars.NullChar) & SP10 & OD.comment(i))
                Next i
                AL.Add("cmd draw line(482)")

                ' The footnote appears under the same condition as the asterisk above.
                If Not diameter_rule Then
                    AL.Add("")
                    AL.Add(" *Ideally, minimum tooth bite is 10% greater than side clearance.")
                    AL.Add("  This situation would result in the following:")
                    AL.Add("")
                    AL.Add("    Minimum tooth bite (in): ......... " & Format(OD.t_min2, "##0.####"))
                    AL.Add("    Minimum feed speed (ft/min): ..... " & Format(OD.f_min2, "###.0"))
                    AL.Add("    Maximum depth of cut (in): ....... " & Format(OD.d_max2, "##.0"))
                End If

            End If

        End Sub

        ''' <summary>
        ''' Adds nine blank lines and a heading, then one row per observation, 1 to NumObs, from the
        ''' WP_length, DOC, seconds and FS arrays.
        ''' </summary>
        Private Sub PrintObservations(ByVal AL As ArrayList)
            Dim i As Integer
            For i = 1 To 9
                AL.Add("")
            Next i
            AL.Add(" Feed Speed and Depth of Cut Observations")
            AL.Add("cmd draw line(482)")
            AL.Add("")
            AL.Add(" Observation    Length of     Depth of               Feed Speed")
            AL.Add(" No.            Piece (ft)    Cut (in)    Seconds    (ft/min)  ")
            AL.Add("cmd draw line(482)")
            For i = 1 To NumObs
                AL.Add(num2str(i, 0, 4, ControlChars.NullChar) & num2str(WP_length(i), 3, 14, ControlChars.NullChar) & num2str(DOC(i), 3, 10, ControlChars.NullChar) & num2str(seconds(i), 3, 7, ControlChars.NullChar) & num2str(FS(i), 3, 9, ControlChars.NullChar))
            Next i
        End Sub


        ''' <summary>
        ''' Checks for unsaved edits. With no file yet, any entered value counts as a change. With a
        ''' file, the current inputs are written to a scratch file in CurrentDirectory and compared
        ''' with the saved file, and the scratch file is deleted afterwards. A check that fails, such
        ''' as on a saved file that is gone, counts as a change.
        ''' </summary>
        Private Function data_has_changed() As Boolean
            If CurrentInputFile = "" Then
                ' If nothing has been entered, control falls through to Exit Function and the
                ' default False is returned.
                If data_has_been_entered() Then Return True
            Else


                Dim strTest As String
                strTest = CurrentDirectory & "TSF-89w36g54###.txt"

                On Error GoTo L0
                Write2File_Input(strTest)

                If files_equal(CurrentInputFile, strTest) Then
                    data_has_changed = False
                Else
                    data_has_changed = True
                End If
                'test if file input data section has changed

                Kill(strTest)
            End If
            ' Keeps the normal path from running into the L0 handler.
            Exit Function
L0:
            Return True
        End Function

        Private Function data_has_been_entered() As Boolean


            ' Comparing text with Nothing is the same in VB as comparing with "", so only a
            ' non-empty box counts.
            Dim flagGulletArea As Boolean = frmData.txtGulletArea.Text <> Nothing
            Dim flagPitch As Boolean = frmData.txtPitch.Text <> Nothing
            ' Val of an empty box is 0, so clearing the thickness counts as a band change, as does
            ' any value other than 0.18.
            Dim flagBandThickness As Boolean = Val(frmData.txtThickness.Text) <> 0.18

            Dim flagThickness As Boolean = frmData.txtThickness.Text <> Nothing

            Dim flagGauge As Boolean = frmData.scrollGauge.Value <> 7
            Dim flagSawDiameter As Boolean = frmData.txtSawDiameter.Text <> Nothing
            Dim flagKerf As Boolean = frmData.txtKerf.Text <> Nothing
            Dim flagSurface_Speed As Boolean = frmData.txtSurfaceSpeed.Text <> Nothing
            Dim flagRPM As Boolean = frmData.txtRPM.Text <> Nothing
            Dim flagWheelDiameter As Boolean = frmData.txtWheelDiameter.Text <> Nothing


            Dim data_found As Boolean = False


            ' Band uses the 0.18 thickness default and the gauge default of 7. Circular counts any
            ' thickness text. Any other strOption returns False.
            If strOption = "mod_band" Then
                If flagGulletArea Or flagPitch Or flagBandThickness Or flagGauge Or flagKerf Or flagSurface_Speed Or flagRPM Or flagWheelDiameter Then data_found = True

            ElseIf strOption = "mod_circular" Then
                If flagGulletArea Or flagPitch Or flagThickness Or flagSawDiameter Or flagKerf Or flagRPM Then data_found = True
            End If
            Return data_found

        End Function


        ''' <summary>
        ''' Returns True when no analysis is open, when nothing changed, or after the user answers
        ''' No or the save goes through. Only Cancel, or an error during the save, returns False.
        ''' </summary>
        Public Function proceed_with_action() As Boolean
            ' this function checks state of input data

            Dim flag As Boolean = True

            'captures runtime error caused when program window if forced to close by user initiated action while data is being successfully stored on different thread (see project Lib. File_Manager)
            On Error GoTo L0

            If AnalysisOpen Then
                If data_has_changed() Then


                    ' save_prompt passes back Cancel from the Save As dialog too, so closing that
                    ' dialog also stops the action. A save that fails stops it as well.
                    flag = False
                    ' A Yes answer returns whatever save returns. An existing file gives None, so
                    ' the action goes ahead. A new file gives the Save As result, so cancelling
                    ' that dialog stops the action.
                    If save_prompt() = DialogResult.Cancel Then
                        flag = False
                        Exit Function
                    End If
                    flag = True
                End If
            End If
            ' thread may have become inaccessible
L0:
            ' A runtime error above jumps here with flag True, so the action goes ahead, unless
            ' it came from the save.
            Return flag

        End Function

        Private Function save_prompt() As DialogResult
            Dim message As String
            If CurrentInputFile = "" Then
                message = "Do you want to save the current input data?"
            Else
                message = "Do you want to save the changes you made to " & FilenameWithoutPath(CurrentInputFile) & "?"
            End If
            Dim ds As DialogResult
            ' ds receives Yes, No or Cancel. Only Yes leads to a save.
            DeleteConfirmation_YesNoCancel(message, "Save?", ds)
            If ds = DialogResult.Yes Then
                save_prompt = save()
            Else
                save_prompt = ds
            End If
        End Function

        ''' <summary>
        ''' With no file yet, it returns the Save As result. Otherwise it writes straight to
        ''' CurrentInputFile and, since the function name is never assigned, returns
        ''' DialogResult.None.
        ''' </summary>
        Private Function save() As DialogResult

            If CurrentInputFile = "" Then
                save = SaveAsDialog_Show()
                Exit Function
            Else
                Write2File_Input(CurrentInputFile)
            End If

        End Function

        Private Function SaveAsDialog_Show() As DialogResult
            SaveFileDialog1.InitialDirectory = SaveDirectoryLastUsed_Input
            ' FileOk, and with it the write, runs before ShowDialog returns. A file rejected for
            ' its extension keeps the dialog open.
            SaveAsDialog_Show = SaveFileDialog1.ShowDialog()
        End Function
    End Class
End Namespace
