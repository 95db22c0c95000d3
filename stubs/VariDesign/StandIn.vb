' A plain stand-in for VariDesign Deluxe, the separate band-saw design program that SETS's
' File > New > Design Band Saw starts. It is not rebuilt here: it only opens a window that says what
' it is and stays open until it is closed or SETS ends it.
Namespace VariDesign
    Module StandIn
        Sub Main()
            Dim window As New Form With {.Text = "VariDesign Deluxe", .Width = 420, .Height = 140}
            window.Controls.Add(New Label With {.Text = "This window stands in for VariDesign Deluxe.", .Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter})
            Application.Run(window)
        End Sub
    End Module
End Namespace
