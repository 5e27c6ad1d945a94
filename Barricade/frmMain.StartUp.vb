' Handles the main form's startup, shutdown and object-tree context menus. At load the process
' drops to idle priority, and StartUp runs these steps in order: parse the command line, load the
' configuration (retrying if needed), test whether the file can be written, build both trees, run
' an optional import, and start four lowest-priority worker threads. ShutDown saves the
' configuration unless it is marked read-only, then ends the process. Each context-menu handler
' that changes a Config collection first sets the matching Config.System scanning flag to False
' and sets it back to True afterwards. Root nodes 0 to 3 of tvObj and tvChanges stand for files,
' folders, registry values and registry keys.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lowers the priority, applies the layout direction, then runs StartUp, so everything StartUp
    ''' builds already uses that direction.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The priority class covers the whole process, so the worker threads started later also
        ' compete only for idle CPU time, on top of their own Lowest thread priority.
        CurrentProcess.PriorityClass = ProcessPriorityClass.Idle
        SetupRightToLeft()
        StartUp()
    End Sub

    ''' <summary>
    ''' Copies the localisation's right-to-left flag onto the form. In WinForms RightToLeft is an
    ''' ambient property, so child controls that leave it unset follow the form's value.
    ''' </summary>
    Public Sub SetupRightToLeft()
        If mdlMain.objLocal.blnRtl = True Then
            Me.RightToLeft = RightToLeft.Yes
        Else
            Me.RightToLeft = RightToLeft.No
        End If

    End Sub

    ''' <summary>
    ''' Works in one of two modes. If the command contains a "*", it is read as keys. Otherwise the
    ''' whole string is taken as a configuration path, and only when that file exists. When the
    ''' string is empty or names no existing file, no field is assigned here.
    ''' </summary>
    Private Function ParseCommandLine(ByVal strCommand As String) As CommandLineInfo
        Dim objRetVal As CommandLineInfo
        Dim intIndex As Integer = strCommand.IndexOf("*")
        Dim intIndexCmd As Integer
        Dim intLoop As Integer
        If intIndex > -1 Then
            ' These two flags are set when their key text appears anywhere in the command; the
            ' key's position does not matter.
            objRetVal.Autorun = strCommand.IndexOf(CMD_AUTO) > -1
            objRetVal.Ro = strCommand.IndexOf(CMD_RO) > -1
            intIndexCmd = strCommand.IndexOf(CMD_FILE)
            Dim strFile As String
            Dim strImport As String
            ' Collects characters from one past the key's match position up to the next "*" or the
            ' end of the string. Because of that one-character step, a key that starts with "*"
            ' does not end its own scan at once.
            If intIndexCmd > -1 Then
                For intLoop = intIndexCmd + 1 To strCommand.Length - 1
                    If strCommand.Substring(intLoop, 1) = "*" Then Exit For
                    strFile &= strCommand.Substring(intLoop, 1)
                Next
                Try
                    ' Splits only at the first colon. For example, collected text "file:C:\a b.cfg
                    ' " gives tmp(1) = "C:\a b.cfg ", and Trim gives "C:\a b.cfg", so the drive
                    ' colon and the spaces inside the path survive.
                    Dim tmp() As String = Split(strFile, ":", 2)
                    objRetVal.ConfigFile = tmp(1).Trim
                Catch
                    objRetVal.ConfigFile = Nothing
                End Try
            End If
            ' Reads the import path by the same scan-and-split rule as the configuration file,
            ' with its own accumulator, so the two values never mix.
            intIndexCmd = strCommand.IndexOf(CMD_IMPORT)
            If intIndexCmd > -1 Then
                For intLoop = intIndexCmd + 1 To strCommand.Length - 1
                    If strCommand.Substring(intLoop, 1) = "*" Then Exit For
                    strImport &= strCommand.Substring(intLoop, 1)
                Next
                Try
                    Dim tmp() As String = Split(strImport, ":", 2)
                    objRetVal.ImportFile = tmp(1).Trim
                Catch
                    objRetVal.ImportFile = Nothing
                End Try
            End If
        Else
            ' A bare argument, such as a path passed when a configuration file is opened by
            ' association, is accepted only if it exists. The read-only and autorun flags are then
            ' forced off.
            If IO.File.Exists(strCommand) = True Then
                objRetVal.ConfigFile = strCommand
                objRetVal.ImportFile = Nothing
                objRetVal.Ro = False
                objRetVal.Autorun = False
            End If
        End If
        ParseCommandLine = objRetVal
    End Function

    ''' <summary>
    ''' The order matters. The configuration must be loaded before the tooltips, the read-only test
    ''' and the trees use strConfigFile. The worker threads start only after the trees and the list
    ''' are filled. Minimising is the very last step.
    ''' </summary>
    Private Sub StartUp()
        ' Var
        Dim blnContinue As Boolean

        ' Bugs/feats
        ' ---
        txtBugsFeats.Text = _
            "Версия 1.0" & vbCrLf & _
            "+ Обработка файлов теперь еще на 30% быстрее!" & vbCrLf & _
            "+ Неужели конец? :)" & vbCrLf & _
            vbCrLf & _
            "Версия 0.9.*.rc5" & vbCrLf & _
            "+ Добавлен экспорт и импорт настроек" & vbCrLf & _
            "+ Теперь есть ключи командной строки (подробнее в справке):" & vbCrLf & _
            "   *auto - сворачивает окно программы после запуска" & vbCrLf & _
            "   *ro - файл конфигурации используется только для чтения" & vbCrLf & _
            "   *file:путь к файлу, можно без кавычек - использует указанный файл конфигурации" & vbCrLf & _
            "   *import:путь к файлу, можно без кавычек - после старта открывает окно импорта из заданного файла" & vbCrLf & _
            "+ Новый файл справки" & vbCrLf & _
            "+ Мелкие баги в обработке файлов (быстрее будет)" & vbCrLf & _
            "+ Теперь Barricade можно запустить через Пуск --> Выполнить... --> Barricade" & vbCrLf & _
            "+ Контекстное меню теперь отображает объект, по которому щелкнули" & vbCrLf & _
            "+ Первый финал релиз скоро :)" & vbCrLf & _
            vbCrLf & _
            "Версия 0.8.*.rc4" & vbCrLf & _
            "+ Исправлен баг в выбором ветки реестра - HKEY_CURRENT_USER не отображалась... Опечатка была..." & vbCrLf & _
            vbCrLf & _
            "Версия 0.7.*.rc3" & vbCrLf & _
            "+ В очередной раз изменен способ определения ReadOnly флага файла (наверное, в последний...)" & vbCrLf & _
            "+ Добавлена возможность добавлять несущствующие файлы/папки/ключи/значения реестра. Сделано это для того, чтобы отслеживать их появление." & vbCrLf & _
            "+ Добавлена возможность использовать * и ? в именах файлов, папок, ключей и значений реестра. Сильная опция, но будьте осторожны - ее применение должно быть оправдано." & vbCrLf & _
            "+ Мелкие интерфейсные фиксы" & vbCrLf & _
            "+ Tooltip иконки в области оповещения теперь показывает и файл конфигурации. Для тех, кто запускает несколько копий с разными настройками." & vbCrLf & _
            "+ Переработано меню для измененных объектов (оно стало меньше)." & vbCrLf & _
            "+ Объект теперь можно редактировать двойным щелчком." & vbCrLf & _
            "+ Сделан заголовок для формы выбора ключа реестра." & vbCrLf & _
            "+ Исправлено несколько противных багов с чтением данных с * и ?." & vbCrLf & _
            vbCrLf & _
            "Версия 0.6.*.rc2" & vbCrLf & _
            "+ Исправлено несохранение файла конфигурации" & vbCrLf & _
            "+ Добавлена возможность загружать любой файл конфигурации (указывая его в командной строке)"
        ' Appends the version to the caption set in the designer and shows the same string on the
        ' version label.
        Me.Text &= "1.0"
        Me.lblVersion.Text = "1.0"
        ' Command returns the raw argument string. strConfigFile changes only when the parsed path
        ' exists, so a missing file falls back silently to the value already held.
        objCmd = ParseCommandLine(Command)
        If objCmd.ConfigFile IsNot Nothing Then
            If IO.File.Exists(objCmd.ConfigFile) Then
                strConfigFile = objCmd.ConfigFile
            End If
        End If
        ' Loads repeatedly until it succeeds or the user accepts the loss. Abort calls End at
        ' once, without ShutDown, so nothing is saved. Ignore asks again with No as the default
        ' button, and No loops back to a fresh load.
        Do
            Dim objLoadError As Exception = Config.Load(strConfigFile)
            If objLoadError Is Nothing Then
                blnContinue = True
            Else
                Select Case MsgBox(objLocal.strLoadingProblem & vbCrLf & _
                "[" & objLoadError.Message & "]", MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.Critical)
                    Case MsgBoxResult.Abort
                        End
                    Case MsgBoxResult.Retry
                        blnContinue = False
                    Case MsgBoxResult.Ignore
                        Select Case MsgBox(objLocal.strDataLossProblem, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
                            Case MsgBoxResult.Yes
                                blnContinue = True
                            Case MsgBoxResult.No
                                blnContinue = False
                        End Select
                End Select
            End If
        Loop Until blnContinue = True
        '--------------------
        Dim strConfigFileFns As IO.FileStream
        ' Both notify-icon tooltips show the configuration path, so copies started with different
        ' files can be told apart.
        mainIconIdle.Text &= vbCrLf & strConfigFile
        mainIconAlarm.Text &= vbCrLf & strConfigFile
        ' Tests write access by opening the file read/write and closing it at once in Finally;
        ' only whether the open succeeds matters. If the file does not exist, blnCfgReadOnly is
        ' left as it was.
        If IO.File.Exists(strConfigFile) = True Then
            If objCmd.Ro = False Then
                Try
                    strConfigFileFns = New IO.FileStream(strConfigFile, IO.FileMode.Open, IO.FileAccess.ReadWrite)
                    blnCfgReadOnly = False
                Catch
                    ' If the open fails, the user chooses. Yes keeps the file writable, so
                    ' ShutDown will still try to save it. No marks it read-only. Cancel ends the
                    ' process before the trees or threads exist.
                    Select Case MsgBox(objLocal.strCfgRo, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton2)
                        Case MsgBoxResult.Yes
                            blnCfgReadOnly = False
                        Case MsgBoxResult.No
                            blnCfgReadOnly = True
                        Case MsgBoxResult.Cancel
                            End
                    End Select
                Finally
                    If strConfigFileFns IsNot Nothing Then strConfigFileFns.Close()
                    strConfigFileFns = Nothing
                End Try
            Else
                ' The read-only key skips the access test altogether.
                blnCfgReadOnly = True
            End If
        End If
        ' The " *ro" caption marker follows the same flag that makes ShutDown skip saving.
        If blnCfgReadOnly = True Then Me.Text &= " *ro"
        ' Both trees get their root nodes from the same BaseNodes call. The delete handler relies
        ' on this, because it uses a tvObj root's index to find the matching tvChanges root.
        BaseNodes(tvObj)
        BaseNodes(tvChanges)
        ' The import form gets its own set of root nodes before ShowImport runs against the file
        ' named on the command line.
        If objCmd.ImportFile IsNot Nothing Then
            Dim objEximForm As New frmExim
            BaseNodes(objEximForm.tvMain)
            Dim objEximText As Boolean
            objEximForm.ShowImport(objEximText, objCmd.ImportFile)
        End If

        ' Calling the handler directly makes sure the view refresh runs at least once, because
        ' setting Checked raises CheckedChanged only when the value actually changes.
        FillList()
        optObjects.Checked = True
        optObjects_CheckedChanged(optObjects, New EventArgs)
        ' Starts in the no-alert state before the notify icon is shown.
        ShowAlert(False)
        mainIcon.Visible = True
        ' Threads
        ' Files
        Try
            ' Each of the four threads is created and started in its own Try. If any one fails, a
            ' message is shown and End stops the whole process, along with any threads already
            ' running.
            objFileThread = New Thread(AddressOf ThreadFile)
            objFileThread.Priority = ThreadPriority.Lowest
            objFileThread.Start()
        Catch

            MsgBox(objLocal.strThreadError)
            End
        End Try

        ' Folders
        Try
            objFolderThread = New Thread(AddressOf ThreadFolder)
            objFolderThread.Priority = ThreadPriority.Lowest
            objFolderThread.Start()
        Catch
            MsgBox(objLocal.strThreadError)
            End
        End Try

        'RegValues
        Try
            objRegValueThread = New Thread(AddressOf ThreadRegValue)
            objRegValueThread.Priority = ThreadPriority.Lowest
            objRegValueThread.Start()
        Catch
            MsgBox(objLocal.strThreadError)
            End
        End Try

        'RegKeys
        Try
            objRegKeyThread = New Thread(AddressOf ThreadRegKey)
            objRegKeyThread.Priority = ThreadPriority.Lowest
            objRegKeyThread.Start()
        Catch
            MsgBox(objLocal.strThreadError)
            End
        End Try
        '------------------------

        If objCmd.Autorun = True Then Me.WindowState = FormWindowState.Minimized
    End Sub

    ' ShutDown

    Public Sub ShutDown()
        ' Var
        Dim blnContinue As Boolean

        ' Config
        If blnCfgReadOnly = False Then
            ' Used only when the configuration is writable. Retry saves again. Cancel asks whether
            ' to accept losing the data, with No as the default, and No returns to the save loop.
            ' The process ends only after this loop exits.
            Do
                Dim objSaveError As Exception = Config.Save(strConfigFile)
                If objSaveError Is Nothing Then
                    blnContinue = True
                Else
                    Select Case MsgBox(objLocal.strSavingProblem & vbCrLf & _
                        "[" & objSaveError.Message & "]", MsgBoxStyle.RetryCancel Or MsgBoxStyle.Critical)
                        Case MsgBoxResult.Cancel
                            Select Case MsgBox(objLocal.strDataLossProblem, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
                                Case MsgBoxResult.Yes
                                    blnContinue = True
                                Case MsgBoxResult.No
                                    blnContinue = False
                            End Select
                        Case MsgBoxResult.Retry
                            blnContinue = False
                        Case MsgBoxResult.Abort
                    End Select
                End If
            Loop Until blnContinue = True
        End If

        ' Exit
        mainIcon.Visible = False
        End
    End Sub

    ''' <summary>
    ''' Rebuilds the disabled title item at the top of the object menu each time it opens. A root
    ''' node (Tag is Nothing) is titled with its own text, allows Refresh and Delete only when it
    ''' has children, and cannot be edited. An item node is titled with its localised type name.
    ''' </summary>
    Private Sub mnuContextObj_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContextObj.Popup
        Dim objTitle As New XPMenuItem
        With objTitle
            .Enabled = False
        End With
        If tvObj.SelectedNode.Tag Is Nothing Then
            mnuContextEdit.Enabled = False

            mnuContextRefresh.Enabled = tvObj.SelectedNode.Nodes.Count > 0
            mnuContextDelete.Enabled = tvObj.SelectedNode.Nodes.Count > 0

            objTitle.Text = tvObj.SelectedNode.Text
        Else
            mnuContextEdit.Enabled = True

            mnuContextRefresh.Enabled = True
            mnuContextDelete.Enabled = True

            Select Case True
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFile
                    objTitle.Text = objLocal.strFile
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFolder
                    objTitle.Text = objLocal.strFolder
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegKey
                    objTitle.Text = objLocal.strRegKey
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegValue
                    objTitle.Text = objLocal.strRegValue
            End Select
        End If

        ' If the first entry is not the "-" separator, it is the title left by the previous popup,
        ' so it is removed first. On the first popup the separator stays and the new title goes
        ' above it, so there is never more than one title.
        If Me.mnuContextObj.MenuItems(0).Text <> "-" Then Me.mnuContextObj.MenuItems.RemoveAt(0)
        Me.mnuContextObj.MenuItems.Add(0, objTitle)
    End Sub

    ''' <summary>
    ''' The edit form builds the new file item. Only on OK is the item added to Config.Files and
    ''' shown under the tree's files root. Setting FileScanning back to True turns scanning on even
    ''' if it had been off before.
    ''' </summary>
    Private Sub mnuContextAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddFile.Click
        Dim objNewFileForm As New frmEdit
        Dim objNewFile As BarricadeItemFile
        Dim objReturn As DialogResult = objNewFileForm.CreateEditFile(frmEdit.EditType.CreateNew, objNewFile, Nothing)

        If objReturn = DialogResult.OK Then
            Config.System.FileScanning = False

            Config.Files.Add(objNewFile)
            AddToTv(tvObj, objNewFile)

            Config.System.FileScanning = True
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as adding a file, but uses the folder list and the FolderScanning flag.
    ''' </summary>
    Private Sub mnuContextAddFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddFolder.Click
        Dim objNewFolderForm As New frmEdit
        Dim objNewFolder As BarricadeItemFolder
        Dim objReturn As DialogResult = objNewFolderForm.CreateEditFolder(frmEdit.EditType.CreateNew, objNewFolder, Nothing)

        If objReturn = DialogResult.OK Then
            Config.System.FolderScanning = False

            Config.Folders.Add(objNewFolder)
            AddToTv(tvObj, objNewFolder)

            Config.System.FolderScanning = True
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as adding a file, but uses the registry-key list and the RegKeyScanning
    ''' flag.
    ''' </summary>
    Private Sub mnuContextAddRegKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddRegKey.Click
        Dim objNewRegKeyForm As New frmEdit
        Dim objNewRegKey As BarricadeItemRegKey
        Dim objReturn As DialogResult = objNewRegKeyForm.CreateEditRegKey(frmEdit.EditType.CreateNew, objNewRegKey, Nothing)

        If objReturn = DialogResult.OK Then
            Config.System.RegKeyScanning = False

            Config.RegKeys.Add(objNewRegKey)
            AddToTv(tvObj, objNewRegKey)

            Config.System.RegKeyScanning = True
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as adding a file, but uses the registry-value list and the
    ''' RegValueScanning flag.
    ''' </summary>
    Private Sub mnuContextAddRegValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextAddRegValue.Click
        Dim objNewRegValueForm As New frmEdit
        Dim objNewRegValue As BarricadeItemRegValue
        Dim objReturn As DialogResult = objNewRegValueForm.CreateEditRegValue(frmEdit.EditType.CreateNew, objNewRegValue, Nothing)

        If objReturn = DialogResult.OK Then
            Config.System.RegValueScanning = False

            Config.RegValues.Add(objNewRegValue)
            AddToTv(tvObj, objNewRegValue)

            Config.System.RegValueScanning = True
        End If
    End Sub

    ''' <summary>
    ''' The edit form receives the existing item and returns a new object in objTmp. On OK, the list
    ''' slot holding the old object is overwritten, so the item keeps its position, and the node's
    ''' caption is renamed. Cancelling leaves both the list and the tree unchanged.
    ''' </summary>
    Private Sub mnuContextEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextEdit.Click
        Dim objFrm As New frmEdit
        Dim objNode As TreeNode = tvObj.SelectedNode
        Dim objBase As Object = objNode.Tag

        If TypeOf objBase Is BarricadeItemFile Then
            Dim objTmp As BarricadeItemFile
            Dim objFile As BarricadeItemFile = CType(objBase, BarricadeItemFile)
            Dim objReturn As DialogResult = objFrm.CreateEditFile(frmEdit.EditType.EditExisting, objTmp, objFile)

            If objReturn = DialogResult.OK Then
                Config.System.FileScanning = False

                ' IndexOf looks up the slot by the object referenced from the node's Tag.
                Config.Files.Item(Config.Files.IndexOf(objFile)) = objTmp
                objNode.Text = objTmp.Name

                Config.System.FileScanning = True
            End If
        ElseIf TypeOf objBase Is BarricadeItemFolder Then
            Dim objTmp As BarricadeItemFolder
            Dim objFolder As BarricadeItemFolder = CType(objBase, BarricadeItemFolder)
            Dim objReturn As DialogResult = objFrm.CreateEditFolder(frmEdit.EditType.EditExisting, objTmp, objFolder)

            If objReturn = DialogResult.OK Then
                Config.System.FolderScanning = False

                Config.Folders.Item(Config.Folders.IndexOf(objFolder)) = objTmp
                objNode.Text = objTmp.Name

                Config.System.FolderScanning = True
            End If
        ElseIf TypeOf objBase Is BarricadeItemRegValue Then
            Dim objTmp As BarricadeItemRegValue
            Dim objRegValue As BarricadeItemRegValue = CType(objBase, BarricadeItemRegValue)
            Dim objReturn As DialogResult = objFrm.CreateEditRegValue(frmEdit.EditType.EditExisting, objTmp, objRegValue)

            If objReturn = DialogResult.OK Then
                Config.System.RegValueScanning = False

                Config.RegValues.Item(Config.RegValues.IndexOf(objRegValue)) = objTmp
                objNode.Text = objTmp.Name

                Config.System.RegValueScanning = True
            End If
        ElseIf TypeOf objBase Is BarricadeItemRegKey Then
            Dim objTmp As BarricadeItemRegKey
            Dim objRegKey As BarricadeItemRegKey = CType(objBase, BarricadeItemRegKey)
            Dim objReturn As DialogResult = objFrm.CreateEditRegKey(frmEdit.EditType.EditExisting, objTmp, objRegKey)

            If objReturn = DialogResult.OK Then
                Config.System.RegKeyScanning = False

                Config.RegKeys.Item(Config.RegKeys.IndexOf(objRegKey)) = objTmp
                objNode.Text = objTmp.Name

                Config.System.RegKeyScanning = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' On a root node, everything in that category is cleared after two confirmations, each
    ''' defaulting to No. On an item node, only that item is removed after one confirmation.
    ''' </summary>
    Private Sub mnuContextDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextDelete.Click
        If tvObj.SelectedNode.Tag Is Nothing Then
            Dim objReturnQ1 As MsgBoxResult = MsgBox(objLocal.strDeleteAll & " [1]", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
            If objReturnQ1 = MsgBoxResult.No Then Exit Sub

            Dim objReturnQ2 As MsgBoxResult = MsgBox(objLocal.strDeleteAll & " [2]", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
            ' Reaching this line already means the first answer was Yes, because No exits above.
            If objReturnQ1 = MsgBoxResult.Yes And objReturnQ2 = MsgBoxResult.Yes Then
                ' The root index chooses the list: 0 is files, 1 is folders, 2 is registry values
                ' and 3 is registry keys. The tvChanges root at the same index is cleared as well,
                ' so no changes are shown for removed objects.
                Select Case tvObj.SelectedNode.Index
                    Case 0
                        Config.System.FileScanning = False
                        Config.Files.Clear()
                        tvObj.SelectedNode.Nodes.Clear()
                        tvChanges.Nodes(tvObj.SelectedNode.Index).Nodes.Clear()
                        Config.System.FileScanning = True
                    Case 1
                        Config.System.FolderScanning = False
                        Config.Folders.Clear()
                        tvObj.SelectedNode.Nodes.Clear()
                        tvChanges.Nodes(tvObj.SelectedNode.Index).Nodes.Clear()
                        Config.System.FolderScanning = True
                    Case 2
                        Config.System.RegValueScanning = False
                        Config.RegValues.Clear()
                        tvObj.SelectedNode.Nodes.Clear()
                        tvChanges.Nodes(tvObj.SelectedNode.Index).Nodes.Clear()
                        Config.System.RegValueScanning = True
                    Case 3
                        Config.System.RegKeyScanning = False
                        Config.RegKeys.Clear()
                        tvObj.SelectedNode.Nodes.Clear()
                        tvChanges.Nodes(tvObj.SelectedNode.Index).Nodes.Clear()
                        Config.System.RegKeyScanning = True
                End Select
                ' Recalculates the alert state, because clearing a category may have removed every
                ' pending change.
                ShowAlert(HaveChanges)
            End If
        Else
            Dim strMessage As String = objLocal.strSureToDel & vbCrLf
            Select Case True
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFile
                    ' Tag has type Object, so .Name is resolved by late binding at run time for
                    ' each item type.
                    strMessage += objLocal.strFile & ": " & tvObj.SelectedNode.Tag.Name & vbCrLf
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFolder
                    strMessage += objLocal.strFolder & ": " & tvObj.SelectedNode.Tag.Name & vbCrLf
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegKey
                    strMessage += objLocal.strRegKey & ": " & tvObj.SelectedNode.Tag.Name & vbCrLf
                Case TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegValue
                    strMessage += objLocal.strRegValue & ": " & tvObj.SelectedNode.Tag.Name & vbCrLf
            End Select

            Dim objReturn As MsgBoxResult = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2)
            If objReturn = MsgBoxResult.Yes Then
                If TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFile Then
                    Config.System.FileScanning = False
                    Config.Files.Remove(CType(tvObj.SelectedNode.Tag, BarricadeItemFile))
                    Config.System.FileScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFolder Then
                    Config.System.FolderScanning = False
                    Config.Folders.Remove(CType(tvObj.SelectedNode.Tag, BarricadeItemFolder))
                    Config.System.FolderScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegKey Then
                    Config.System.RegKeyScanning = False
                    Config.RegKeys.Remove(CType(tvObj.SelectedNode.Tag, BarricadeItemRegKey))
                    Config.System.RegKeyScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegValue Then
                    Config.System.RegValueScanning = False
                    Config.RegValues.Remove(CType(tvObj.SelectedNode.Tag, BarricadeItemRegValue))
                    Config.System.RegValueScanning = True
                End If
                ' Removes the item's entry from the changes tree before taking the node out of
                ' tvObj. Removing the node first would move SelectedNode, and this line would then
                ' read the wrong Tag.
                RemoveFromTv(tvChanges, tvObj.SelectedNode.Tag)
                tvObj.SelectedNode.Remove()
                ShowAlert(HaveChanges)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same title-item method as the object menu. Here a root node allows Delete and
    ''' Refresh only when it has children, and item nodes always allow both.
    ''' </summary>
    Private Sub mnuContextChanges_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextChanges.Popup
        Dim objTitle As New XPMenuItem
        With objTitle
            .Enabled = False
        End With
        If tvChanges.SelectedNode.Tag Is Nothing Then
            mnuContextChangesDel.Enabled = tvChanges.SelectedNode.Nodes.Count > 0
            mnuContextChangesRefresh.Enabled = tvChanges.SelectedNode.Nodes.Count > 0
            objTitle.Text = tvChanges.SelectedNode.Text
        Else
            mnuContextChangesDel.Enabled = True
            mnuContextChangesRefresh.Enabled = True
            Select Case True
                Case TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFile
                    objTitle.Text = objLocal.strFile
                Case TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFolder
                    objTitle.Text = objLocal.strFolder
                Case TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegKey
                    objTitle.Text = objLocal.strRegKey
                Case TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegValue
                    objTitle.Text = objLocal.strRegValue
            End Select
        End If
        ' This uses the same separator check as the object menu, so repeated popups keep a single
        ' title entry.
        If Me.mnuContextChanges.MenuItems(0).Text <> "-" Then Me.mnuContextChanges.MenuItems.RemoveAt(0)
        Me.mnuContextChanges.MenuItems.Add(0, objTitle)
    End Sub

End Class
