Imports Barricade

''' <summary>
''' Inheriting WithTrayIcons lets xUnit dispose each test instance, which hides the tray icon of
''' every form started through StartMainOn.
''' </summary>
Public Class StartTests
    Inherits WithTrayIcons

    <Fact>
    Public Sub StartShowsTheSavedItemsUnderTheFourCategories()
        Dim strFolder As String = NewFolder()
        ' StartMain saves both items to a fresh settings file with every scanning switch on, then
        ' shows the form on that file.
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("notes", Path.Combine(strFolder, "notes.txt")), _
                                           New BarricadeItemFolder("docs", strFolder))

        Assert.Equal("Barricade, ver. 1.0", objForm.Text)
        Assert.True(objForm.panelObjects.Visible)
        ' File items land under the first node and folder items under the second, which the next
        ' two checks rely on.
        Assert.Equal({"Файлы", "Папки", "Значения реестра", "Ключи реестра"}, objForm.tvObj.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Assert.Equal("notes", objForm.tvObj.Nodes(0).Nodes(0).Text)
        Assert.Equal("docs", objForm.tvObj.Nodes(1).Nodes(0).Text)
        ' The tooltip ends with the settings path that StartMainOn stored in strConfigFile.
        Assert.Equal("Barricade: изменений нет" & vbCrLf & GetField(objForm, "strConfigFile"), objForm.mainIcon.Text)
    End Sub

    <Fact>
    Public Sub StartOnASettingsFileThatFailsToLoadAsksAndIgnoreGoesOnEmpty()
        ' Answer is set up before the form is shown, so its timer is already polling when the
        ' boxes open during start; texts fills as each message box is answered.
        Dim texts As List(Of String) = Answer(Click("Ignore"), Click("Yes"))
        ' Nothing is written to this path, so loading it fails.
        Dim objForm As frmMain = StartMainOn(Path.Combine(NewFolder, "missing.cfg"))

        Assert.StartsWith("Не удалось загрузить файл конфигурации.", texts(0))
        Assert.Equal("Настройки могут быть потеряны. Продолжить?", texts(1))
        Assert.All(objForm.tvObj.Nodes.Cast(Of TreeNode), Sub(n) Assert.Empty(n.Nodes))
    End Sub

    <Fact>
    Public Sub CommandLineSwitchesAndABarePath()
        Dim objForm As New frmMain
        Dim strFile As String = Path.Combine(NewFolder, "my settings.cfg")
        ' The file has to exist, since a bare path to a missing file leaves ConfigFile Nothing, as
        ' the last check shows.
        File.WriteAllText(strFile, "")

        ' The config path holds a space, yet it must come back whole.
        Dim objInfo As Object = CallPrivate(objForm, "ParseCommandLine", "*file:" & strFile & " *ro *auto *import:/tmp/in.cfg")
        Assert.Equal(strFile, GetField(objInfo, "ConfigFile"))
        Assert.Equal("/tmp/in.cfg", GetField(objInfo, "ImportFile"))
        Assert.True(GetField(objInfo, "Ro"))
        Assert.True(GetField(objInfo, "Autorun"))

        objInfo = CallPrivate(objForm, "ParseCommandLine", strFile)
        Assert.Equal(strFile, GetField(objInfo, "ConfigFile"))
        Assert.False(GetField(objInfo, "Ro"))

        objInfo = CallPrivate(objForm, "ParseCommandLine", strFile & ".missing")
        Assert.Null(GetField(objInfo, "ConfigFile"))
    End Sub

    <Fact>
    Public Sub AboutShowsVersionChangesAndTranslator()
        Dim objForm As frmMain = StartMain()
        ' Checking the option alone swaps the panels, with no click needed.
        objForm.optAbout.Checked = True

        Assert.True(objForm.panelAbout.Visible)
        Assert.False(objForm.panelObjects.Visible)
        Assert.Equal("1.0", objForm.lblVersion.Text)
        Assert.StartsWith("Версия 1.0", objForm.txtBugsFeats.Text)
        Assert.Equal("Русский", objForm.Label8.Text)
        Assert.Equal("Sample Software", objForm.Label9.Text)
    End Sub

End Class
