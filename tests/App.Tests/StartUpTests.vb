''' <summary>
''' Starts the application, then checks the loaded species and specific-gravity tables, the
''' cutting-energy grid and the main window's first state. The Finally block stops the application
''' whether or not an assertion fails.
''' </summary>
Public Class StartUpTests
    <Fact>
    Public Sub MainReadsTheDataFilesAndShowsTheMainWindowAsStage1LeavesIt()
        StartSets()
        Try
            Assert.Equal(27, SpeciesArray.Count)
            Assert.Equal("Hardwoods", SpeciesArray(0))
            ' The first species entry is a heading, and its specific-gravity entry is empty.
            Assert.Equal("", sgArray(0))
            Assert.Equal("0.60", sgArray(SpeciesArray.IndexOf("Oak, white")))
            Assert.Equal(0.01!, CuttingEnergy(1, 0))
            Assert.Equal(0.3!, CuttingEnergy(30, 0))
            ' In row 1, column 7 exceeds column 1; in column 4, row 30 is below row 1.
            Assert.True(CuttingEnergy(1, 1) < CuttingEnergy(1, 7) AndAlso CuttingEnergy(30, 4) < CuttingEnergy(1, 4))

            Assert.Equal("SETS", frmMain.Text)
            Assert.NotNull(frmMain.PictureBox1.Image)
            Assert.True(frmMain.PictureBox1.Visible)
            For Each item In {frmMain.menuNew, frmMain.menuOpen, frmMain.menuExit}
                Assert.True(item.Enabled, item.Text)
            Next
            For Each item In {frmMain.menuClose, frmMain.menuSave, frmMain.menuSaveAs, frmMain.menuSaveResults, frmMain.menuPageSetup, frmMain.menuPrintPreview, frmMain.menuPrint}
                ' The item text labels any failing assertion.
                Assert.False(item.Enabled, item.Text)
            Next
        Finally
            StopSets()
        End Try
    End Sub
End Class
