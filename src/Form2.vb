' When the form loads, two fixed values are formatted with num2str and shown in tb1, one per line.
Imports SETS.Lib2
Namespace SETS

	Partial Public Class Form2
		Inherits System.Windows.Forms.Form

		Public Sub New()
			MyBase.New()

			'This call is required by the Windows Form Designer.
			InitializeComponent()

		End Sub

		Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
			Dim thickness As Single, bladesize As Single
			thickness = 3.45
			bladesize = 45.68

			' Assigning here replaces any earlier text in tb1, so the next line appends instead.
			tb1.Text = num2str(thickness, 2, 2, ControlChars.NullChar) & vbCrLf
			tb1.Text = tb1.Text & num2str(bladesize, 2, 2, ControlChars.NullChar) & vbCrLf

		End Sub
	End Class

End Namespace
