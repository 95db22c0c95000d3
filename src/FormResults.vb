' Places a results window to the right of frmData, using the full parent height less 5. It titles
' the window from strOption and empties txtResults on load.
Namespace SETS
Public Class FormResults

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub FormResults_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frmResults.Left = frmData.Left + frmData.Width
        frmResults.Top = frmData.Top
        frmResults.Width = Me.Parent.Width - frmData.Width - 5
        frmResults.Height = Me.Parent.Height - 5
        If strOption = "mod_band" Then
            Me.Text = "Performance Limitations Results"
        ElseIf strOption = "mod_circular" Then
            Me.Text = "Performance Limitations Results"
        End If

        frmResults.txtResults.Text = ""

    End Sub

    Private Sub FormResults_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing


    End Sub

    ''' <summary>
    ''' Zero selection length keeps the output from showing highlighted when the box gains focus.
    ''' </summary>
    Private Sub txtResults_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtResults.GotFocus
        'Unselect the text non-intrusively
        txtResults.SelectionLength = 0
    End Sub

End Class
End Namespace
