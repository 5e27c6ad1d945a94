Imports Barricade

Public Class MonitorTests
    Inherits WithTrayIcons

    Private Function Count(ByVal objForm As frmMain, ByVal intCategory As Integer) As Integer
        ' Counts the changes listed under one category of tvChanges: 0 files, 1 folders, 2
        ' registry values, 3 registry keys, the same order as tvObj.
        Return objForm.tvChanges.Nodes(intCategory).Nodes.Count
    End Function

    ''' <summary>A file watched with its current checksum, as Add leaves it.</summary>
    Private Function WatchedFile(ByVal strName As String, ByVal strPath As String) As BarricadeItemFile
        ' Without this checksum the item would show as changed from the start, which ObjectsTests'
        ' refresh test relies on.
        Dim objFile As New BarricadeItemFile(strName, strPath)
        objFile.Checksum = MD5CheckSumFile(strPath)
        Return objFile
    End Function

    <Fact>
    Public Sub ChangesOfEveryKindShowOnceAndTurnTheIconToAlarm()
        Dim strFolder As String = NewFolder()
        Dim strFile As String = Path.Combine(strFolder, "a.txt")
        File.WriteAllText(strFile, "one")
        Dim strWatched As String = Directory.CreateDirectory(Path.Combine(strFolder, "watched")).FullName
        Dim strLogs As String = Directory.CreateDirectory(Path.Combine(strFolder, "logs")).FullName
        File.WriteAllText(Path.Combine(strLogs, "1.txt"), "1")
        Dim strKey As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        Dim objKey As RegistryKey = Registry.CurrentUser.CreateSubKey(strKey)
        objKey.SetValue("Colour", "blue")
        objKey.SetValue("Blob", New Byte() {1, 2}, RegistryValueKind.Binary)
        objKey.Close()
        Dim strGone As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        objKey = Registry.CurrentUser.CreateSubKey(strGone)
        objKey.SetValue("Size", "small")
        objKey.Close()

        ' A wildcard path needs a root without wildcards; under MONO_IOMAP "\.\" is the file system's root.
        Dim strPattern As String = "\." & strLogs.Replace("/", "\") & "\*.txt"
        Dim objPattern As New BarricadeItemFile("logs", strPattern)
        ' A pattern's checksum is the MD5 of the matched files' MD5s joined in GetFiles order, so
        ' adding 2.txt later changes it.
        objPattern.Checksum = MD5CheckSum(String.Concat(GetFiles(strPattern).Cast(Of String).Select(Function(f) MD5CheckSumFile(f))))
        Dim objFolder As New BarricadeItemFolder("watched", strWatched)
        objFolder.Checksum = MD5CheckSum(objFolder.Value)
        Dim objValue As New BarricadeItemRegValue("colour", strKey, RegistryHive.CurrentUser, "Colour")
        objValue.Checksum = MD5CheckSum(objValue.Value)
        ' Software\BarricadeTests\ plus the GUID becomes Software\BarricadeT*\ plus the GUID,
        ' which matches the same key through a wildcard.
        Dim objWildValue As New BarricadeItemRegValue("any colour", strKey.Replace("Tests\", "T*\"), RegistryHive.CurrentUser, "Colour")
        objWildValue.Checksum = MD5CheckSum(objWildValue.Value)
        ' Col* matches only Colour here, not Blob and not the Size added later.
        Dim objWildName As New BarricadeItemRegValue("colours", strKey, RegistryHive.CurrentUser, "Col*")
        objWildName.Checksum = MD5CheckSum(objWildName.Value)
        ' Si* matches Size in the key that the script deletes.
        Dim objGone As New BarricadeItemRegValue("gone", strGone, RegistryHive.CurrentUser, "Si*")
        objGone.Checksum = MD5CheckSum(objGone.Value)
        ' The data of a binary value is an array.
        Dim objBlob As New BarricadeItemRegValue("blob", strKey, RegistryHive.CurrentUser, "Blob")
        objBlob.Checksum = MD5CheckSum(objBlob.Value)
        ' The key's checksum covers its Value, so adding the value name Size changes it.
        Dim objRegKey As New BarricadeItemRegKey("key", strKey, RegistryHive.CurrentUser)
        objRegKey.Checksum = MD5CheckSum(objRegKey.Value)
        ' A wildcard path on a drive that is not there matches nothing, and the files after it are still watched.
        Dim objDrive As New BarricadeItemFile("drive", "C:\nosuch\*.txt")

        Dim objForm As frmMain = StartMain(objDrive, WatchedFile("a", strFile), objPattern, objFolder, objBlob, objGone, objValue, objWildValue, objWildName, objRegKey)
        ' The condition never holds, so this only waits out the limit and lets monitoring passes
        ' run before checking that nothing shows.
        WaitFor(Function() False, 5)
        Assert.Equal({0, 0, 0, 0}, Enumerable.Range(0, 4).Select(Function(i) Count(objForm, i)))

        File.AppendAllText(strFile, "two")
        File.WriteAllText(Path.Combine(strLogs, "2.txt"), "2")
        File.WriteAllText(Path.Combine(strWatched, "new.txt"), "")
        ' Another program changes the value, adds a value name to the key and deletes the key that "gone" watches.
        Dim strScript As String = Path.Combine(strFolder, "change.cs")
        ' The script runs in a separate csharp process, so the registry changes come from outside
        ' this process.
        File.WriteAllText(strScript, "var k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(@""" & strKey & """, true); k.SetValue(""Colour"", ""red""); k.SetValue(""Size"", ""1""); k.SetValue(""Blob"", new byte[] {1, 3}); k.Close(); Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(@""" & strGone & """);")
        Assert.True(Process.Start("csharp", strScript).WaitForExit(20000))

        ' Expected: files a and logs, folder watched, values colour, any colour, colours, blob and
        ' gone, and the key item; drive adds nothing.
        Assert.True(WaitFor(Function() Count(objForm, 0) = 2 AndAlso Count(objForm, 1) = 1 AndAlso Count(objForm, 2) = 5 AndAlso Count(objForm, 3) = 1))
        ' Waiting again and repeating the counts shows that each change is listed once and is not
        ' added again on later passes.
        WaitFor(Function() False, 5)
        Assert.Equal({2, 1, 5, 1}, Enumerable.Range(0, 4).Select(Function(i) Count(objForm, i)))
        ' With changes present, the tray icon's text matches the alarm icon's.
        Assert.Equal(objForm.mainIconAlarm.Text, objForm.mainIcon.Text)
        ' Файл means File: the pattern item is reported by its name.
        Assert.Contains("Файл: logs", objForm.GetChangesString)
    End Sub

    <Fact>
    Public Sub ARecursiveWildcardKeyReadsEachMatchedKeyOnce()
        Dim strKey As String = "Software\BarricadeTests\" & Guid.NewGuid.ToString("N")
        Registry.CurrentUser.CreateSubKey(strKey & "\A\X").Close()
        Registry.CurrentUser.CreateSubKey(strKey & "\B\X").Close()
        ' \* matches the subkeys A and B, and Recursive takes in X under each of them.
        Dim objRegKey As New BarricadeItemRegKey("keys", strKey & "\*", RegistryHive.CurrentUser)
        objRegKey.Recursive = True

        Dim strValue As String = objRegKey.Value.ToLower
        ' Each key's own subkey shows once: the text splits into two parts at it.
        Assert.Equal(2, Split(strValue, "\a\x").Length)
        Assert.Equal(2, Split(strValue, "\b\x").Length)
    End Sub

    <Fact>
    Public Sub ChangesViewRefreshesOneAndDeletesACategory()
        Dim strFolder As String = NewFolder()
        Dim objFiles As New List(Of BarricadeItemFile)
        For Each strName As String In {"a", "b", "c"}
            File.WriteAllText(Path.Combine(strFolder, strName), strName)
            objFiles.Add(WatchedFile(strName, Path.Combine(strFolder, strName)))
        Next
        Dim objForm As frmMain = StartMain(objFiles.ToArray)
        For Each strName As String In {"a", "b", "c"}
            File.AppendAllText(Path.Combine(strFolder, strName), "changed")
        Next
        ' Each file changes after its checksum was taken, so three file changes are expected.
        Assert.True(WaitFor(Function() Count(objForm, 0) = 3))

        ' With a single change selected, Refresh accepts only a's current state after one Yes.
        objForm.tvChanges.SelectedNode = objForm.tvChanges.Nodes(0).Nodes(0)
        Answer(Click("Yes"))
        objForm.mnuContextChangesRefresh.PerformClick()
        ' a's stored checksum is now that of the changed file.
        Assert.Equal(MD5CheckSumFile(Path.Combine(strFolder, "a")), Config.Files(0).Checksum)
        Assert.Equal(2, Count(objForm, 0))

        ' With the category node selected, Delete acts on every listed change after two
        ' confirmations.
        objForm.tvChanges.SelectedNode = objForm.tvChanges.Nodes(0)
        Answer(Click("Yes"), Click("Yes"))
        objForm.mnuContextChangesDel.PerformClick()
        Assert.Equal(0, Count(objForm, 0))
        ' Deleting the changes removed b and c from the watch list; a had been refreshed first, so
        ' it stayed.
        Assert.Equal({"a"}, Config.Files.Cast(Of BarricadeItemFile).Select(Function(f) f.Name))
        Assert.Equal({"a"}, objForm.tvObj.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        ' With no changes left, the icon is back to idle.
        Assert.Equal(objForm.mainIconIdle.Text, objForm.mainIcon.Text)
    End Sub

    <Fact>
    Public Sub ChangesViewRefreshesAWholeCategory()
        Dim strFolder As String = NewFolder()
        Dim objFiles As New List(Of BarricadeItemFile)
        For Each strName As String In {"a", "b"}
            File.WriteAllText(Path.Combine(strFolder, strName), strName)
            objFiles.Add(WatchedFile(strName, Path.Combine(strFolder, strName)))
        Next
        Dim objForm As frmMain = StartMain(objFiles.ToArray)
        File.AppendAllText(Path.Combine(strFolder, "a"), "changed")
        File.AppendAllText(Path.Combine(strFolder, "b"), "changed")
        Assert.True(WaitFor(Function() Count(objForm, 0) = 2))

        objForm.tvChanges.SelectedNode = objForm.tvChanges.Nodes(0)
        ' Refreshing a whole category asks twice, as deleting one does.
        Answer(Click("Yes"), Click("Yes"))
        objForm.mnuContextChangesRefresh.PerformClick()

        Assert.Equal(0, Count(objForm, 0))
        ' b, the last item, got its current checksum too, so every listed item was refreshed.
        Assert.Equal(MD5CheckSumFile(Path.Combine(strFolder, "b")), Config.Files(1).Checksum)
        ' Nothing comes back as changed after more passes.
        WaitFor(Function() False, 5)
        Assert.False(objForm.HaveChanges)
    End Sub

End Class
