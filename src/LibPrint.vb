'------------------------------------------------------------------------
' Module lib_print ==> modlib_print ==> Lib_Print ==> LibPrint
'------------------------------------------------------------------------
' Purpose
' Provide CustomPrinting
'------------------------------------------------------------------------
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.Collections
Imports System.Data.OleDb

Namespace SETS
''' <summary>
''' Print state lives in module fields rather than in the PrintDocument. PrintPreview and
''' PrintReport build a document through SetupReport, then store the lines in AL1. PrintReportPage
''' draws those lines page by page, using HeaderPrinted and LinesPrinted to carry progress between
''' its calls. ReportProcessed clears that progress when the job ends.
''' </summary>
Module LibPrint 'modlib_print

    ''' <summary>
    ''' Built by SetDefaultPageSettings and replaced by PageSetup. SetupReport hands it to every new
    ''' report as its DefaultPageSettings.
    ''' </summary>
    Public CurrentPageSettings As System.Drawing.Printing.PageSettings

    Dim myConnection, strSQL, strHeader As String
    Dim cn As OleDbConnection
    ''' <summary>
    ''' Set once the header has been drawn, so that only the first page of a job carries it. It is
    ''' cleared by SetupReport and ReportProcessed.
    ''' </summary>
    Dim HeaderPrinted As Boolean
    ' The number of report lines drawn on the pages before the current one.
    Dim LinesPrinted As Integer
    ''' <summary>
    ''' Each item is printed through its ToString. The list is replaced, not copied, by PrintPreview
    ''' and PrintReport.
    ''' </summary>
    Dim AL1 As New ArrayList
    Dim rdrReportInfo As OleDbDataReader

    ''' <summary>
    ''' Reads Options.txt as key lines, each followed by a value line. Margins are in hundredths of
    ''' an inch, so the default 75 is three quarters of an inch. Any error, such as a missing file
    ''' or a value CBool rejects, jumps to L0. Values read before the error are kept, and the rest
    ''' keep their defaults.
    ''' </summary>
    Public Sub SetDefaultPageSettings()
        Dim Landscape As Boolean = False
        Dim strFirstChars As String
        Dim nFile As Integer
        Dim DefaultLeftMargin As Integer = 75
        Dim DefaultRightMargin As Integer = 75
        Dim DefaultTopMargin As Integer = 50
        Dim DefaultBottomMargin As Integer = 50
        Dim PaperSize As String = "Letter"
        Dim Width As Integer = 850
        Dim Height As Integer = 1100

        On Error GoTo L0

        nFile = FreeFile()
        ' The folder and name are joined with no separator, so CurrentDirectory must already end
        ' with one.
        FileOpen(nFile, CurrentDirectory & "Options.txt", OpenMode.Input)

        ' Keys must match exactly after trimming, and each consumes the next line as its value.
        ' For example, "left margin" followed by "100" gives a one-inch margin. Unknown lines are
        ' skipped.
        Do
            strFirstChars = RTrim(LTrim(LineInput(nFile)))
            Select Case strFirstChars
                Case "landscape"
                    strFirstChars = RTrim(LTrim(LineInput(nFile)))
                    Landscape = CBool(strFirstChars)
                Case "left margin"
                    strFirstChars = RTrim(LTrim(LineInput(nFile)))
                    DefaultLeftMargin = Val(strFirstChars)
                Case "right margin"
                    strFirstChars = RTrim(LTrim(LineInput(nFile)))
                    DefaultRightMargin = Val(strFirstChars)
                Case "top margin"
                    strFirstChars = RTrim(LTrim(LineInput(nFile)))
                    DefaultTopMargin = Val(strFirstChars)
                Case "bottom margin"
                    strFirstChars = RTrim(LTrim(LineInput(nFile)))
                    DefaultBottomMargin = Val(strFirstChars)
            End Select
        Loop Until strFirstChars = "end printer settings" Or EOF(nFile)
