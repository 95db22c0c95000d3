''' <summary>
''' Checks the input rules and arithmetic helpers of the analysis: validation on the band and
''' circular saw data forms, the depth table and its bite marks, the refusal of two speed sources,
''' horsepower interpolation in the cutting-energy table, and number formatting. Each window test
''' starts SETS through the harness and opens a new analysis with the shared Band or Circular
''' entries plus the changes under test. It disposes everything in Finally so that the next test
''' starts fresh. Replies to modal boxes are queued with Answer before the step that raises them,
''' and Messages then holds the text of each box answered.
''' </summary>
Public Class AnalysisRulesTests
    ''' <summary>
    ''' Each case changes one entry in a set that is otherwise valid, so the expected message is the
    ''' first check to fail; the kerf case 0.065 equals the plate thickness of gauge 16 and is
    ''' refused, while the txtSG 0.9 case shows that the top of the range is accepted with no box at
    ''' all.
    ''' </summary>
    <Theory>
    <InlineData("b", "txtGulletArea", "", "Error: invalid gullet area.")>
    <InlineData("b", "txtThickness", "-1", "Error: invalid plate thickness.")>
    <InlineData("b", "txtKerf", "x", "Error: invalid saw kerf.")>
    <InlineData("b", "txtPitch", "", "Error: invalid saw pitch.")>
    <InlineData("b", "txtRPM", "600", "Error: invalid saw speed data.")>
    <InlineData("b", "txtSurfaceSpeed", "", "Error: invalid saw speed data.")>
    <InlineData("b", "txtKerf", "0.065", "Error: saw kerf must be larger than plate thickness.")>
    <InlineData("b", "txtKerf", "0.2", "Error: Maximum tooth bite is less than the minimum tooth bite.")>
    <InlineData("b", "radWoodSpecies", "False", "Error: wood species or specific gravity not specified.")>
    <InlineData("b", "cmbWoodSpecies", "Hardwoods", "Error: wood species not selected.")>
    <InlineData("c", "txtNumTeeth", "0", "Error: invalid number of teeth.")>
    <InlineData("c", "txtSawDiameter", "", "Error: invalid saw diameter.")>
    <InlineData("c", "txtRPM", "", "Error: invalid RPM.")>
    <InlineData("c", "txtSG", "", "Error: specific gravity not entered.")>
    <InlineData("c", "txtSG", "0.95", "Error: specific gravity must be within the range of 0.3 to 0.9.")>
    <InlineData("c", "txtSG", "0.9", Nothing)>
    Public Sub DataErrorShowsTheFirstFaultOnly(saw As String, field As String, value As String, message As String)
        StartSets()
        Try
            ' The saw letter picks both the File > New item and the matching base entries, so
            ' field and value act as a single override on top of them.
            NewAnalysis(If(saw = "b", frmMain.menuModifyBandSaw, frmMain.menuModifyCircularSaw), If(saw = "b", Band, Circular), field, value)
            If message Is Nothing Then
                Assert.False(frmData.DataError())
                Assert.Empty(Messages)
            Else
                ' OK is queued before DataError runs because the error box is modal and would
                ' block the call; Single then proves that checking stopped at one message.
                Answer("OK")
                Assert.True(frmData.DataError())
                Assert.StartsWith(message, Messages.Single())
            End If
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub BandSawWithBothSpeedsIsRefused()
        StartSets()
        Try
            ' RPM and wheel diameter are added while the base entries still hold surface speed
            ' 10000, so both ways of giving the speed are set at once.
            NewAnalysis(frmMain.menuModifyBandSaw, Band, "txtRPM", "600", "txtWheelDiameter", "60")
            Answer("OK")
            Calculate()
            Assert.Equal("Error: invalid saw speed data - enter either surface speed OR RPM/wheel diamater.", Messages.Single())
            ' A refused run leaves the button reading &Calculate, whereas a successful run
            ' relabels it Modify.
            Assert.Equal("&Calculate", frmData.btnCalculate.Text)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub CircularSawWithinTheDiameterRuleKeepsItsDepthAndFootnote()
        StartSets()
        Try
            ' A 72 in saw with 54 teeth stays outside the diameter rule, unlike the 48 in default,
            ' which is capped.
            NewAnalysis(frmMain.menuModifyCircularSaw, Circular, "txtSawDiameter", "72", "txtNumTeeth", "54")
            Calculate()
            Assert.False(diameter_rule)
            ' Without the cap, t_min must equal half of ID.k minus ID.thickness to 5 places, and
            ' the footnote about side clearance is printed.
            Assert.Equal(OD.t_min, (ID.k - ID.thickness) / 2, 5)
            Assert.Contains(" *Ideally, minimum tooth bite is 10% greater than side clearance.", frmResults.txtResults.Text)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub DepthTableInsertsMinimumAndMaximumDepthRowsAndMarksBites()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            ' The band defaults give 27 depth rows, and the rows for d_min and d_max are among
            ' them.
            Assert.Equal(27, OD.numpoints)
            Dim depths = Enumerable.Range(1, OD.numpoints).Select(Function(i) OD.depth_cut(i)).ToList()
            ' IndexOf finds the first matching depth; the +1 turns the zero-based list index into
            ' the 1-based index of the depth_cut, tooth_bite and comment arrays.
            Dim dMin As Integer = depths.IndexOf(OD.d_min) + 1, dMax As Integer = depths.IndexOf(OD.d_max) + 1
            ' The grid depth after d_min is 13 and after d_max is 25, so each inserted row sits
            ' just before that grid depth; the bite at d_min is t_max and at d_max is t_min.
            Assert.Equal(13!, OD.depth_cut(dMin + 1))
            Assert.Equal(OD.t_max, OD.tooth_bite(dMin))
            Assert.Equal(25!, OD.depth_cut(dMax + 1))
            Assert.Equal(OD.t_min, OD.tooth_bite(dMax))
            For i As Integer = 1 To OD.numpoints
                ' Rows before d_min are overbite and rows after d_max are underbite; d_min, d_max
                ' and the rows between them carry no mark, and a Nothing comment counts as empty.
                Dim expected As String = If(i < dMin, "overbite", If(i > dMax, "underbite", ""))
                Assert.Equal(expected, If(OD.comment(i), ""))
            Next
        Finally
            StopSets()
        End Try
    End Sub

    ''' <summary>
    ''' Each case gives the lower table cell (row, col) and the fractions of the way to the next row
    ''' and column, and the test interpolates by hand; in the third case both fractions are 1, so
    ''' the value comes from row 30 and column 7 alone.
    ''' </summary>
    <Theory>
    <InlineData(0.65!, 0.045!, 4, 4, 0.5!, 0.5!)>
    <InlineData(0.6!, 0.065!, 6, 4, 0.5!, 0!)>
    <InlineData(0.9!, 0.3!, 29, 6, 1.0!, 1.0!)>
    <InlineData(0.6!, 0.265!, 26, 4, 0.5!, 0!)>
    Public Sub ComputeHorsePowerInterpolatesTheCuttingEnergyTable(sg As Single, t As Single, row As Integer, col As Integer, fracT As Single, fracSg As Single)
        ' StartSets reads the cutting-energy file into CuttingEnergy, and stopping at once leaves
        ' the table for this calculation, which needs no window.
        StartSets()
        StopSets()
        Dim low As Single = CuttingEnergy(row, col) + fracSg * (CuttingEnergy(row, col + 1) - CuttingEnergy(row, col))
        Dim high As Single = CuttingEnergy(row + 1, col) + fracSg * (CuttingEnergy(row + 1, col + 1) - CuttingEnergy(row + 1, col))
        Dim HP As Single
        ComputeHorsePower(sg, t, 0.125, 16, 400, HP)
        ' The bilinear value is scaled by 0.125 × 16 × 400 / 144 ≈ 5.556, so with fracT 0.5 HP is
        ' that factor times the midpoint of low and high.
        Assert.Equal((low + fracT * (high - low)) * 0.125 * 16 * 400 / 144, HP, 3)
    End Sub

    ''' <summary>
    ''' post is the number of decimals and pre the width of the integer part padded with spaces, so
    ''' 2.5 with 2 and 4 gives "   2.50"; halves round up (2.5 to 3), carries reach the integer
    ''' (2.99996 to 3.0000), and negative decimals give "error".
    ''' </summary>
    <Theory>
    <InlineData(2.98766, 4, 0, "2.9877")>
    <InlineData(2.12996, 4, 0, "2.1300")>
    <InlineData(2.99996, 4, 0, "3.0000")>
    <InlineData(2.5, 3, 0, "2.500")>
    <InlineData(7.0, 2, 0, "7.00")>
    <InlineData(2.5, 0, 0, "3")>
    <InlineData(2.5, 2, 4, "   2.50")>
    <InlineData(2.5, -1, 0, "error")>
    Public Sub Num2strRoundsHalvesUpAndPads(x As Double, post As Integer, pre As Integer, expected As String)
        Assert.Equal(expected, num2str(x, post, pre))
    End Sub
End Class
