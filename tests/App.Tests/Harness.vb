Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts SETS as Sub Main does, with the data files that the build copies beside the tests, and
''' answers its modal boxes the way a user would.
''' </summary>
Friend Module Harness
    Public ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
    ''' <summary>The text of each message box answered, in order.</summary>
    Public Messages As New List(Of String)
    Private ReadOnly Timers As New List(Of Timer)

    ''' <summary>Main's steps; the main window is shown modeless so that the test can drive it.</summary>
    Public Sub StartSets()
        CurrentDirectory = Folder & "\"
        SpeciesArray.Clear()
        sgArray.Clear()
        Messages.Clear()
        frmMain = New Form1
        LibPrint.CurrentPageSettings = Nothing
        InitializeVariables()
        stage1()
        ReadWoodSpeciesFile()
        ReadCuttingEnergyFile()
        frmMain.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>Band saw entries: gauge 16 (0.065 in plate), surface speed 10000 ft/min, white oak.</summary>
    Public ReadOnly Band As String() = {"txtGulletArea", "1", "txtPitch", "1.75", "scrollGauge", "16", "txtKerf", "0.125", "txtSurfaceSpeed", "10000", "radWoodSpecies", "True", "cmbWoodSpecies", "Oak, white (0.60)"}
    ''' <summary>Circular saw entries: 48 in, 36 teeth at 600 RPM, specific gravity 0.5.</summary>
    Public ReadOnly Circular As String() = {"txtNumTeeth", "36", "txtGulletArea", "1.5", "txtThickness", "0.165", "txtSawDiameter", "48", "txtKerf", "0.25", "txtRPM", "600", "radSpecificGravity", "True", "txtSG", "0.5"}

    ''' <summary>A File > New item, then the entries: pairs of a data form control's name and its value.</summary>
    Public Sub NewAnalysis(menu As MenuItem, entries As String(), ParamArray changes() As String)
        menu.PerformClick()
        Application.DoEvents()
        Enter(entries)
        Enter(changes)
    End Sub

    Public Sub Enter(entries As String())
        For i As Integer = 0 To entries.Length - 1 Step 2
            Dim c As Control = frmData.Controls.Find(entries(i), True)(0)
            If TypeOf c Is RadioButton Then
                If CBool(entries(i + 1)) Then CType(c, RadioButton).PerformClick() Else CType(c, RadioButton).Checked = False
            ElseIf TypeOf c Is NumericUpDown Then
                CType(c, NumericUpDown).Value = CDec(entries(i + 1))
            ElseIf TypeOf c Is ComboBox Then
                CType(c, ComboBox).SelectedItem = entries(i + 1)
            Else
                c.Text = entries(i + 1)
            End If
        Next
    End Sub

    Public Sub Calculate()
        frmData.btnCalculate.PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>Whether the graph window, as it paints itself, has a pixel of the colour (in the one column, where one is given).</summary>
    Public Function GraphShows(color As Drawing.Color, Optional column As Integer = -1) As Boolean
        Dim graph As New Drawing.Bitmap(frmLineGraph.Width, frmLineGraph.Height)
        frmLineGraph.DrawToBitmap(graph, New Drawing.Rectangle(0, 0, graph.Width, graph.Height))
        Return If(column < 0, Enumerable.Range(0, graph.Width), {column}).Any(Function(x) Enumerable.Range(0, graph.Height).Any(Function(y) graph.GetPixel(x, y).ToArgb() = color.ToArgb()))
    End Function

    Public Sub StopSets()
        Timers.ForEach(Sub(t) t.Dispose())
        Timers.Clear()
        frmMain.Dispose()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Each reply answers the next modal box to appear: the text of the button to press in a
    ''' message box, the path to choose in a file dialog, or a Sub that is handed the dialog.
    ''' </summary>
    Public Sub Answer(ParamArray replies() As Object)
        Dim queue As New Queue(Of Object)(replies)
        Dim last As Form = Nothing
        Dim lastTime As Date
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                If queue.Count = 0 Then timer.Stop() : Return
                Dim box As Form = Nothing
                For Each f As Form In Application.OpenForms
                    If f.Visible AndAlso (f.GetType().Name = "DialogForm" OrElse TypeOf f Is PrintPreviewDialog) AndAlso box Is Nothing Then box = f
                    If f.Visible AndAlso f.GetType().Name = "MessageBoxForm" Then box = f
                Next
                If box Is Nothing OrElse (box Is last AndAlso Now < lastTime.AddSeconds(1)) Then Return
                last = box
                lastTime = Now
                Dim reply As Object = queue.Dequeue()
                ' The answer is posted, not given in the tick, so that a box it opens is answered too.
                box.BeginInvoke(New MethodInvoker(Sub() Respond(box, reply)))
            End Sub
        Timers.Add(timer)
        timer.Start()
    End Sub

    Private Sub Respond(box As Form, reply As Object)
        If box.GetType().Name = "MessageBoxForm" Then
            Messages.Add(Field(box, "msgbox_text"))
            For Each b As Control In box.Controls
                If TypeOf b Is Button AndAlso b.Text.Replace("&", "") = reply Then CType(b, Button).PerformClick()
            Next
            Return
        End If
        Dim dialog As Object = If(TypeOf box Is PrintPreviewDialog, box, Field(box, "owner"))
        If TypeOf reply Is String Then
            Field(dialog, "fileNameComboBox").Text = reply
            Field(dialog, "openSaveButton").PerformClick()
        Else
            CType(reply, Action(Of Object))(dialog)
        End If
    End Sub

    ''' <summary>A private field of a Windows Forms dialog, by its name in Mono's library.</summary>
    Public Function Field(owner As Object, name As String) As Object
        Dim t As Type = owner.GetType()
        While t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) Is Nothing
            t = t.BaseType
        End While
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function
End Module
