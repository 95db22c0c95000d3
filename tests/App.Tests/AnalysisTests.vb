''' <summary>
''' Runs full band and circular saw analyses from the default entries and checks the text report,
''' the graph window and the state of the data form. Calculate acts as a toggle. A successful run
''' disables the inputs, enables printing and relabels the button Modify. A second press closes the
''' results and graph windows and restores Calculate. The expected figures follow from the harness's
''' Band and Circular entries, so changing those entries changes the numbers asserted here.
''' </summary>
Public Class AnalysisTests
    <Fact>
    Public Sub BandSawBySurfaceSpeedShowsResultsAndGraph()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Assert.Equal("0.065", frmData.txtThickness.Text)
            Calculate()
            Assert.Equal("Modify", frmData.btnCalculate.Text)
            Assert.False(frmData.txtGulletArea.Enabled)
            Assert.True(frmMain.menuPrint.Enabled)
            Dim text As String = frmResults.txtResults.Text
            Assert.Contains(" Saw speed (ft/min): .............. 10,000", text)
            Assert.Contains(" Minimum tooth bite (in): ......... 0.03*", text)
            Assert.Contains(" Maximum feed speed (ft/min): ..... 371.4", text)
            Assert.Contains(" Minimum depth of cut (in): ....... 12.1", text)
            Assert.Contains(" Maximum depth of cut (in): ....... 24.6", text)
            Assert.Contains("ft/min feed speed: ............ 71.6", text)
            Assert.Contains("    Minimum tooth bite (in): ......... 0.033", text)
            Assert.True(GraphShows(Drawing.Color.Blue))
            ' The curve, in the colour scheme's brown, runs to the last depth, 30 in.
            Dim thirty As Label = frmLineGraph.Controls.OfType(Of Label)().First(Function(l) l.Text = "30")
            ' The probe column is 3 px left of the centre of the 30 axis label, so the brown pixel
            ' must be found at the far end of the depth axis and not only somewhere on the chart.
            Assert.True(GraphShows(Drawing.ColorTranslator.FromOle(RGB(103, 89, 73)), thirty.Left + thirty.Width \ 2 - 3))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub BandSawByRpmAndWheelDiameterTakesItsSpeedFromTheWheel()
        StartSets()
        Try
            ' With surface speed blanked, the speed comes from the wheel alone: π × 60 in × 600
            ' RPM / 12 ≈ 9,425 ft/min, and the maximum feed falls in proportion from 371.4 to
            ' 350.1.
            NewAnalysis(frmMain.menuModifyBandSaw, Band, "txtSurfaceSpeed", "", "txtRPM", "600", "txtWheelDiameter", "60")
            Calculate()
            Assert.Contains(" Saw speed (ft/min): .............. 9,425", frmResults.txtResults.Text)
            Assert.Contains(" Maximum feed speed (ft/min): ..... 350.1", frmResults.txtResults.Text)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub CircularSawDeeperThanTheDiameterRuleIsCapped()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyCircularSaw, Circular)
            Calculate()
            Dim text As String = frmResults.txtResults.Text
            ' The 48 in default falls under the diameter rule, so the maximum depth is capped at
            ' 21.6 in, the minimum bite line ends without its asterisk, and no "Ideally" footnote
            ' is printed.
            Assert.True(diameter_rule)
            Assert.Contains(" Maximum depth of cut (in): ....... 21.6", text)
            Assert.Contains(" Minimum feed speed (ft/min): ..... 101.6", text)
            Assert.Contains(" Minimum tooth bite (in): ......... 0.056" & vbCrLf, text)
            Assert.DoesNotContain("Ideally", text)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub ModifyClosesTheWindowsAndCalculateGivesNewResults()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            ' The windows are held in locals because the next Calculate is the Modify press that
            ' must dispose these particular ones.
            Dim results As Form = frmResults, graph As Form = frmLineGraph
            Calculate()
            Assert.True(results.IsDisposed AndAlso graph.IsDisposed)
            Assert.Equal("Calculate", frmData.btnCalculate.Text)
            Assert.True(frmData.txtGulletArea.Enabled)
            ' Gauge 15 is set after Modify has re-enabled the inputs, and the next run must
            ' reflect it with a maximum bite of 0.072.
            Enter({"scrollGauge", "15"})
            Calculate()
            Assert.Contains(" Maximum tooth bite (in): ......... 0.072", frmResults.txtResults.Text)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub MouseOverTheChartAreaShowsDepthAndFeed()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            Dim labels = frmLineGraph.Controls.OfType(Of Label)()
            Dim ten As Label = labels.First(Function(l) l.Text = "10"), fiveHundred As Label = labels.First(Function(l) l.Text = "500")
            ' The cursor is placed where the 10 label of the depth axis meets the 500 label of the
            ' feed axis, so the readout should be about (10, 500) and must fit inside the client
            ' area.
            Cursor.Position = frmLineGraph.PointToScreen(New Drawing.Point(ten.Left + ten.Width \ 2, fiveHundred.Top + fiveHundred.Height \ 2))
            DisplayCoordinates(frmLineGraph)
            ' The label reads "(x, y) = (a,b)"; stripping the prefix and the closing parenthesis
            ' leaves the two numbers to split on the comma.
            Dim xy As String() = frmLineGraph.lblXY_values.Text.Replace("(x, y) = (", "").TrimEnd(")"c).Split(","c)
            Assert.InRange(CDbl(xy(0)), 9.8, 10.2)
            Assert.InRange(CDbl(xy(1)), 495, 505)
            Assert.True(frmLineGraph.lblXY_values.Bottom <= frmLineGraph.ClientSize.Height)
        Finally
            StopSets()
        End Try
    End Sub
End Class
