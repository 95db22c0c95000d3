Imports System.Drawing.Printing

''' <summary>
''' Exercises the File menu: saving input and opening it again, saving the results report, writing
''' page settings on exit and reading them back, refusing wrong extensions, and the prompts to save
''' unsaved changes. File dialogs and message boxes are answered through the harness, with replies
''' queued before the menu click that raises them. xUnit makes a new instance for each test, so each
''' test gets its own empty temporary folder in Dir. Most tests check both what is on disk and what
''' the main window shows, such as its title and whether Close is enabled.
''' </summary>
Public Class FilesTests
    Private ReadOnly Dir As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName

    ''' <summary>What a data form control holds, as the entries list gives it.</summary>
    Private Function Entry(name As String) As String
        ' Find also searches nested containers; the first match is taken, as it is when Enter sets
        ' the value.
        Dim c As Control = frmData.Controls.Find(name, True)(0)
        ' Radio buttons are read as True or False and combo boxes by their selected item, the same
        ' forms that the Band and Circular arrays use, so each pair can be compared directly.
        If TypeOf c Is RadioButton Then Return CType(c, RadioButton).Checked.ToString()
        If TypeOf c Is ComboBox Then Return CType(c, ComboBox).SelectedItem
        Return c.Text
    End Function

    <Theory>
    <InlineData("b")>
    <InlineData("c")>
    Public Sub SaveInputAsThenOpenGivesBackTheEntries(saw As String)
        Dim entries As String() = If(saw = "b", Band, Circular)
        Dim path As String = IO.Path.Combine(Dir, "saw.sets")
        StartSets()
        Try
            NewAnalysis(If(saw = "b", frmMain.menuModifyBandSaw, frmMain.menuModifyCircularSaw), entries)
            ' One observation is set straight into the shared 1-based arrays, so the round trip
            ' through the file covers observations too.
            NumObs = 1 : WP_length(1) = 16 : DOC(1) = 10 : seconds(1) = 8
            ' The path answers the Save As dialog that the next click opens.
            Answer(path)
            frmMain.menuSaveAs.PerformClick()
            Assert.Equal("SETS - " & path, frmMain.Text)
            ' Close clears the analysis: the item disables itself and NumObs returns to 0, so
            ' every value checked after Open must come from the file.
            frmMain.menuClose.PerformClick()
            Assert.False(frmMain.menuClose.Enabled)
            Assert.Equal(0, NumObs)

            Answer(path)
            frmMain.menuOpen.PerformClick()
            Assert.Equal("SETS - " & path, frmMain.Text)
            Assert.Contains(If(saw = "b", "Band", "Circular"), frmData.Text)
            ' The entries are name and value pairs, so stepping by 2 compares each reopened
            ' control with the value that was saved.
            For i As Integer = 0 To entries.Length - 1 Step 2
                Assert.Equal(entries(i + 1), Entry(entries(i)))
            Next
            Assert.Equal(1, NumObs)
            Assert.Equal({16!, 10, 8}, {WP_length(1), DOC(1), seconds(1)})
            Assert.Empty(Messages)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub SaveResultsWritesTheHeaderAndTheResults()
        Dim path As String = IO.Path.Combine(Dir, "results.txt")
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            Answer(path)
            frmMain.menuSaveResults.PerformClick()
            Dim text As String = IO.File.ReadAllText(path)
            Assert.Contains(" SAW ENGINEERING AND TROUBLESHOOTING SOFTWARE (SETS)", text)
            Assert.Contains(" Saw type ....................... band", text)
            Assert.Contains(" Species ........................ Oak, white  (sp. gr. = 0.60)", text)
            Assert.Contains(" Maximum depth of cut (in) ...... 24.6", text)
            Assert.Contains(" *Ideally, minimum tooth bite is 10% greater than side clearance.", text)
        Finally
            StopSets()
        End Try
    End Sub

    ''' <summary>
    ''' Exit writes Options.txt into the test folder and disposes the main window, so no StopSets is
    ''' needed; SetDefaultPageSettings then reads the file back into LibPrint.CurrentPageSettings,
    ''' and Finally deletes the file so that it does not reach later tests.
    ''' </summary>
    <Fact>
    Public Sub ExitWritesThePageSettingsThatTheNextStartReads()
        StartSets()
        Try
            LibPrint.CurrentPageSettings.Landscape = True
            LibPrint.CurrentPageSettings.Margins = New Margins(100, 90, 80, 70)
            frmMain.menuExit.PerformClick()
            Assert.True(frmMain.IsDisposed)
            SetDefaultPageSettings()
            Assert.True(LibPrint.CurrentPageSettings.Landscape)
            Assert.Equal(New Margins(100, 90, 80, 70), LibPrint.CurrentPageSettings.Margins)
        Finally
            IO.File.Delete(IO.Path.Combine(Folder, "Options.txt"))
        End Try
    End Sub

    <Theory>
    <InlineData("S&ave Input As", "saw.txt", "Invalid file type. File must have .sets extension.")>
    <InlineData("&Open", "saw.txt", "Invalid file type. File must have .sets extension.")>
    <InlineData("Save &Results", "results.sets", "Invalid file type. Results file can not have .sets extension.")>
    Public Sub FileDialogsRefuseTheWrongExtension(menu As String, name As String, message As String)
        Dim path As String = IO.Path.Combine(Dir, name)
        ' For Open the file is written first, so that the dialog has an existing file to choose.
        If menu = "&Open" Then IO.File.WriteAllText(path, "saw type" & vbCrLf & "band saw" & vbCrLf)
        StartSets()
        Try
            If menu <> "&Open" Then NewAnalysis(frmMain.menuModifyBandSaw, Band) : Calculate()
            ' The wrong name goes to the dialog, OK answers the error box, and the dialog that is
            ' still open is then closed through its cancel button.
            Answer(path, "OK", New Action(Of Object)(Sub(dialog) Field(dialog, "cancelButton").PerformClick()))
            ' The item is found by its caption, & accelerator included, which is how the
            ' InlineData gives it.
            frmMain.menuFile.MenuItems.Cast(Of MenuItem)().First(Function(item) item.Text = menu).PerformClick()
            Assert.Equal(message, Messages.Single())
            Assert.Equal("", CurrentInputFile)
            ' Only the Open case created its file; the save cases must leave nothing on disk and
            ' set no input file.
            Assert.Equal(menu = "&Open", IO.File.Exists(path))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub ChangesAreFoundAfterAnEditAndNotAfterASave()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Answer(IO.Path.Combine(Dir, "saw.sets"))
            frmMain.menuSaveAs.PerformClick()
            ' Right after Save As, proceed_with_action lets the action go ahead without asking;
            ' after the kerf edit it asks, and Cancel makes it return False and leaves no TSF-
            ' file in the program folder.
            Assert.True(frmMain.proceed_with_action())
            Assert.Empty(Messages)
            Enter({"txtKerf", "0.13"})
            Answer("Cancel")
            Assert.False(frmMain.proceed_with_action())
            Assert.Equal("Do you want to save the changes you made to saw.sets?", Messages.Single())
            Assert.Empty(IO.Directory.GetFiles(Folder, "TSF-*"))
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub CloseAsksToSaveWhenTheSavedFileIsGoneAndStaysOpenWhenTheSaveFails()
        Dim gone As String = IO.Directory.CreateDirectory(IO.Path.Combine(Dir, "gone")).FullName
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Answer(IO.Path.Combine(gone, "saw.sets"))
            frmMain.menuSaveAs.PerformClick()
            ' The folder of the saved file is deleted, so answering Yes at the first Close cannot
            ' save there and the analysis stays open; the second Close asks again and No closes
            ' it, which gives two identical messages.
            IO.Directory.Delete(gone, True)
            Enter({"txtKerf", "0.13"})
            Answer("Yes", "No")
            frmMain.menuClose.PerformClick()
            Assert.True(frmMain.menuClose.Enabled)
            frmMain.menuClose.PerformClick()
            Assert.False(frmMain.menuClose.Enabled)
            Assert.Equal(Enumerable.Repeat("Do you want to save the changes you made to saw.sets?", 2), Messages)
        Finally
            StopSets()
            ' Finally also deletes a file of this fixed name from the program folder.
            IO.File.Delete(IO.Path.Combine(Folder, "TSF-89w36g54###.txt"))
        End Try
    End Sub

    <Theory>
    <InlineData("Yes", True, False)>
    <InlineData("No", False, False)>
    <InlineData("Cancel", False, True)>
    Public Sub CloseAsksToSaveNewEntries(reply As String, saved As Boolean, stillOpen As Boolean)
        Dim path As String = IO.Path.Combine(Dir, "saw.sets")
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            ' A new analysis has no file, so Close asks about the current input data; the path is
            ' queued only for Yes, which opens a save dialog, while No discards and Cancel leaves
            ' the data form open.
            Answer(If(saved, {reply, path}, {reply}))
            frmMain.menuClose.PerformClick()
            Assert.Equal("Do you want to save the current input data?", Messages.Single())
            Assert.Equal(saved, IO.File.Exists(path))
            Assert.Equal(stillOpen, frmMain.menuClose.Enabled)
            Assert.Equal(stillOpen, Not frmData.IsDisposed)
        Finally
            StopSets()
        End Try
    End Sub
End Class
