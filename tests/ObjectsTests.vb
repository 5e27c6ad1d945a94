Imports Barricade

Public Class ObjectsTests
    Inherits WithTrayIcons

    <Fact>
    Public Sub DeleteOneItemThenAWholeCategoryAfterTwoConfirmations()
        Dim strFolder As String = NewFolder()
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", Path.Combine(strFolder, "a")),
                                           New BarricadeItemFolder("one", strFolder), New BarricadeItemFolder("two", strFolder & "/x"))

        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(0).Nodes(0)
        ' One Yes is enough for a single item.
        Dim texts As List(Of String) = Answer(Click("Yes"))
        objForm.mnuContextDelete.PerformClick()
        ' Файл means File: the question names the item by kind and name, followed by a line break.
        Assert.Equal("Удалить объект?" & vbCrLf & "Файл: a" & vbCrLf, texts(0))
        Assert.Equal(0, Config.Files.Count)
        Assert.Empty(objForm.tvObj.Nodes(0).Nodes)

        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(1)
        ' Yes then No: the second confirmation cancels, so both folders stay.
        Answer(Click("Yes"), Click("No"))
        objForm.mnuContextDelete.PerformClick()
        Assert.Equal(2, Config.Folders.Count)

        ' Two Yes answers delete every item of the category.
        Answer(Click("Yes"), Click("Yes"))
        objForm.mnuContextDelete.PerformClick()
        Assert.Equal(0, Config.Folders.Count)
        Assert.Empty(objForm.tvObj.Nodes(1).Nodes)
    End Sub

    <Fact>
    Public Sub RefreshAcceptsTheCurrentStateOfAnItemAndOfACategory()
        Dim strFolder As String = NewFolder()
        Dim strA As String = Path.Combine(strFolder, "a")
        Dim strB As String = Path.Combine(strFolder, "b")
        File.WriteAllText(strA, "a")
        File.WriteAllText(strB, "b")
        ' No checksums are set, so both files show as changed once monitoring has looked at them.
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", strA), New BarricadeItemFile("b", strB))
        Assert.True(WaitFor(Function() objForm.tvChanges.Nodes(0).Nodes.Count = 2))

        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(0).Nodes(0)
        Answer(Click("Yes"))
        ' Refresh on one item takes its current checksum and drops its change.
        objForm.mnuContextRefresh.PerformClick()
        Assert.Equal(MD5CheckSumFile(strA), Config.Files(0).Checksum)
        Assert.Equal(1, objForm.tvChanges.Nodes(0).Nodes.Count)

        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(0)
        ' The category node needs two confirmations; then b gets its checksum as well and no
        ' changes remain.
        Answer(Click("Yes"), Click("Yes"))
        objForm.mnuContextRefresh.PerformClick()
        Assert.Equal(MD5CheckSumFile(strB), Config.Files(1).Checksum)
        Assert.False(objForm.HaveChanges)
        Assert.Equal(objForm.mainIconIdle.Text, objForm.mainIcon.Text)
    End Sub

    <Fact>
    Public Sub TrayMenuStopsStartsAndTogglesMonitoring()
        Dim strFolder As String = NewFolder()
        File.WriteAllText(Path.Combine(strFolder, "a"), "a")
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", Path.Combine(strFolder, "a")))
        ' The file has no checksum, so a change shows soon after start.
        Assert.True(WaitFor(Function() objForm.HaveChanges))

        ' Stop all turns off all four kinds of scanning.
        objForm.mnuTrayMonStopAll.PerformClick()
        ' The popup handler is private and sets the items' images and default item, so it runs
        ' before they are read.
        CallPrivate(objForm, "mnuTray_Popup", objForm.mnuTray, EventArgs.Empty)
        Assert.False(Config.System.FileScanning Or Config.System.FolderScanning Or Config.System.RegValueScanning Or Config.System.RegKeyScanning)
        Assert.Null(objForm.mnuTrayMonFiles.Image)
        ' With monitoring stopped, the Changes item is expected to be the default.
        Assert.True(objForm.mnuTrayChanges.DefaultItem)

        objForm.mnuTrayMonFiles.PerformClick()
        CallPrivate(objForm, "mnuTray_Popup", objForm.mnuTray, EventArgs.Empty)
        Assert.True(Config.System.FileScanning)
        ' The check image is the same object as picCheck's, not a copy.
        Assert.Same(objForm.picCheck.Image, objForm.mnuTrayMonFiles.Image)
        ' The assert expects the earlier change to be gone once file scanning is on again.
        Assert.False(objForm.HaveChanges)

        objForm.mnuTrayMonStartAll.PerformClick()
        Assert.True(Config.System.FileScanning And Config.System.FolderScanning And Config.System.RegValueScanning And Config.System.RegKeyScanning)
    End Sub

    <Fact>
    Public Sub ClosingHidesTheWindowAndTheTrayBringsItBack()
        Dim objForm As frmMain = StartMain()
        ' Close only hides the window, and the form stays usable afterwards.
        objForm.Close()
        Assert.False(objForm.Visible)

        ' A double-click on the tray icon shows the window on the objects panel.
        CallPrivate(objForm, "mainIcon_DoubleClick", objForm.mainIcon, EventArgs.Empty)
        Assert.True(objForm.Visible)
        Assert.True(objForm.panelObjects.Visible)

        ' The tray Changes item switches the window to the changes panel.
        objForm.mnuTrayChanges.PerformClick()
        Assert.True(objForm.panelChanges.Visible)
    End Sub

End Class
