Namespace SETS
''' <summary>
''' Works out cutting horsepower from a CuttingEnergy table looked up by specific gravity and by t.
''' </summary>
Module modHorsePower
    'Written in spring term 2006.
    'Simple subroutine to compute horsepower.

    'Inputs:
    '   sg - Specific gravity of material being machined
    '   t - Depth of cut
    '   k - keiffer factor
    '   d - ndepth of cut
    '   f - feed
    Public Sub ComputeHorsePower(ByVal sg As Single, ByVal t As Single, ByVal k As Single, ByVal d As Single, ByVal f As Single, ByRef HP As Single)
        ' The 30 passed below is the number of table rows searched for t; rows 1 to 30 must hold
        ' ascending t values in column 0.
        Dim P_s As Single
        Call Compute__P_s(sg, t, 30, P_s)

        'horsepower equals Power(hp) = PHI x Watts input to the motor
        HP = (P_s * k * d * f) / 144
    End Sub
    ''' <summary>
    ''' Bilinear interpolation: columns 1 to 7 step specific gravity by 0.1 from 0.3, and rows
    ''' bracket t using column 0.
    ''' </summary>
    Private Sub Compute__P_s(ByVal sg As Single, ByVal t As Single, ByVal NumRows As Integer, ByRef P_s As Single)
        Dim col_index As Integer, frac_of_sg As Single
        Dim row_index As Integer, frac_of_t As Single
        Dim i As Integer
        Dim P_s_1 As Single, P_s_2 As Single, P_s_3 As Single, P_s_4 As Single
        Dim P_s_12 As Single, P_s_34 As Single

        'sets col_index and frac_of_sg
        If 0.3 <= sg And sg < 0.4 Then
            col_index = 1
            ' Example: sg = 0.45 gives col_index 2 and frac_of_sg 0.5, halfway between the 0.4 and
            ' 0.5 columns.
            frac_of_sg = (sg - 0.3) / (0.1)
        ElseIf 0.4 <= sg And sg < 0.5 Then
            col_index = 2
            frac_of_sg = (sg - 0.4) / (0.1)
        ElseIf 0.5 <= sg And sg < 0.6 Then
            col_index = 3
            frac_of_sg = (sg - 0.5) / (0.1)
        ElseIf 0.6 <= sg And sg < 0.7 Then
            col_index = 4
            frac_of_sg = (sg - 0.6) / (0.1)
        ElseIf 0.7 <= sg And sg < 0.8 Then
            col_index = 5
            frac_of_sg = (sg - 0.7) / (0.1)
        ElseIf 0.8 <= sg And sg < 0.9 Or Format(10 * sg, "#") = "9" Then
            col_index = 6
            frac_of_sg = (sg - 0.8) / (0.1)
        End If

        'Sets values for row_index and frac_of_t
        For i = 1 To NumRows - 1
            ' Finds the row whose column 0 value is at or below t while the next row's is above
            ' it. A t equal to the last row's value matches no row here.
            If CuttingEnergy(i, 0) <= t And t < CuttingEnergy(i + 1, 0) Then
                row_index = i
                Exit For
            End If
        Next

        'Tests for case where t = .3.  Otherwise, i will be "out of range" as programmed.
        If row_index = 0 And Format(10 * t, "#") = "3" Then
            ' A t that matched no row and whose tenfold value rounds to 3 takes the last interval,
            ' rows 29 and 30.
            row_index = NumRows - 1
        End If

        'Computes frac_of_t
        frac_of_t = (t - CuttingEnergy(row_index, 0)) / (CuttingEnergy(row_index + 1, 0) - CuttingEnergy(row_index, 0))

        'Compute_P_s_i i=1...4.
        P_s_1 = CuttingEnergy(row_index, col_index)
        P_s_2 = CuttingEnergy(row_index, col_index + 1)
        P_s_3 = CuttingEnergy(row_index + 1, col_index)
        P_s_4 = CuttingEnergy(row_index + 1, col_index + 1)

        'Compute_P_s_ij  ij=12 or ij=34.
        P_s_12 = P_s_1 + frac_of_sg * (P_s_2 - P_s_1)
        ' P_s_12 interpolates across sg on the lower t row and P_s_34 on the upper row. Example:
        ' P_s_1 = 10, P_s_2 = 20 and frac_of_sg = 0.5 give P_s_12 = 15.
        P_s_34 = P_s_3 + frac_of_sg * (P_s_4 - P_s_3)

        'Computes P_s
        P_s = P_s_12 + frac_of_t * (P_s_34 - P_s_12)
    End Sub
End Module
End Namespace
