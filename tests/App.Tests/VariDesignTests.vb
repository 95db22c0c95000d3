''' <summary>
''' Clicks the Design Band Saw menu item with a scripted reply to its prompt and checks both
''' outcomes. "Yes" shows the not-installed message, installs the program and starts a process that
''' the Exit menu item ends. "No" shows one message, installs nothing and starts no process. Each
''' test restores the working directory and stops the application in Finally.
''' </summary>
Public Class VariDesignTests
    ''' <summary>Design Band Saw from a fresh working folder, so that the program files folder that it finds (empty under Mono) holds no install yet.</summary>
    Private Function DesignBandSaw(reply As String) As Process
        ' The new temporary folder has a unique name, so the relative paths checked later resolve
        ' inside it.
        Environment.CurrentDirectory = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
        Answer(reply)
        frmMain.menuDesignBandSaw.PerformClick()
        ' Reads the private process field through the Field helper.
        Return Field(frmMain, "myProcess")
    End Function

    <Fact>
    Public Sub YesInstallsAndStartsVariDesignAndExitEndsIt()
        StartSets()
        Dim folder As String = Environment.CurrentDirectory
        Try
            Dim program As Process = DesignBandSaw("Yes")
            Assert.StartsWith("The VariDesign Deluxe software has not been installed", Messages.Single())
            Assert.True(IO.File.Exists(IO.Path.Combine("VariDesign Deluxe", "Varidesign_deluxe.exe")))
            Assert.False(program.HasExited)
            frmMain.menuExit.PerformClick()
            ' Waits up to ten seconds for the started program to end.
            Assert.True(program.WaitForExit(10000))
        Finally
            Environment.CurrentDirectory = folder
            StopSets()
        End Try
    End Sub

    <Fact>
    Public Sub NoInstallsAndStartsNothing()
        StartSets()
        Dim folder As String = Environment.CurrentDirectory
        Try
            Dim program As Process = DesignBandSaw("No")
            Assert.Single(Messages)
            Assert.False(IO.Directory.Exists("VariDesign Deluxe"))
            ' Id throws InvalidOperationException because the Process object was never started.
            Assert.Throws(Of InvalidOperationException)(Function() program.Id)
        Finally
            Environment.CurrentDirectory = folder
            StopSets()
        End Try
    End Sub
End Class
