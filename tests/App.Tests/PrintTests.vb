Imports System.Drawing
Imports System.Drawing.Printing

''' <summary>
''' Prints the band saw report to a PDF printer and reads the result with the pdftotext and pdfinfo
''' command-line tools. It also checks the page setup and preview paths and the drawing of a report
''' page. PrintedText records which files the PDF folder already holds, runs the print, then polls
''' for a new non-empty PDF and feeds it to each tool in turn. The print and page setup dialogs are
''' driven by Actions that reach their buttons through Field. The last test draws a page into a
''' bitmap, with no printer, to check where rules and text land.
''' </summary>
Public Class PrintTests
    ''' <summary>
    ''' PrintedText looks for the printer's new output in this folder.
    ''' </summary>
    Private ReadOnly PdfFolder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")

    ''' <summary>Runs the print, waits for the PDF printer to write a new file, and returns what the tools (pdftotext -layout by default) read from it.</summary>
    Private Function PrintedText(print As Action, ParamArray tools() As String) As String
        Dim before As String() = If(IO.Directory.Exists(PdfFolder), IO.Directory.GetFiles(PdfFolder), {})
        print()
        ' 300 polls of 100 ms allow about 30 seconds before the timeout.
        For i As Integer = 1 To 300
            Threading.Thread.Sleep(100)
            Dim pdf As String = If(IO.Directory.Exists(PdfFolder), IO.Directory.GetFiles(PdfFolder, "*.pdf").Except(before).FirstOrDefault(), Nothing)
            ' Once the file has content, a further 500 ms passes before the tools read it, since
            ' the file may still be being written.
            If pdf IsNot Nothing AndAlso New IO.FileInfo(pdf).Length > 0 Then
                Threading.Thread.Sleep(500)
                Dim text As String = ""
                For Each tool As String In If(tools.Length = 0, {"pdftotext -layout {0} -"}, tools)
                    ' Each tool string is split at its first space into the program and an
                    ' argument format, where {0} becomes the quoted PDF path, so a path with
                    ' spaces passes as one argument.
                    Dim reader As Process = Process.Start(New ProcessStartInfo(tool.Split(" "c)(0), String.Format(tool.Substring(tool.IndexOf(" "c) + 1), """" & pdf & """")) With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    ' The output is read to the end before WaitForExit, so a full output pipe
                    ' cannot stall the tool.
                    text &= reader.StandardOutput.ReadToEnd()
                    reader.WaitForExit()
                Next
                Return text
            End If
        Next
        Throw New TimeoutException("no PDF in " & PdfFolder)
    End Function

    <Fact>
    Public Sub PrintPutsTheReportOnThePdfPrinter()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            Dim text As String = PrintedText(Sub()
                                                 ' The answer is queued inside the Action, just
                                                 ' before the print dialog opens, and its accept
                                                 ' button starts the print.
                                                 Answer(New Action(Of Object)(Sub(dialog) Field(dialog, "accept_button").PerformClick()))
                                                 frmMain.menuPrint.PerformClick()
                                             End Sub, "pdftotext -layout {0} -", "pdftotext -bbox {0} -")
            Assert.Contains("Saw Engineering and Troubleshooting Software", text)
            Assert.Matches("Lumber species: \.+ Oak, white +\(sp\. gr\. = 0\.60\)", text)
            Assert.Contains("Maximum depth of cut (in): ........ 24.6", text)
            Assert.Matches("12\.1 +371\.429 +0\.065", text)
            Assert.Matches("11\.0 +412\.903 +0\.072 +overbite", text)
            ' The whole report is on the page, and its text starts at the left margin (0.75 in) where the rules start.
            Assert.Contains(Format(Now, "Short Date"), text)
            ' A row at depth 30.0 shows that the end of the depth table reached the page.
            Assert.Matches("30\.0 +\d+\.\d{3} +0\.\d{3}", text)
            Assert.Contains("*Ideally, minimum tooth bite is 10% greater than side clearance.", text)
            ' 0.75 in at 72 points per inch is 54 points, so the leftmost word box must begin
            ' between 53.5 and 54.5.
            Assert.InRange(System.Text.RegularExpressions.Regex.Matches(text, "xMin=""([\d.]+)""").Cast(Of System.Text.RegularExpressions.Match)().Min(Function(m) CDbl(m.Groups(1).Value)), 53.5, 54.5)
        Finally
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub PageSetupChoiceReachesThePreviewAndThePrintedPage()
        StartSets()
        Try
            NewAnalysis(frmMain.menuModifyBandSaw, Band)
            Calculate()
            ' The harness hands the page setup dialog to this Action, which picks landscape and
            ' presses OK.
            Answer(New Action(Of Object)(Sub(dialog)
                                             Field(dialog, "radio_landscape").Checked = True
                                             Field(dialog, "button_ok").PerformClick()
                                         End Sub))
            frmMain.menuPageSetup.PerformClick()
            Assert.True(LibPrint.CurrentPageSettings.Landscape)

            Dim previewed As PrintDocument = Nothing
            ' The preview dialog itself is handed over, so its Document can be kept before the
            ' dialog is closed.
            Answer(New Action(Of Object)(Sub(preview)
                                             previewed = preview.Document
                                             preview.Close()
                                         End Sub))
            frmMain.menuPrintPreview.PerformClick()
            Assert.True(previewed.DefaultPageSettings.Landscape)

            Dim info As String = PrintedText(Sub()
                                                 Answer(New Action(Of Object)(Sub(dialog) Field(dialog, "accept_button").PerformClick()))
                                                 frmMain.menuPrint.PerformClick()
                                             End Sub, "pdfinfo {0}", "pdftotext -layout {0} -")
            Dim size As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(info, "Page size: +([\d.]+) x ([\d.]+)")
            ' A page size from pdfinfo that is wider than it is tall shows that landscape reached
            ' the printed page.
            Assert.True(CDbl(size.Groups(1).Value) > CDbl(size.Groups(2).Value), info)
            ' The report is longer than a landscape page, so its end is on a second page.
            Assert.Matches("Pages: +2", info)
            ' info joins the output of both tools, and the footnote is found in the pdftotext
            ' part.
            Assert.Contains("*Ideally, minimum tooth bite is 10% greater than side clearance.", info)

            ' Exit raises a box, answered No, and then writes Options.txt with the landscape
            ' choice, which Finally deletes.
            Answer("No")
            frmMain.menuExit.PerformClick()
            Assert.Contains("landscape" & vbCrLf & "True", IO.File.ReadAllText(IO.Path.Combine(Folder, "Options.txt")))
        Finally
            StopSets()
            IO.File.Delete(IO.Path.Combine(Folder, "Options.txt"))
        End Try
    End Sub

    <Fact>
    Public Sub ReportPageDrawsRulesAndPlacesTextByItsCommands()
        StartSets()
        ' Starting and stopping loads the program state; the preview is closed at once, since only
        ' the page content that PrintPreview prepares for PrintReportPage matters.
        StopSets()
        Answer(New Action(Of Object)(Sub(preview) preview.Close()))
        ' One command draws a rule 300 px long and the other places text 250 px in, both measured
        ' from the left margin.
        PrintPreview("SETS", New ArrayList From {"cmd draw line(300)", "cmd xpos(250)XXXX"})
        Dim page As New Bitmap(850, 1100)
        Using g As Graphics = Graphics.FromImage(page)
            g.Clear(Color.White)
            ' The margin bounds start at (100, 100), so the page drawing is offset by 100 px on
            ' each axis.
            PrintReportPage(Nothing, New PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), New PageSettings()))
        End Using
        Dim dark = Function(x As Integer, y As Integer) page.GetPixel(x, y).GetBrightness() < 0.5
        ' The rule is the first row that is dark at x 101 and x 399 but not at x 420, so it runs
        ' from the margin to x 400.
        Dim rule As Integer = Enumerable.Range(100, 1000).First(Function(y) dark(101, y) AndAlso dark(399, y) AndAlso Not dark(420, y))
        Dim text = Enumerable.Range(rule + 3, 60).SelectMany(Function(y) Enumerable.Range(100, 650).Where(Function(x) dark(x, y))).ToList()
        Assert.NotEmpty(text)
        ' The text is sought in the 60 rows under the rule, and its leftmost dark pixel must be
        ' near 100 + 250 = 350.
        Assert.InRange(text.Min(), 350, 370)
    End Sub
End Class
