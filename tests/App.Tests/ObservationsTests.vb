''' <summary>
''' Covers the observations window, where workpiece length, depth of cut and seconds are entered in
''' a grid and, on OK, stored in NumObs and the 1-based arrays WP_length, DOC and seconds. While the
''' window is open, the data form's Observations and Calculate buttons are disabled; after OK, or
''' after closing the window, they are enabled again. Stored rows reach the report's observation
''' table and the graph as dark blue points. The tests also cover the dropping of incomplete rows,
''' row deletion, closing without OK, and entry under a culture that writes decimals with a comma.
''' </summary>
Public Class ObservationsTests
    ''' <summary>Opens the observations window and fills its rows: length, depth and seconds for each.</summary>
    Private Function OpenObservations(ParamArray rows()() As String) As DataTable
        frmData.btnObservations.PerformClick()
        Application.DoEvents()
        ' The grid is bound to a DataView, so values are written straight into its table; column 0
        ' holds the row number, which is why the three values go into columns 1 to 3.
        Dim table As DataTable = CType(frmObservations.grdOb.DataSource, DataView).Table
        For r As Integer = 0 To rows.Length - 1
            For c As Integer = 0 To 2
                table.Rows(r)(c + 1) = rows(r)(c)
            Next
        Next
        Return table
    End Function

    <Fact>
    Public Sub ObservationsReachTheResultsAndTheGraph()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            OpenObservations({"16", "10", "8"}, {"20", "18", "5"})
            Assert.False(frmData.btnObservations.Enabled OrElse frmData.btnCalculate.Enabled)
            frmObservations.btnOk.PerformClick()
            Application.DoEvents()
            Assert.True(frmData.btnObservations.Enabled AndAlso frmData.btnCalculate.Enabled)
            Assert.Equal(2, NumObs)
            Calculate()
            Dim text As String = frmResults.txtResults.Text
            Assert.Contains("Feed Speed and Depth of Cut Observations", text)
            ' The last column is length over seconds per minute: 16 / 8 × 60 = 120 and 20 / 5 × 60
            ' = 240.
            Assert.Contains("   1            16.000        10.000      8.000      120.000", text)
            Assert.Contains("   2            20.000        18.000      5.000      240.000", text)
            Assert.True(GraphShows(Drawing.Color.DarkBlue))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub GraphLeavesObservationsBeyondItsAxesAsEntered()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".txt")
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            ' Depth 40 and feed 50 / 2 × 60 = 1500 lie beyond the chart's axes, yet a dark blue
            ' pixel must still be drawn, and the saved report must keep the row as entered.
            OpenObservations({"50", "40", "2"})
            frmObservations.btnOk.PerformClick()
            Calculate()
            Assert.True(GraphShows(Drawing.Color.DarkBlue))
            Answer(path)
            frmMain.menuSaveResults.PerformClick()
            Assert.Contains("   1            50.000        40.000      2.000     1500.000", IO.File.ReadAllText(path))
        Finally
            StopSets()
            IO.File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub BandSawUnderACommaCultureKeepsTheFractions()
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE, the thickness must still show 0.065, the grid value 16.5 must be stored as
        ' 16.5, and the report must keep using points: 16.5 / 8 × 60 = 123.75.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Assert.Equal("0.065", frmData.txtThickness.Text)
            OpenObservations({"16.5", "10", "8"})
            frmObservations.btnOk.PerformClick()
            ' Reopening the window and pressing OK again sends the stored value through a second
            ' load and store before it is checked.
            frmData.btnObservations.PerformClick()
            frmObservations.btnOk.PerformClick()
            Assert.Equal(16.5!, WP_length(1))
            Calculate()
            Assert.Matches("12\.1 +371\.429 +0\.065", frmResults.txtResults.Text)
            Assert.Contains("   1            16.500        10.000      8.000      123.750", frmResults.txtResults.Text)
        Finally
            StopSets()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub OkDropsIncompleteRowsAndPacksTheRest()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            ' Rows 2 and 3 each lack one value and are dropped; row 4 moves up into slot 2, and
            ' slot 3, like the unused slot 0, stays 0.
            OpenObservations({"16", "10", "8"}, {"", "12", "5"}, {"12", "", "6"}, {"9", "14", "7"})
            frmObservations.btnOk.PerformClick()
            Assert.Equal(2, NumObs)
            Assert.Equal({0!, 16, 9, 0}, WP_length.Take(4))
            Assert.Equal({0!, 10, 14, 0}, DOC.Take(4))
            Assert.Equal({0!, 8, 7, 0}, seconds.Take(4))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteRowRemovesTheCurrentRowAndRenumbers()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Dim table As DataTable = OpenObservations({"16", "10", "8"}, {"12", "14", "6"}, {"9", "9", "9"})
            ' Index 1 is the second row; after the delete the grid still has 15 rows, numbered 1
            ' to 15, with the third row moved up and an empty row at the end.
            frmObservations.grdOb.CurrentRowIndex = 1
            frmObservations.btnDelete.PerformClick()
            Assert.Equal(15, table.Rows.Count)
            Assert.Equal(Enumerable.Range(1, 15).Select(Function(i) i.ToString()), table.Rows.Cast(Of DataRow)().Select(Function(r) r(0).ToString()))
            Assert.Equal({"16", "9", "", ""}, table.Rows.Cast(Of DataRow)().Take(3).Concat({table.Rows(14)}).Select(Function(r) r(1).ToString()))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub ClosingWithoutOkKeepsWhatWasStored()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            OpenObservations({"16", "10", "8"})
            frmObservations.btnOk.PerformClick()
            OpenObservations({"30", "30", "30"}, {"1", "1", "1"})
            ' Closing without OK discards the new rows: the single stored observation remains, and
            ' Calculate is enabled again.
            frmObservations.Close()
            Assert.Equal(1, NumObs)
            Assert.Equal(16!, WP_length(1))
            Assert.True(frmData.btnCalculate.Enabled)
        Finally
            StopSets()
        End Try
    End Sub
End Class
