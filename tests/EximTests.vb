Imports Barricade

Public Class EximTests
    Inherits WithTrayIcons

    <Fact>
    Public Sub ExportSavesTheTickedItemsAsASettingsFile()
        Dim strOut As String = Path.Combine(NewFolder, "out.cfg")
        ' Two files and one folder, so exporting only the files category can be told apart from
        ' exporting everything.
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", "/tmp/a"), New BarricadeItemFile("b", "/tmp/b"),
                                           New BarricadeItemFolder("docs", "/tmp"))

        Dim texts As List(Of String) = Answer(Sub(f)
                                                  Dim objExim As frmExim = f
                                                  ' Nodes(0) is the files category of the export tree;
                                                  ' ticking it takes both files and leaves the folder
                                                  ' out.
                                                  objExim.tvMain.Nodes(0).Checked = True
                                                  objExim.txtConfigFilePath.Text = strOut
                                                  objExim.cmdOk.PerformClick()
                                              End Sub, Click("OK"))
        objForm.mnuContextExport.PerformClick()

        ' The confirmation ends with the output path on its own line.
        Assert.Equal("Настройки сохранены в файл:" & vbCrLf & strOut, texts(0))
        Dim objSaved As New clsCfg
        ' Load returns Nothing when it succeeds, so this also checks that the saved file can be
        ' read back.
        Assert.Null(objSaved.Load(strOut))
        Assert.Equal({"a", "b"}, objSaved.Files.Cast(Of BarricadeItemFile).Select(Function(i) i.Name))
        Assert.Equal(0, objSaved.Folders.Count)
    End Sub

    <Fact>
    Public Sub ImportLoadsAFileReplacesOrSkipsExistingItemsAndRefillsTheTree()
        Dim strFolder As String = NewFolder()
        Dim strBad As String = Path.Combine(strFolder, "bad.cfg")
        ' This text is not a settings file, so loading it should give the load-failure message
        ' first.
        File.WriteAllText(strBad, "not settings")
        Dim strIn As String = Path.Combine(strFolder, "in.cfg")
        Dim objIn As New clsCfg
        For Each strName As String In {"a", "b", "c"}
            ' Each imported item carries the checksum imported, so the asserts can tell imported
            ' items from kept ones.
            objIn.Files.Add(New BarricadeItemFile(strName, "/tmp/" & strName) With {.Checksum = "imported"})
        Next
        objIn.Save(strIn)
        ' a and c already exist without checksums; b is new.
        Dim objForm As frmMain = StartMain(New BarricadeItemFile("a", "/tmp/a"), New BarricadeItemFile("c", "/tmp/c"))
        Dim objExim As frmExim = Nothing
        ' ChrW(13) is Enter, the key on which the path box loads the file.
        Dim enter As New KeyPressEventArgs(ChrW(13))

        ' Expected messages in order: the load failure, the replace question for a (answered Yes),
        ' the one for c (answered No), then the import-done message read as texts(3).
        Dim texts As List(Of String) = Answer(
            Sub(f)
                objExim = f
                objExim.txtConfigFilePath.Text = strBad
                CallPrivate(objExim, "txtConfigFilePath_KeyPress", objExim.txtConfigFilePath, enter)
            End Sub,
            Click("OK", Sub()
                            objExim.txtConfigFilePath.Text = strIn
                            CallPrivate(objExim, "txtConfigFilePath_KeyPress", objExim.txtConfigFilePath, enter)
                            objExim.tvMain.Nodes(0).Checked = True
                            objExim.cmdOk.PerformClick()
                        End Sub),
            Click("Yes"), Click("No"), Click("OK"))
        objForm.mnuContextImport.PerformClick()

        Assert.StartsWith("Не удалось загрузить файл конфигурации.", texts(0))
        Assert.Equal("Такой объект уже есть. Заменить его?", texts(1))
        Assert.Equal("Настройки импортированы.", texts(3))
        ' a was replaced and now comes after c, then b was added; c was kept where it was.
        Assert.Equal({"c", "a", "b"}, Config.Files.Cast(Of BarricadeItemFile).Select(Function(i) i.Name))
        ' c keeps its own checksum, which is none, while a and b carry the imported one.
        Assert.Equal({Nothing, "imported", "imported"}, Config.Files.Cast(Of BarricadeItemFile).Select(Function(i) i.Checksum))
        Assert.Equal({"c", "a", "b"}, objForm.tvObj.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
    End Sub

End Class
