' Shows a grid of workpiece length, depth of cut and seconds for each observation, and writes
' edits back to the shared arrays WP_length, DOC and seconds. On load, those arrays (slots 1 to
' MaxNumObs) are flattened into a list of strings, four per row, with zeros shown as blanks.
' String columns are then added to DT and filled from that list. Delete removes the selected row,
' appends a blank row and renumbers, so the table always keeps MaxNumObs rows. OK clears the
' arrays, copies complete rows back packed from slot 1, recounts NumObs and closes, and closing
' re-enables buttons on frmData.
Imports System.ComponentModel
Imports System.Data

Namespace SETS
Public Class FormObservations

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Used as both the window title and the grid caption.
    ''' </summary>
    Dim strObs As String = "Feed Speed and Depth of Cut Observations"
    Dim NumCols As Integer = 4
    Dim RowMax As Integer = MaxNumObs
    ''' <summary>
    ''' Both name arrays are read from index 1 to NumCols, so index 0 is left unused.
    ''' </summary>
    Dim ColumnName(9) As String
    Dim ColumnType(9) As String
    ''' <summary>
    ''' DT is a form field so the load, delete and OK handlers all work on the same table the grid
    ''' shows.
    ''' </summary>
    Dim DT As New DataTable

    Private Sub FormObservations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Docks this form to the right of frmData and sizes it from Me.Parent, which must be set
        ' before the form loads.
        frmObservations.Left = frmData.Left + frmData.Width
        frmObservations.Top = frmData.Top
        frmObservations.Width = Me.Parent.Width - frmData.Width - 5
        frmObservations.Height = 0.55 * Me.Parent.Height
        Me.Text = strObs

        ColumnName(1) = "Observation No."
        ColumnName(2) = "Workpiece length (ft)"
        ColumnName(3) = "Depth of Cut (in)"
        ColumnName(4) = "Seconds"

        ColumnType(1) = "System.String"
        ColumnType(2) = "System.String"
        ColumnType(3) = "System.String"
        ColumnType(4) = "System.String"

        ' The list is row-major with four items per observation: number, length, depth, seconds.
        ' With RowMax 3 it holds 12 items, and item 5 is row 2's length.
        Dim MyItemList As New ArrayList


        Dim i As Integer
        For i = 1 To RowMax
            MyItemList.Add(i.ToString)

            ' A zero value shows as an empty cell, and OK skips rows with an empty cell, so unused
            ' slots survive the round trip as blanks.
            If WP_length(i) = 0 Then
                MyItemList.Add("")
            Else
                ' InvariantCulture always writes '.' as the decimal point, which Val in
                ' btnOk_Click parses regardless of locale.
                MyItemList.Add((WP_length(i)).ToString(Globalization.CultureInfo.InvariantCulture))
            End If

            If DOC(i) = 0 Then
                MyItemList.Add("")
            Else
                MyItemList.Add((DOC(i)).ToString(Globalization.CultureInfo.InvariantCulture))
            End If

            If seconds(i) = 0 Then
                MyItemList.Add("")
            Else
                MyItemList.Add((seconds(i)).ToString(Globalization.CultureInfo.InvariantCulture))
            End If

        Next

        grdOb.PreferredColumnWidth = 110
        grdOb.Width = 4.2 * grdOb.PreferredColumnWidth
        grdOb.Height = 18.5 * grdOb.PreferredRowHeight
        grdOb.Top = 0.05 * Me.Height

        ' AllowNew is False, so the grid cannot add rows and row indexes keep matching observation
        ' slots; sorting is off so grid order equals DT.Rows order.
        SetupDataGrid(DT, grdOb, False, True, True, False, RowMax, NumCols, ColumnName, ColumnType, MyItemList)
        grdOb.CaptionText = strObs

        Dim cntrls(4) As Control
        cntrls(1) = grdOb
        CenterControls_Left(cntrls, 0, Me.Width, 0, 1)



        grdOb.CaptionVisible = False
        ' Set after filling, since FillDataTable writes the number column; this stops users
        ' editing observation numbers.
        DT.Columns(0).ReadOnly = True


        cntrls(1) = btnOk
        cntrls(2) = btnDelete
        CenterControls_Left(cntrls, 0, Me.Width, btnOk.Width, 2)
        CenterControls_Top(cntrls, (grdOb.Top + 0.8 * grdOb.Height), Me.Height, 0, 1)
        btnDelete.Top = btnOk.Top



        grdOb.Visible = True


    End Sub

    ''' <summary>
    ''' Binds first and adds columns and rows afterward; the grid shows them because it is bound to
    ''' the table's live DefaultView.
    ''' </summary>
    Sub SetupDataGrid(ByVal myDataTable As DataTable, ByVal myDataGrid As DataGrid, ByVal AllowNew As Boolean, _
ByVal AllowEdit As Boolean, ByVal AllowDelete As Boolean, ByVal AllowSorting As Boolean, _
ByVal NumberOfRows As Integer, ByVal NumberOfColumns As Integer, _
ByVal ColumnName() As String, ByVal ColumnType() As String, ByVal myItemList As ArrayList)
        'Bind an existing DataTable to the DataGrid
        BindDataTableToGrid(myDataTable, myDataGrid, AllowNew, AllowEdit, AllowDelete, AllowSorting, Nothing)

        'Create some columns for the DataTable

        Dim i As Integer
        ' Starts at 1 to match the 1-based name and type arrays.
        For i = 1 To NumberOfColumns
            CreateTableColumn(myDataTable, ColumnType(i), ColumnName(i))
        Next
        'Add a few rows to the DataTable
        FillDataTable(myDataTable, myItemList)
    End Sub
    Sub BindDataTableToGrid(ByVal myDataTable As DataTable, ByRef myDataGrid As DataGrid, ByVal AllowNew As Boolean, _
    ByVal AllowEdit As Boolean, ByVal AllowDelete As Boolean, ByVal AllowSorting As Boolean, ByVal strCaptionText As String)
        ' Clearing DataMember and DataSource drops any earlier binding before the grid is pointed
        ' at DefaultView, whose Allow flags govern grid editing.
        myDataGrid.DataMember = ""
        myDataGrid.DataSource = Nothing
        With (myDataTable)
            .DefaultView.AllowNew = AllowNew
            .DefaultView.AllowEdit = AllowEdit
            .DefaultView.AllowDelete = AllowDelete
            myDataGrid.DataSource = .DefaultView
        End With

        myDataGrid.CaptionText = strCaptionText

        myDataGrid.AllowSorting = AllowSorting

    End Sub

    Sub CreateTableColumn(ByRef myDataTable As DataTable, ByVal strColumnType As String, ByVal strColumnName As String)
        Dim MyColumn As New DataColumn
        ' Type.GetType on a full name such as "System.String" gives that type; a name it cannot
        ' resolve gives Nothing.
        MyColumn.DataType = Type.GetType(strColumnType)
        MyColumn.ColumnName = strColumnName
        myDataTable.Columns.Add(MyColumn)
    End Sub

    Sub FillDataTable(ByVal myDataTable As DataTable, ByVal myItemList As ArrayList)

        Dim myDataColumns As DataColumnCollection = myDataTable.Columns()
        Dim myColumnCount As Integer = myDataColumns.Count()

        'We now need to fill out each row, one column at a time.
        'myItemList is a one-dimensional ArrayList, so each row
        'takes the next myColumnCount items from it.
        Dim myNumRows As Integer = myItemList.Count() / myColumnCount
        Dim intRow As Integer
        Dim intCol As Integer
        Dim myDataRow As DataRow
        With (myDataTable)
            For intRow = 0 To myNumRows - 1
                myDataRow = .NewRow
                For intCol = 0 To myColumnCount - 1
                    ' Row 2, column 1 reads item 2 * 4 + 1 = 9.
                    myDataRow(myDataColumns(intCol).ColumnName) = _
                      myItemList(intRow * myColumnCount + intCol)
                Next
                .Rows.Add(myDataRow)

            Next
        End With

    End Sub


    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        'copy data from datagrid to temporary variables
        Dim iOb As Integer = 1
        ' Clearing first means every slot after the last kept row reads 0.
        NumObs = 0
        Dim i As Integer
        For i = 1 To MaxNumObs
            WP_length(i) = 0
            DOC(i) = 0
            seconds(i) = 0
        Next
        ' Reads fixed indexes 0 to MaxNumObs-1, which relies on DT holding exactly MaxNumObs rows.
        ' With rows 1 and 3 filled, they land in slots 1 and 2.
        For i = 0 To MaxNumObs - 1
            ' A row is kept only when all three cells are filled and the length is not 0. Kept rows
            ' are packed from index 1 in order, so blank rows in between leave no gaps.
            If ((DT.Rows(i)(1) <> "") And (DT.Rows(i)(2) <> "") And (DT.Rows(i)(3) <> "") And (Val(DT.Rows(i)(1)) <> 0)) Then
                WP_length(iOb) = Val(DT.Rows(i)(1))
                DOC(iOb) = Val(DT.Rows(i)(2))
                seconds(iOb) = Val(DT.Rows(i)(3))
                iOb = iOb + 1
            End If
        Next
        ' NumObs counts the nonzero lengths, which are the kept rows.
        For i = 1 To MaxNumObs
            If WP_length(i) <> 0 Then
                NumObs = NumObs + 1
            End If
        Next

        ' Closing raises FormObservations_Closing, which re-enables the frmData buttons.
        Me.Close()
    End Sub

    Private Sub FormObservations_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
        frmData.btnObservations.Enabled = True
        frmData.btnCalculate.Enabled = True
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteRowsAndRecords(DT, grdOb)
    End Sub


    ''' <summary>
    ''' Removing one row and appending one blank keeps the row count at MaxNumObs, which btnOk_Click
    ''' depends on.
    ''' </summary>
    Sub DeleteRowsAndRecords(ByRef myDataTable As DataTable, ByRef myDataGrid As DataGrid)
        With (myDataTable)

            ' CurrentRowIndex maps straight to DT.Rows because sorting is off.
            Dim currRow As Integer = myDataGrid.CurrentRowIndex
            ' Get the row of the grid selected to be deleted
            Dim Row As DataRow = .Rows(currRow)
            ' removes the desired DataRow from the DataTable
            .Rows.Remove(Row)

            ' Insert a blank DataRow into the DataTable to work as a new Row
            Dim DeleteRow As DataRow
            DeleteRow = .NewRow()
            Dim j As Integer
            For j = 0 To NumCols - 1
                ' Empty strings make this row count as blank when OK filters rows.
                DeleteRow(j) = ""
            Next
            .Rows.Add(DeleteRow)


            'Renumber the observations
            DT.Columns(0).ReadOnly = False
            Dim i As Integer
            For i = 0 To MaxNumObs - 1
                .Rows.Item(i).Item(0) = i + 1
            Next
            DT.Columns(0).ReadOnly = True
        End With


    End Sub

End Class
End Namespace
