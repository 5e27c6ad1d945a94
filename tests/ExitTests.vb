Imports Barricade

''' <summary>
''' Exit ends the process and the command line is the process's own, so these run the program
''' itself, and use its tray menu through a tray host at the top left of the display.
''' </summary>
Public Class ExitTests

    Private Sub ExitFromTheTray(ByVal objProcess As Process)
        XDo("mousemove 12 12 click 3")
        XDo("mousemove 67 93 click 1")
        XDo("key shift+Tab space")
        Assert.True(objProcess.WaitForExit(10000))
    End Sub

    <Fact>
    Public Sub ExitSavesTheSettingsUnlessReadOnly()
        Dim strFolder As String = CopyOfPrograms()
        Dim strCfg As String = Path.Combine(strFolder, "my.cfg")
        Dim objCfg As New clsCfg
        objCfg.Files.Add(New BarricadeItemFile("a", "/tmp/a"))
        objCfg.System.FileScanning = True
        objCfg.Save(strCfg)
        File.AppendAllText(strCfg, vbLf)
        Dim strWritten As String = File.ReadAllText(strCfg)
        Dim objTray As Process = Process.Start("trayer", "--edge top --align left --widthtype pixel --width 60 --height 24")
        Try
            ExitFromTheTray(StartProgram(strFolder, "Barricade.exe", "*file:my.cfg *ro"))
            Assert.Equal(strWritten, File.ReadAllText(strCfg))

            ExitFromTheTray(StartProgram(strFolder, "Barricade.exe", "*file:my.cfg"))
            Assert.NotEqual(strWritten, File.ReadAllText(strCfg))
            Dim objSaved As New clsCfg
            Config = objSaved
            Assert.Null(objSaved.Load(strCfg))
            Assert.Equal("a", objSaved.Files(0).Name)
            Assert.True(objSaved.System.FileScanning)
        Finally
            objTray.Kill()
        End Try
    End Sub

    <Fact>
    Public Sub ImportSwitchOpensTheImportDialogAtStart()
        Dim strFolder As String = CopyOfPrograms()
        Dim objCfg As New clsCfg
        objCfg.Files.Add(New BarricadeItemFile("a", "/tmp/a"))
        objCfg.Save(Path.Combine(strFolder, "in.cfg"))

        Dim objProcess As Process = StartProgram(strFolder, "Barricade.exe", "*import:in.cfg")
        Try
            ' The import dialog's path box is a window named after the file it loaded.
            Dim objSearch As New ProcessStartInfo("xdotool", "search --name ^in.cfg$")
            objSearch.UseShellExecute = False
            objSearch.RedirectStandardOutput = True
            Assert.NotEmpty(Process.Start(objSearch).StandardOutput.ReadToEnd.Trim)
        Finally
            objProcess.Kill()
        End Try
    End Sub

End Class
