' A plain stand-in for the VariDesign Deluxe installer that SETS runs when VariDesign Deluxe is
' missing. It writes the VariDesign Deluxe stand-in that it carries to the place where SETS looks:
' VariDesign Deluxe\Varidesign_deluxe.exe under the program files folder.
Namespace VariDesign
    Module Installer
        Sub Main()
            Dim target As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "VariDesign Deluxe", "Varidesign_deluxe.exe")
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(IO.Path.GetFullPath(target)))
            Using program As IO.Stream = GetType(Installer).Assembly.GetManifestResourceStream("Varidesign_deluxe.exe"), file As IO.Stream = IO.File.Create(target)
                program.CopyTo(file)
            End Using
        End Sub
    End Module
End Namespace
