Namespace SETS
Module modResults
    ''' <summary>
    ''' Side clearance, half of (ID.k - ID.thickness), set in ComputeAndDisplayResults; it becomes
    ''' the starting OD.t_min and is the base of OD.t_min2. For example, k = 0.1 and thickness =
    ''' 0.06 give s = 0.02.
    ''' </summary>
    Private s As Single
    ''' <summary>
    ''' Integer depths of cut (inches) listed in the table, 6 through 30, which is 25 rows. At most
    ''' two extra rows are added for d_min and d_max, so the 30-slot OD arrays are never overrun.
    ''' </summary>
    Private d_lb As Integer = 6, d_ub As Integer = 30

    ''' <summary>
    ''' Filled zero-based from table rows 1..OD.numpoints, with X = depth of cut and Y = feed speed.
    ''' Slots past numpoints keep whatever an earlier run left there.
    ''' </summary>
    Public Points_Array1(500) As PointF

    ''' <summary>
    ''' Takes the band-saw design path when that menu item is checked; otherwise it computes and
    ''' shows the full results.
    ''' </summary>
    Public Sub Results()

        If frmMain.menuDesignBandSaw.Checked Then

            DetermineVariDesignVariables()

        Else

            ComputeAndDisplayResults()

        End If

    End Sub

    Public Sub DetermineVariDesignVariables()

    End Sub

    ''' <summary>
    ''' Computes saw speed, tooth-bite limits, feed limits and depth limits in that order, because
    ''' each step feeds the next. It then builds the depth/feed/bite table, computes horsepower and
    ''' rebuilds frmResults.txtResults from scratch.
    ''' </summary>
    Private Sub ComputeAndDisplayResults()

        ' ReDim without Preserve discards the previous run's rows, so stale table entries and
        ' comments do not carry over.
        ReDim OD.depth_cut(30)
        ReDim OD.f_g(30)
        ReDim OD.tooth_bite(30)
        ReDim OD.comment(30)
        diameter_rule = False

        Dim row, col, index As Integer
        Dim sg As Single
        'Find optimum combinations of thickness (t_max) and depth of cut (d_min)
        'Find optimum combination of thickness (t_min) and depth of cut (d_max)
        With frmData
            If strOption = "mod_band" Then
                If ID.surface_speed = 0 Then
                    ' Converts the wheel diameter from inches to feet, so c is the rim speed in
                    ' ft/min. A 60 in wheel at 500 RPM gives pi*5*500 ≈ 7854. A surface speed of 0
                    ' means "derive it from the wheel".
                    OD.c = 3.141592654 * (ID.wheel_diam / 12) * ID.RPM
                Else
                    OD.c = ID.surface_speed
                End If
            ElseIf strOption = "mod_circular" Then
                OD.c = 3.141592654 * (ID.saw_diameter / 12) * ID.RPM
            End If

            s = (ID.k - ID.thickness) / 2

            If strOption = "mod_band" Then
                OD.t_max = ID.thickness
            ElseIf strOption = "mod_circular" Then
                ' A circular saw uses a fixed maximum bite of 0.125 in rather than the blade
                ' thickness.
                OD.t_max = 0.125
            End If
            OD.t_min = s
            cw("*******  s = " & s)
            cw("*******  t_min = " & OD.t_min)

            ' Feed speed is bite * c / p, so the larger bite gives the faster feed. For example,
            ' t_max 0.06, c 7854 and p 1.75 give f_max ≈ 269.
            OD.f_max = OD.t_max * OD.c / ID.p
            OD.f_min = OD.t_min * OD.c / ID.p
            ' Ideal minimum bite, 10% above the side clearance; it feeds the footnote printed by
            ' DisplayIdealResults.
            OD.t_min2 = 1.1 * s
            OD.f_min2 = OD.t_min2 * OD.c / ID.p

            If strOption = "mod_band" Then
                ' The depth-of-cut formula is the inverse of F. Depth falls as feed rises, so
                ' d_max comes from f_min and d_min from f_max. The band saw adds 0.75*p here,
                ' while the circular saw adds a constant 3.
                OD.d_max = 0.7 * ID.a * OD.c / (ID.p * OD.f_min) + 0.75 * ID.p
                OD.d_min = 0.7 * ID.a * OD.c / (ID.p * OD.f_max) + 0.75 * ID.p
                OD.d_max2 = 0.7 * ID.a * OD.c / (ID.p * OD.f_min2) + 0.75 * ID.p
            ElseIf strOption = "mod_circular" Then
                OD.d_max = 0.7 * ID.a * OD.c / (ID.p * OD.f_min) + 3
                OD.d_min = 0.7 * ID.a * OD.c / (ID.p * OD.f_max) + 3
                OD.d_max2 = 0.7 * ID.a * OD.c / (ID.p * OD.f_min2) + 3

                ' Caps d_max at 45% of the saw diameter (20 in gives 9 in). It then inverts the
                ' same formulas to pull f_min and t_min back into agreement with the cap. The flag
                ' suppresses the asterisk and the ideal-results footnote.
                If OD.d_max > 0.45 * ID.saw_diameter Then
                    'Apply diameter rule
                    OD.d_max = 0.45 * ID.saw_diameter
                    OD.f_min = 0.7 * ID.a * OD.c / (ID.p * (OD.d_max - 3))
                    OD.t_min = ID.p * OD.f_min / OD.c
                    diameter_rule = True
                End If
            End If

            'Find integer depths of cut 
            row = 1
            ' col runs 1..25 while index walks the integer depths 6..30.
            For col = 1 To (d_ub - d_lb + 1)
                index = d_lb + col - 1

                ' Inserts the exact d_min (or d_max) row just before the first integer above it;
                ' for example, d_min = 7.4 lands before the row for 8. The comparisons are strict,
                ' so an integer-valued limit gets no extra row. Values below 5 or above 30 get
                ' none either. Because of ElseIf, when both limits fall in the same interval, only
                ' d_min is inserted.
                If index - 1 < OD.d_min And OD.d_min < index Then
                    OD.depth_cut(row) = OD.d_min
                    ' F(d_min) gives back f_max because F inverts the depth formula; the bite is
                    ' therefore set directly to t_max.
                    OD.f_g(row) = F(OD.d_min)
                    OD.tooth_bite(row) = OD.t_max
                    OD.comment(row) = ""
                    row = row + 1
                ElseIf index - 1 < OD.d_max And OD.d_max < index Then
                    OD.depth_cut(row) = OD.d_max
                    OD.f_g(row) = F(OD.d_max)
                    OD.tooth_bite(row) = OD.t_min
                    OD.comment(row) = ""
                    row = row + 1
                End If

                OD.depth_cut(row) = index
                OD.f_g(row) = F(index)
                ' The bite is recovered from the feed with t = p*f/c and flagged against the
                ' limits. A row within the limits keeps a Nothing comment, which concatenates as
                ' empty text.
                OD.tooth_bite(row) = ID.p * OD.f_g(row) / OD.c
                If OD.tooth_bite(row) > OD.t_max Then
                    OD.comment(row) = "overbite"
                ElseIf OD.tooth_bite(row) < OD.t_min Then
                    OD.comment(row) = "underbite"
                End If
                row = row + 1

            Next

            ' row was advanced after the last write, so row - 1 is the count of filled rows.
            OD.numpoints = row - 1

            For col = 1 To OD.numpoints
                Points_Array1(col - 1).X = OD.depth_cut(col)
                Points_Array1(col - 1).Y = OD.f_g(col)
            Next col

            'compute horsepower
            If frmData.radWoodSpecies.Checked Then
                'use specific gravity of selected wood species
                sg = sgArray(ID.SpeciesIndex)
            Else
                'use specific gravity entered by user
                sg = ID.sp_gr
            End If

            ' Horsepower is evaluated at the maximum-feed point (t_max, d_min, f_max), with OD.HP
            ' passed as the last argument; the displays below read OD.HP.
            ComputeHorsePower(sg, OD.t_max, ID.k, OD.d_min, OD.f_max, OD.HP)
        End With

        'Output is first stored in txtResults

        With frmResults
            ' This plain assignment replaces any earlier report; every later line appends.
            ' DisplayHorsePower must run after the summary and before the table header.
            .txtResults.Text = " Saw speed (ft/min): .............. " & Format((OD.c), "###,###") & vbCrLf
            .txtResults.Text = .txtResults.Text & vbCrLf

            .txtResults.Text = .txtResults.Text & " Minimum tooth bite (in): ......... " & Format((OD.t_min), "##0.###")
            ' The asterisk points to the "*Ideally" footnote, so it appears only when that
            ' footnote will be printed.
            If Not diameter_rule Then
                .txtResults.Text = .txtResults.Text & "*" & vbCrLf
            Else
                .txtResults.Text = .txtResults.Text & vbCrLf
            End If

            .txtResults.Text = .txtResults.Text & " Maximum tooth bite (in): ......... " & Format((OD.t_max), "##0.##0") & vbCrLf
            .txtResults.Text = .txtResults.Text & " Minimum feed speed (ft/min): ..... " & Format((OD.f_min), "###.0") & vbCrLf
            .txtResults.Text = .txtResults.Text & " Maximum feed speed (ft/min): ..... " & Format((OD.f_max), "###.0") & vbCrLf
            .txtResults.Text = .txtResults.Text & " Minimum depth of cut (in): ....... " & Format((OD.d_min), "##.0") & vbCrLf
            .txtResults.Text = .txtResults.Text & " Maximum depth of cut (in): ....... " & Format((OD.d_max), "##.0") & vbCrLf
            .txtResults.Text = .txtResults.Text & vbCrLf

            DisplayHorsePower()

            .txtResults.Text = .txtResults.Text & " Depth of   Feed Speed     Tooth" & vbCrLf
            .txtResults.Text = .txtResults.Text & " Cut (in)   (ft/min)       Bite (in)" & vbCrLf
            .txtResults.Text = .txtResults.Text & " ------------------------------------------------" & vbCrLf

            For col = 1 To OD.numpoints
                .txtResults.Text = .txtResults.Text & _
                    num2str(OD.depth_cut(col), 1, 4) & _
                    num2str(OD.f_g(col), 3, 9) & _
                    num2str(OD.tooth_bite(col), 3, 9)
                .txtResults.Text = .txtResults.Text & "     " & OD.comment(col) & vbCrLf
            Next

            .txtResults.Text = .txtResults.Text & " ------------------------------------------------" & vbCrLf

            If Not diameter_rule Then
                DisplayIdealResults()
            End If

        End With

        ' Observations are appended only when some exist. This call also computes FS, which
        ' SaveObservations later prints.
        If NumObs > 0 Then
            ComputeAndDisplayObservations()
        End If


    End Sub

    ''' <summary>
    ''' Appends the alternative limits based on t_min2, computed before any diameter rule was
    ''' applied.
    ''' </summary>
    Private Sub DisplayIdealResults()

        Dim sav As FormResults = frmResults
        sav.txtResults.Text = sav.txtResults.Text & vbCrLf
        sav.txtResults.Text = sav.txtResults.Text & " *Ideally, minimum tooth bite is 10% greater than side clearance." & vbCrLf
        sav.txtResults.Text = sav.txtResults.Text & "  This situation would result in the following:" & vbCrLf & vbCrLf
        sav.txtResults.Text = sav.txtResults.Text & "    Minimum tooth bite (in): ......... " & Format(OD.t_min2, "##0.####") & vbCrLf
        sav.txtResults.Text = sav.txtResults.Text & "    Minimum feed speed (ft/min): ..... " & Format(OD.f_min2, "###.0") & vbCrLf
        sav.txtResults.Text = sav.txtResults.Text & "    Maximum depth of cut (in): ....... " & Format(OD.d_max2, "##.0") & vbCrLf

        sav = Nothing

    End Sub

    ''' <summary>
    ''' Appends to the existing text. The second line adds a 20% margin to OD.HP, which is labelled
    ''' with the maximum feed speed used to compute it.
    ''' </summary>
    Public Sub DisplayHorsePower()

        With frmResults
            .txtResults.Text = .txtResults.Text & " Horsepower at" & Format(OD.f_max, " ###.# ") & "ft/min feed speed: ............ " & Format(OD.HP, "#,###.0 ") & vbCrLf
            .txtResults.Text = .txtResults.Text & " Horsepower plus 20% at" & Format(OD.f_max, " ###.# ") & "ft/min feed speed: ... " & Format((1.2 * OD.HP), "#,###.0 ") & vbCrLf
            .txtResults.Text = .txtResults.Text & vbCrLf
        End With

    End Sub

    Public Sub ComputeAndDisplayObservations()

        Dim obs As Integer

        For obs = 1 To NumObs
            ' Feed speed in ft/min from piece length (ft) and elapsed seconds; 12 ft in 4 s gives
            ' 180.
            FS(obs) = 60 * WP_length(obs) / seconds(obs)
        Next

        With frmResults
            .txtResults.Text = .txtResults.Text & vbCrLf
            .txtResults.Text = .txtResults.Text & vbCrLf
            .txtResults.Text = .txtResults.Text & "            Feed Speed and Depth of Cut Observations" & vbCrLf
            .txtResults.Text = .txtResults.Text & "            ----------------------------------------" & vbCrLf
            .txtResults.Text = .txtResults.Text & vbCrLf

            .txtResults.Text = .txtResults.Text & " Observation    Length of     Depth of               Feed Speed" & vbCrLf
            .txtResults.Text = .txtResults.Text & " No.            Piece (ft)    Cut (in)    Seconds    (ft/min)  " & vbCrLf
            .txtResults.Text = .txtResults.Text & " --------------------------------------------------------------" & vbCrLf

            For obs = 1 To NumObs
                .txtResults.Text = .txtResults.Text & _
                    num2str(obs, 0, 4) & _
                    num2str(WP_length(obs), 3, 14) & _
                    num2str(DOC(obs), 3, 10) & _
                    num2str(seconds(obs), 3, 7) & _
                    num2str(FS(obs), 3, 9) & _
                    vbCrLf
            Next

        End With

    End Sub

    Public Sub ComputeCircularSawVariables()

    End Sub


    ''' <summary>
    ''' Writes the same report as the screen to a file the caller has opened under FileNumber. It
    ''' reads only OD and the observation arrays, so a results computation must run first.
    ''' </summary>
    Public Sub SaveResults(ByVal FileNumber As Integer)

        Dim col As Integer

        PrintLine(FileNumber, " Saw speed (ft/min) ............. " & Format((OD.c), "##,###"))
        'print minimum tooth bite parameter
        If Not diameter_rule Then
            ' In this format string the trailing "*" is a literal character, giving the same
            ' footnote marker as on screen.
            PrintLine(FileNumber, " Minimum tooth bite (in) ........ " & Format(OD.t_min, "##0.###*"))
        Else
            PrintLine(FileNumber, " Minimum tooth bite (in) ........ " & Format(OD.t_min, "##0.###"))
        End If
        PrintLine(FileNumber, " Maximum tooth bite (in) ........ " & Format((OD.t_max), "##0.##0"))
        PrintLine(FileNumber, " Minimum feed speed (ft/min) .... " & Format(OD.f_min, "###.0"))

        PrintLine(FileNumber, " Maximum feed speed (ft/min) .... " & Format(OD.f_max, "###.0"))
        PrintLine(FileNumber, " Minimum depth of cut (in) ...... " & Format((OD.d_min), "###.0"))
        PrintLine(FileNumber, " Maximum depth of cut (in) ...... " & Format((OD.d_max), "###.0"))
        PrintLine(FileNumber)

        PrintLine(FileNumber, " Horsepower at" & Format(OD.f_max, " ###.#") & " ft/min feed speed: ............ " & Format(OD.HP, "#,###.0"))
        PrintLine(FileNumber, " Horsepower plus 20% at" & Format(OD.f_max, " ###.#") & " ft/min feed speed: ... " & Format((1.2 * OD.HP), "#,###.0"))
        
        PrintLine(FileNumber)

        PrintLine(FileNumber)

        PrintLine(FileNumber, " Depth of   Feed Speed     Tooth")
        PrintLine(FileNumber, " Cut (in)   (ft/min)       Bite (in)")
        PrintLine(FileNumber, " ------------------------------------------------")

        For col = 1 To OD.numpoints
            ' Unlike the screen version, each table line here starts with an extra space.
            PrintLine(FileNumber, " " & _
                num2str(OD.depth_cut(col), 1, 4) & _
                num2str(OD.f_g(col), 3, 9) & _
                num2str(OD.tooth_bite(col), 3, 9) & "     " & OD.comment(col))
        Next
        PrintLine(FileNumber, " ------------------------------------------------")

        PrintLine(FileNumber)

        If Not diameter_rule Then
            PrintIdealResults(FileNumber)
        End If
        PrintLine(FileNumber)
        PrintLine(FileNumber)
        PrintLine(FileNumber)

        ' SaveObservations prints FS but does not compute it, so it depends on
        ' ComputeAndDisplayObservations having run earlier.
        If NumObs > 0 Then
            SaveObservations(FileNumber)
        End If

    End Sub

    Private Sub PrintIdealResults(ByVal FileNumber As Integer)

        PrintLine(FileNumber, " *Ideally, minimum tooth bite is 10% greater than side clearance.")
        PrintLine(FileNumber, "  This situation would result in the following:")
        PrintLine(FileNumber)
        PrintLine(FileNumber, "    Minimum tooth bite (in): ......... " & Format(OD.t_min2, "##0.####"))
        PrintLine(FileNumber, "    Minimum feed speed (ft/min): ..... " & Format(OD.f_min2, "###.0"))
        PrintLine(FileNumber, "    Maximum depth of cut (in): ....... " & Format(OD.d_max2, "##.0"))

    End Sub

    ''' <summary>
    ''' Prints the observation table from WP_length, DOC, seconds and FS, in the same column layout
    ''' as the screen version.
    ''' </summary>
    Public Sub SaveObservations(ByVal FileNumber As Integer)

        Dim obs As Integer

        PrintLine(FileNumber, " Feed Speed and Depth of Cut Observations")
        PrintLine(FileNumber, " ----------------------------------------")
        PrintLine(FileNumber)

        PrintLine(FileNumber, " Observation    Length of     Depth of               Feed Speed")
        PrintLine(FileNumber, " No.            Piece (ft)    Cut (in)    Seconds    (ft/min)  ")
        PrintLine(FileNumber, " --------------------------------------------------------------")

        For obs = 1 To NumObs
            PrintLine(FileNumber, _
                    num2str(obs, 0, 4) & _
                    num2str(WP_length(obs), 3, 14) & _
                    num2str(DOC(obs), 3, 10) & _
                    num2str(seconds(obs), 3, 7) & _
                    num2str(FS(obs), 3, 9))
        Next

    End Sub

    ''' <summary>
    ''' Feed speed for a depth d, the inverse of the depth formula: f = 0.7*a*c / (p*(d - offset)).
    ''' For a circular saw with a=1, c=6000, p=2 and d=9, f = 4200/12 = 350. For any other
    ''' strOption, F returns the default 0.
    ''' </summary>
    Private Function F(ByVal d As Single) As Single

        If strOption = "mod_band" Then
            F = 0.7 * ID.a * OD.c / (ID.p * (d - 0.75 * ID.p))
        ElseIf strOption = "mod_circular" Then
            F = 0.7 * ID.a * OD.c / (ID.p * (d - 3))
        End If

    End Function


End Module
End Namespace
