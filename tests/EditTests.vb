Imports Barricade

Public Class EditTests
    Inherits WithTrayIcons

    <Fact>
    Public Sub AddFileChecksTheNameAndDuplicatesThenStoresItsChecksum()
        ' The file gets real content because the last checksum assert compares against the MD5 of
        ' this file.
        Dim strFolder As String = NewFolder()
        Dim strFile As String = Path.Combine(strFolder, "a.txt")
        File.WriteAllText(strFile, "one")
        ' StartMain gets one item named a with this same path; it becomes Config.Files(0), which
        ' the duplicate step below runs into.
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", strFile))
        Dim objEdit As frmEdit = Nothing

        ' The handlers answer the windows in the order they open: the edit form, then the message
        ' after an OK with no name, then the message after the name a; texts is expected to hold
        ' those two message texts in order.
        Dim texts As List(Of String) = Answer(
            Sub(f)
                objEdit = f
                objEdit.txtFilePath.Text = strFile
                ' Only the path is filled, so this OK is expected to stop at the missing-name
                ' message and leave the form open.
                objEdit.cmdOk.PerformClick()
            End Sub,
            Click("OK", Sub()
                            ' The item given to StartMain already has this name and this path, so
                            ' this OK is expected to give the already-in-the-list message.
                            objEdit.txtFileName.Text = "a"
                            objEdit.cmdOk.PerformClick()
                        End Sub),
            Click("OK", Sub()
                            ' The path is still the same file, so the duplicate check that lets b
                            ' through cannot be on the path alone.
                            objEdit.txtFileName.Text = "b"
                            objEdit.cmdOk.PerformClick()
                        End Sub))
        ' The handlers above only start running once this menu item opens frmEdit for a new file.
        objForm.mnuContextAddFile.PerformClick()

        Assert.Equal({"Введите имя.", "Такой объект уже есть в списке."}, texts)
        ' The caption reads Add file, showing that the form was opened for adding and not for
        ' editing.
        Assert.Equal("Добавить файл", objEdit.Text)
        Assert.Equal(2, Config.Files.Count)
        ' Index 1, because the new item comes after the one StartMain added; its checksum is taken
        ' from the file's content when it is added, here one.
        Assert.Equal(MD5CheckSumFile(strFile), Config.Files(1).Checksum)
        ' Nodes(0) is the files category, and its nodes follow the list order.
        Assert.Equal({"a", "b"}, objForm.tvObj.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' The node's Tag is expected to be the same object as the item in Config, not an equal
        ' copy.
        Assert.Same(Config.Files(1), objForm.tvObj.Nodes(0).Nodes(1).Tag)
    End Sub

    <Fact>
    Public Sub AddFolderAsksAboutAMissingFolder()
        Dim strFolder As String = NewFolder()
        Dim objForm As frmMain = StartMain()
        Dim objEdit As frmEdit = Nothing

        ' After the missing-folder question is answered No, the form stays open with the name and
        ' the recursive tick kept, and only the path changes before the second OK.
        Dim texts As List(Of String) = Answer(
            Sub(f)
                objEdit = f
                objEdit.txtFolderName.Text = "docs"
                objEdit.txtFolderPath.Text = Path.Combine(strFolder, "missing")
                objEdit.chkFolderRecursive.Checked = True
                objEdit.cmdOk.PerformClick()
            End Sub,
            Click("No", Sub()
                            objEdit.txtFolderPath.Text = strFolder
                            objEdit.cmdOk.PerformClick()
                        End Sub))
        objForm.mnuContextAddFolder.PerformClick()

        ' Only one message is expected, because the second path exists and no question is asked
        ' about it.
        Assert.Equal({"Папка не найдена. Все равно добавить?"}, texts)
        Dim objFolder As BarricadeItemFolder = Config.Folders(0)
        Assert.Equal(strFolder, objFolder.Path)
        ' True only because the tick set before the No answer survived it.
        Assert.True(objFolder.Recursive)
        ' A folder's checksum is the MD5 of its Value text, the same way MonitorTests builds a
        ' folder's expected checksum.
        Assert.Equal(MD5CheckSum(objFolder.Value), objFolder.Checksum)
        ' Nodes(1) is the folders category.
        Assert.Equal("docs", objForm.tvObj.Nodes(1).Nodes(0).Text)
    End Sub

    ''' <summary>Takes the item with this text from the list that a "..." button opens: a hive, a value name.</summary>
    Private Function PickFromList(ByVal strText As String, ByVal thenDo As Action) As Action(Of Form)
        ' The list is searched by exact text, and First throws if no item matches, which fails the
        ' test inside the handler; after OK, the next step, thenDo, goes to AfterClose with this
        ' form.
        Return Sub(f)
                   Dim objSelect As frmSelect = f
                   objSelect.lvMain.Items.Cast(Of ListViewItem).First(Function(i) i.Text = strText).Selected = True
                   objSelect.cmdOk.PerformClick()
                   AfterClose(f, thenDo)
               End Sub
    End Function

    ''' <summary>Opens the key's path in the registry tree dialog, selects the key and presses OK.</summary>
    Private Function PickKey(ByVal strKey As String, ByVal thenDo As Action) As Action(Of Form)
        ' The walk starts at the tree's first node and follows the key one name at a time, for
        ' example Software, then BarricadeTests, then the GUID; it expands each level before
        ' searching its children and matches names without case, as registry names do.
        Return Sub(f)
                   Dim objSelect As frmSelectReg = f
                   Dim objNode As TreeNode = objSelect.tvMain.Nodes(0)
                   For Each strName As String In Split(strKey, "\")
                       objNode.Expand()
                       objNode = objNode.Nodes.Cast(Of TreeNode).First(Function(n) String.Equals(n.Text, strName, StringComparison.OrdinalIgnoreCase))
                   Next
                   objSelect.tvMain.SelectedNode = objNode
                   objSelect.cmdOk.PerformClick()
                   AfterClose(f, thenDo)
               End Sub
    End Function

    <Fact>
    Public Sub AddRegistryValueThroughTheHiveListTheKeyTreeAndTheValueList()
        ' A new GUID under Software\BarricadeTests gives each run its own key, so values left by
        ' other runs cannot match.
        Dim strKey As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        Registry.CurrentUser.CreateSubKey(strKey).SetValue("Colour", "blue")
        Dim objForm As frmMain = StartMain()
        Dim objEdit As frmEdit = Nothing

        ' The chain runs through the hive list, the key tree and the value-name list, then presses
        ' OK, and each picker's thenDo starts the next step.
        Answer(Sub(f)
                   objEdit = f
                   objEdit.cmdRegValueHiveBrowse.PerformClick()
               End Sub,
               PickFromList(Registry.CurrentUser.Name, Sub() objEdit.cmdRegValuePathBrowse.PerformClick()),
               PickKey(strKey, Sub()
                                   ' Meanwhile a watcher's pass opens and closes the same key.
                                   RegKeyExist(RegistryHive.CurrentUser, objEdit.txtRegValuePath.Text)
                                   objEdit.cmdRegValueValueNameBrowse.PerformClick()
                               End Sub),
               PickFromList("Colour", Sub() objEdit.cmdOk.PerformClick()))
        objForm.mnuContextAddRegValue.PerformClick()

        Dim objValue As BarricadeItemRegValue = Config.RegValues(0)
        Assert.Equal(RegistryHive.CurrentUser, objValue.RegHive)
        ' Paths are compared in lower case, because the key tree may give the names in a different
        ' case from the one they were created in.
        Assert.Equal(strKey.ToLower, objValue.Path.ToLower)
        Assert.Equal("blue", objValue.Value)
        ' A registry value's checksum is the MD5 of its data, here blue.
        Assert.Equal(MD5CheckSum("blue"), objValue.Checksum)
        ' Nodes(2) is the registry values category; no name was typed, so the expected text Colour
        ' is the picked value name.
        Assert.Equal("Colour", objForm.tvObj.Nodes(2).Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub AddRegistryKeyThroughTheTreeAfterAWildcardDuplicate()
        Dim strKey As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        Registry.CurrentUser.CreateSubKey(strKey & "\Sub").Close()
        ' The existing item has a wildcard path, and the first OK below uses the same name, path
        ' and hive, so it is expected to be refused as a duplicate.
        Dim objForm As frmMain = StartMain(New BarricadeItemRegKey("tests", "Software\BarricadeT*", RegistryHive.CurrentUser))
        Dim objEdit As frmEdit = Nothing

        Dim texts As List(Of String) = Answer(
            Sub(f)
                objEdit = f
                objEdit.txtRegKeyName.Text = "tests"
                objEdit.txtRegKeyPath.Text = "Software\BarricadeT*"
                objEdit.chkRegKeyRecursive.Checked = True
                ' The hive is picked through the list, and the thenDo of that pick presses the
                ' first OK.
                objEdit.cmdRegKeyHiveBrowse.PerformClick()
            End Sub,
            PickFromList(Registry.CurrentUser.Name, Sub() objEdit.cmdOk.PerformClick()),
            Click("OK", Sub()
                            ' A new name and a key picked from the tree replace the duplicate; the
                            ' recursive tick stays set from before.
                            objEdit.txtRegKeyName.Text = "picked"
                            objEdit.cmdRegKeyBrowse.PerformClick()
                        End Sub),
            PickKey(strKey, Sub() objEdit.cmdOk.PerformClick()))
        objForm.mnuContextAddRegKey.PerformClick()

        Assert.Equal({"Такой объект уже есть в списке."}, texts)
        ' Index 1, after the item StartMain added.
        Dim objKey As BarricadeItemRegKey = Config.RegKeys(1)
        Assert.Equal(RegistryHive.CurrentUser, objKey.RegHive)
        Assert.Equal(strKey.ToLower, objKey.Path.ToLower)
        Assert.True(objKey.Recursive)
        Assert.Equal(MD5CheckSum(objKey.Value), objKey.Checksum)
        ' The key was created with subkey Sub and this check is case-sensitive, so Value is
        ' expected to hold the subkey path in lower case.
        Assert.Contains("\sub", objKey.Value)
        ' Nodes(3) is the registry keys category.
        Assert.Equal({"tests", "picked"}, objForm.tvObj.Nodes(3).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub EditingARegistryKeyOpensTheTreeOnThatKey()
        Dim strKey As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        Registry.CurrentUser.CreateSubKey(strKey & "\Sub").Close()
        Dim objForm As frmMain = StartMain(New BarricadeItemRegKey("key", strKey, RegistryHive.CurrentUser))
        ' Selecting the item's node makes the Edit menu open frmEdit on this item.
        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(3).Nodes(0)
        Dim objEdit As frmEdit = Nothing
        Dim strSelected As String = Nothing
        Dim blnPopup As Boolean

        Dim texts As List(Of String) = Answer(
            Sub(f)
                objEdit = f
                objEdit.cmdRegKeyBrowse.PerformClick()
            End Sub,
            Sub(f)
                Dim objSelect As frmSelectReg = f
                Dim objNode As TreeNode = objSelect.tvMain.SelectedNode
                ' FullPath joins node texts from the root, so on the right key it reads
                ' HKEY_CURRENT_USER\Software\BarricadeTests\ followed by the GUID.
                If objNode IsNot Nothing Then strSelected = objNode.FullPath
                ' The context menu opens after a click on no node.
                objSelect.tvMain.SelectedNode = Nothing
                ' Any exception leaves blnPopup False, and the assert at the end reports it
                ' instead of the test failing here.
                Try
                    CallPrivate(objSelect, "mnuContext_Popup", objSelect.mnuContext, EventArgs.Empty)
                    blnPopup = True
                Catch
                End Try
                objSelect.tvMain.SelectedNode = objNode
                ' With no selected node there is nothing to accept, so Cancel closes the dialog
                ' and the assert on strSelected reports the problem.
                If objNode Is Nothing Then objSelect.DialogResult = DialogResult.Cancel Else objSelect.cmdOk.PerformClick()
                AfterClose(f, Sub() objEdit.cmdOk.PerformClick())
            End Sub)
        objForm.mnuContextEdit.PerformClick()

        ' No message is expected: the unchanged key is not reported as a duplicate of itself.
        Assert.Empty(texts)
        Assert.Equal(LCase(Registry.CurrentUser.Name & "\" & strKey), LCase(strSelected))
        Assert.True(blnPopup)
        Assert.Equal(strKey.ToLower, Config.RegKeys(0).Path.ToLower)
    End Sub

    <Fact>
    Public Sub DoubleClickEditsTheItemInPlace()
        Dim strFile As String = Path.Combine(NewFolder, "a.txt")
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", strFile))
        objForm.tvObj.SelectedNode = objForm.tvObj.Nodes(0).Nodes(0)
        Dim strOldName As String = Nothing

        Answer(Sub(f)
                   Dim objEdit As frmEdit = f
                   ' Read before the change, to show that the form was filled from the selected
                   ' item.
                   strOldName = objEdit.txtFileName.Text
                   objEdit.txtFileName.Text = "renamed"
                   objEdit.cmdOk.PerformClick()
               End Sub, Click("Yes"))
        ' The double-click handler is private, so it is called directly with the tree as sender.
        CallPrivate(objForm, "tvObj_DoubleClick", objForm.tvObj, EventArgs.Empty)

        Assert.Equal("a", strOldName)
        Assert.Equal("renamed", Config.Files(0).Name)
        ' Still one item, because the edit replaced it instead of adding a second one.
        Assert.Equal(1, Config.Files.Count)
        Assert.Equal("renamed", objForm.tvObj.Nodes(0).Nodes(0).Text)
    End Sub

End Class