L0:
        FileClose(nFile)


        ' A fresh PageSettings is built, so earlier PageSetup changes do not survive a call.
        CurrentPageSettings = New System.Drawing.Printing.PageSettings

        CurrentPageSettings.Landscape = Landscape
        CurrentPageSettings.Margins = New System.Drawing.Printing.Margins(DefaultLeftMargin, DefaultRightMargin, DefaultTopMargin, DefaultBottomMargin)

    End Sub
    ''' <summary>
    ''' The dialog result is not checked, so the settings are taken back from the dialog whether the
    ''' user confirms or cancels.
    ''' </summary>
    Public Sub PageSetup()

        Dim Dialog As New PageSetupDialog

        Dialog.PageSettings = CurrentPageSettings
        Dialog.ShowDialog()
        CurrentPageSettings = Dialog.PageSettings

    End Sub
    Public Sub PrintPreview(ByVal strHeaderTemp As String, ByVal AL2 As ArrayList)

        Dim Report As New PrintDocument
        SetupReport(Report, strHeaderTemp)
        ' The lines can be set after SetupReport because no page is drawn until the dialog shows
        ' the document.
        AL1 = AL2

        Dim PrintPreviewDialog As New PrintPreviewDialog()
        PrintPreviewDialog.Document = Report

        PrintPreviewDialog.WindowState = FormWindowState.Maximized

        PrintPreviewDialog.ShowDialog()
        PrintPreviewDialog.Dispose()

    End Sub
    ''' <summary>
    ''' The report is only printed when no dialog is wanted or the user answers OK. ShowPrintDialog
    ''' is only read.
    ''' </summary>
    Public Sub PrintReport(ByVal strHeaderTemp As String, ByVal AL2 As ArrayList, ByRef ShowPrintDialog As Boolean)
        Dim Report As New PrintDocument
        SetupReport(Report, strHeaderTemp)
        AL1 = AL2

        If ShowPrintDialog Then
            Dim Dlg1 As New PrintDialog
            Dlg1.Document = Report
            Dim dlgResult As DialogResult = Dlg1.ShowDialog
            If dlgResult = DialogResult.OK Then Report.Print()
        Else
            Report.Print()
        End If

    End Sub
    ''' <summary>
    ''' Resets paging state and wires the events. They run in this order: BeginPrint, then PrintPage
    ''' repeatedly while HasMorePages is set, then EndPrint.
    ''' </summary>
    Public Sub SetupReport(ByRef Report As PrintDocument, ByVal strHeaderTemp As String)

        strHeader = strHeaderTemp

        HeaderPrinted = False
        LinesPrinted = 0

        Report.DefaultPageSettings = CurrentPageSettings

        AddHandler Report.PrintPage, AddressOf PrintReportPage
        AddHandler Report.BeginPrint, AddressOf PrepareReportData
        AddHandler Report.EndPrint, AddressOf ReportProcessed


    End Sub
    ''' <summary>
    ''' A line of AL1 that would cross the bottom margin starts the next page, and e.HasMorePages
    ''' asks for it; each page holds at least one line.
    ''' Positions are in the default printer page unit of hundredths of an inch.
    ''' </summary>
    Public Sub PrintReportPage(ByVal sender As Object, _
  ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' YPos and the font heights are Integers, so each Single height is rounded to a whole unit
        ' before being added.
        Dim YPos As Integer = e.MarginBounds.Top
        Dim Graphics As Drawing.Graphics = e.Graphics
        Dim LinePen As New Pen(Drawing.Color.Black)

        Dim intOpen, intClose As Integer

        'Establishing a variable
        Dim Font As Font
        Dim RecordFont As Font
        Dim myFontHeight As Integer
        Dim Line As String
        Dim i As Integer
        Dim strWords As String
        Dim CommandNumber As Single
        Dim on1 As Integer

        ' Every line starts at the left margin; command offsets are added to this x.
        on1 = e.MarginBounds.Left

        ' Mono's printer surface turns lines from hundredths of an inch into points but takes text
        ' positions as points and sizes fonts at 96 dpi. Drawing in points scaled by 0.72 puts text
        ' and lines through one conversion, and line heights are taken at 100 dpi.
        Dim MonoPrint As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing AndAlso sender IsNot Nothing AndAlso Not sender.PrintController.IsPreview
        ' Preview rendering is excluded, so the on-screen preview keeps the default unit.
        ' PrintController is reached late-bound because sender is typed Object.
        If MonoPrint Then
            Graphics.PageUnit = GraphicsUnit.Point
            ' 100 hundredths of an inch equal 72 points, so the scale is 0.72. A 75 margin
            ' therefore lands at 54 points, still three quarters of an inch.
            Graphics.ScaleTransform(0.72, 0.72)
        End If

        'Unfortunately, I was not able to determine how Pen Width works..

        If Not HeaderPrinted Then

            Font = New Font("Tahoma", 14, FontStyle.Bold)
            ' Under Mono the height is taken at 100 dpi, so it comes out in the same hundredths of
            ' an inch as the coordinates.
            myFontHeight = If(MonoPrint, Font.GetHeight(100), Font.GetHeight(Graphics))
            Graphics.DrawString(strHeader, Font, Brushes.Black, on1, YPos)
            ' Two header heights are used: one below the title for the rule, and one more as a gap
            ' before the records.
            YPos = YPos + myFontHeight
            LinePen.Width = 2
            Graphics.DrawLine(LinePen, on1, YPos, e.MarginBounds.Right, YPos)
            YPos = YPos + myFontHeight
            HeaderPrinted = True
        End If

        'this starts a for next loop  looping through the AL1 arraylist, which fills the form..
        RecordFont = New Font("Courier New", 10, FontStyle.Regular)
        myFontHeight = If(MonoPrint, RecordFont.GetHeight(100), RecordFont.GetHeight(Graphics))
        ' Resumes at LinesPrinted, which is the first line not yet drawn.
        For i = LinesPrinted To AL1.Count - 1


            ' The i > LinesPrinted test forces at least one line per page, so an oversized line
            ' cannot request endless empty pages. For example, with Bottom 1050, YPos 1040 and
            ' height 16, 1056 passes the margin, and that line starts the next page. When the loop
            ' ends normally, HasMorePages stays False and the job ends.
            If YPos + myFontHeight > e.MarginBounds.Bottom And i > LinesPrinted Then
                LinesPrinted = i
                e.HasMorePages = True
                Exit For
            End If
            Line = AL1.Item(i).ToString
            intOpen = InStr(Line, "(")
            intClose = InStr(Line, ")")
            ' A command is a line starting with lowercase "cmd" and holding a number in
            ' parentheses. For "cmd xpos(200)Total", "Total" is drawn 200 units right of the
            ' margin. "cmd draw line(300)" draws a 300-unit rule.
            If (intOpen > 0) And (Mid(Line, 1, 3) = "cmd") Then
                strWords = RTrim(Mid(Line, 1, intOpen - 1))
                CommandNumber = Val(Mid(Line, intOpen + 1, (intClose - intOpen - 1)))
            Else
                strWords = "no command"

            End If

            ' Any other cmd word matches no case, so it draws nothing but still takes a line
            ' height.
            Select Case strWords
                Case "cmd draw line"
                    Graphics.DrawLine(LinePen, on1, YPos, on1 + CommandNumber, YPos)
                Case "cmd xpos"
                    Line = Mid(Line, intClose + 1, Len(Line))
                    Graphics.DrawString(Line, RecordFont, Brushes.Black, on1 + CommandNumber, YPos)
                Case "no command"
                    Graphics.DrawString(Line, RecordFont, Brushes.Black, on1, YPos)
            End Select

            YPos = YPos + myFontHeight 'add line to ypos

        Next
        LinePen.Dispose()
        RecordFont.Dispose()
        ' Font is only created on the header page, hence the Nothing check.
        If Font IsNot Nothing Then Font.Dispose()
    End Sub
    'Uses database technology and the on record is a boolen field - an "x" is printed within parenthesis to indicate that it is true
    Public Sub PrintReportPage_Original(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Draws reader rows, 20 per page. Each row is drawn from the reader's current record
        ' before Read advances it, so the reader must already be on a record.
        Dim MaxItems As Integer = 20
        Dim ItemsPrinted As Integer = 0

        Dim YPos As Integer = e.MarginBounds.Top

        Dim Graphics As Drawing.Graphics = e.Graphics

        Dim LinePen As New Pen(Drawing.Color.Black)


        'Establishing a variable
        Dim Font As Font
        Dim myFontHeight As Integer
        Dim Line As String
        Dim strFieldName As String
        Dim i, j, XPos2 As Integer
        Dim on1, on2 As Integer

        on1 = e.MarginBounds.Left
        on2 = on1 + 100

        If Not HeaderPrinted Then

            Font = New Font("Arial", 14, FontStyle.Regular)
            myFontHeight = Font.GetHeight(Graphics)

            Graphics.DrawString(strHeader, Font, Brushes.Black, on1, YPos)
            YPos = YPos + myFontHeight
            LinePen.Width = 2
            Graphics.DrawLine(LinePen, on1, YPos, e.MarginBounds.Right, YPos)
            YPos = YPos + myFontHeight

            Font = New Font("Arial", 10, FontStyle.Regular)
            myFontHeight = Font.GetHeight(Graphics)

            XPos2 = on1
            For i = 0 To rdrReportInfo.FieldCount - 1
                Line = rdrReportInfo.GetName(i)
                If i > 0 Then XPos2 = XPos2 + Len(rdrReportInfo.GetName(i - 1)) + 3
                If i = 0 Then
                    Graphics.DrawString(rdrReportInfo.GetName(i), Font, Brushes.Black, 50, YPos)
                Else
                    Graphics.DrawString(rdrReportInfo.GetName(i), Font, Brushes.Black, 300, YPos)
                End If
            Next


            YPos = YPos + myFontHeight
            LinePen.Width = 1

            Graphics.DrawLine(LinePen, on1, YPos, e.MarginBounds.Right, YPos)

            YPos = YPos + myFontHeight
            HeaderPrinted = True
        End If

        'Processing the body of the report
        Font = New Font("Arial", 10, FontStyle.Regular)
        myFontHeight = Font.GetHeight(Graphics)
        While ItemsPrinted < MaxItems

            For i = 0 To rdrReportInfo.FieldCount - 1
                If rdrReportInfo.GetFieldType(i) Is GetType(System.Boolean) Then
                    If CBool(rdrReportInfo.Item(i)) Then
                        strFieldName = "X"
                        ' The loop adds Int(length / 2) + 2 spaces before the X. A field named
                        ' "Active" (6 letters) gets 5 spaces.
                        For j = 0 To Int(Len(LTrim(rdrReportInfo.GetName(i))) / 2) + 1
                            strFieldName = " " & strFieldName
                        Next j
                    Else
                        strFieldName = ""
                    End If
                Else
                    strFieldName = LTrim(rdrReportInfo.Item(i).ToString)
                End If
                ' Column x is a multiple of the left margin: with margin 75, columns fall at 75,
                ' 150, 225 and so on.
                Graphics.DrawString(strFieldName, Font, Brushes.Black, (i + 1) * on1, YPos)
            Next i

            YPos = YPos + myFontHeight
            If Not rdrReportInfo.Read Then
                Exit While
            End If

            ItemsPrinted = ItemsPrinted + 1
        End While

        ' A full 20 rows means the reader still has records, so another page is requested. Fewer
        ' means Read ran out.
        If ItemsPrinted < MaxItems Then
            e.HasMorePages = False
        Else
            e.HasMorePages = True
        End If

    End Sub
    ''' <summary>
    ''' Handles BeginPrint but does nothing; paging state is reset in SetupReport and
    ''' ReportProcessed instead.
    ''' </summary>
    Public Sub PrepareReportData(ByVal sender As Object, _
    ByVal e As System.Drawing.Printing.PrintEventArgs)


    End Sub
    Private Sub ReportProcessed(ByVal sender As Object, _
       ByVal e As System.Drawing.Printing.PrintEventArgs)

        HeaderPrinted = False
        LinesPrinted = 0

    End Sub

End Module
End Namespace
