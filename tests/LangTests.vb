''' <summary>
''' Tests the language switcher, BarricadeLang.frmMain, on a fresh copy of the programs folder from
''' CopyOfPrograms. ShowSwitcher points the form's private fields strLangDir and strCurrent at that
''' copy's lng folder and Barricade.exe.config before Show, because the first two tests read the
''' form's contents right after it appears. With the translations there, the form should show the
''' current language, list every translation and the translator, and enable OK; with lng deleted,
''' nothing can be chosen. The last test runs the switcher as its own process and presses keys
''' through XDo. Escape should leave the config untouched and write no .bak, while Return should
''' back up the old config and copy lng/English.config over it, binding redirect included.
''' Application.DoEvents after Close lets the form's closing messages run before the next test.
''' </summary>
Public Class LangTests

    Private Function ShowSwitcher(ByVal strFolder As String) As BarricadeLang.frmMain
        Dim objForm As New BarricadeLang.frmMain
        SetField(objForm, "strLangDir", Path.Combine(strFolder, "lng"))
        SetField(objForm, "strCurrent", Path.Combine(strFolder, "Barricade.exe.config"))
        objForm.Show()
        Return objForm
    End Function

    <Fact>
    Public Sub ListsTheTranslationsWithTheirTranslator()
        Dim strFolder As String = CopyOfPrograms()
        Dim objForm As BarricadeLang.frmMain = ShowSwitcher(strFolder)

        Assert.Equal("Русский", objForm.txtLang.Text)
        Assert.Equal("Выбор языка Barricade", objForm.Text)
        Assert.Equal({"English", "Русский"}, objForm.cboNewLang.Items.Cast(Of String).OrderBy(Function(s) s))
        Assert.Equal("Sample Software", objForm.lblLangInfo.Text)
        Assert.True(objForm.cmdOk.Enabled)
        objForm.Close()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub WithNoTranslationNothingCanBeChosen()
        Dim strFolder As String = CopyOfPrograms()
        Directory.Delete(Path.Combine(strFolder, "lng"), True)
        Dim objForm As BarricadeLang.frmMain = ShowSwitcher(strFolder)

        Assert.False(objForm.cboNewLang.Enabled)
        Assert.False(objForm.cmdOk.Enabled)
        objForm.Close()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub OkSwitchesBarricadeToTheChosenLanguageAndCancelChangesNothing()
        Dim strFolder As String = CopyOfPrograms()
        Dim strConfig As String = Path.Combine(strFolder, "Barricade.exe.config")
        Dim strRussian As String = File.ReadAllText(strConfig)

        Dim objProcess As Process = StartProgram(strFolder, "BarricadeLang.exe")
        XDo("search --sync --onlyvisible --name Barricade$ windowfocus key Escape")
        Assert.True(objProcess.WaitForExit(10000))
        Assert.Equal(strRussian, File.ReadAllText(strConfig))
        Assert.False(File.Exists(strConfig & ".bak"))

        objProcess = StartProgram(strFolder, "BarricadeLang.exe")
        XDo("search --sync --onlyvisible --name Barricade$ windowfocus key Return")
        Assert.True(objProcess.WaitForExit(10000))
        Assert.Equal(strRussian, File.ReadAllText(strConfig & ".bak"))
        Assert.Equal(File.ReadAllText(Path.Combine(strFolder, "lng", "English.config")), File.ReadAllText(strConfig))
        Assert.Contains("<bindingRedirect oldVersion=""0.0.0.0-8.0.0.0"" newVersion=""8.0.0.0"" />", File.ReadAllText(strConfig))
    End Sub

End Class
