' Watches files, folders, registry values and registry keys on four background loops, and drives
' the tray icon and menus that pause, resume and rebaseline them. Each loop hashes every
' configured item about every two seconds and stores the hash in LocalCheckSum. When a hash
' repeats on the next pass, the loop passes the item to ShowChanges, with a flag saying whether it
' differs from the baseline Checksum. The refresh handler writes a new baseline and removes the
' item from tvChanges, with that category's scanning flag in Config.System turned off meanwhile.
' ShowAlert turns the resulting change state into the tray icon, tooltip and a balloon.
Imports System.Threading

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Menu OnClick Handlers

    Private Sub mnuContextRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextRefresh.Click
        Dim intRef1 As MsgBoxResult
        Dim intRef2 As MsgBoxResult

        ' A node with no Tag is a category root. Its Index picks the group whose children are all
        ' rebaselined: 0 files, 1 folders, 2 registry values, 3 registry keys.
        If tvObj.SelectedNode.Tag Is Nothing Then

            ' Rebaselining a whole category asks twice. Both prompts default to No, so pressing
            ' Enter on either one cancels.
            intRef1 = MsgBox(objLocal.strRefreshAll & " [1]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intRef1 = MsgBoxResult.No Then Exit Sub

            intRef2 = MsgBox(objLocal.strRefreshAll & " [2]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intRef1 = MsgBoxResult.Yes And intRef2 = MsgBoxResult.Yes Then

                Select Case tvObj.SelectedNode.Index
                    Case 0
                        ' While this flag is False, ThreadFile leaves its item loop at the next
                        ' item it checks, so it does not compare against checksums that are still
                        ' being rewritten.
                        Config.System.FileScanning = False

                        Dim nodFile As TreeNode
                        Dim strFile As String
                        Dim strSum As String
                        For Each nodFile In tvObj.SelectedNode.Nodes
                            ' A wildcard path is hashed as one item: the MD5 of every match is
                            ' concatenated in GetFiles order, and that string is hashed again, the
                            ' same way ThreadFile computes it. Example: matches hashing to h1 and
                            ' h2 give MD5CheckSum(h1 & h2), so a change in match order also
                            ' changes the checksum.
                            If HasWildcards(nodFile.Tag.path) Then
                                Dim strFiles As ArrayList = GetFiles(nodFile.Tag.Path)
                                ' strSum is reset for each node so one pattern's hashes are not
                                ' carried into the next pattern's checksum.
                                strSum = Nothing
                                For Each strFile In strFiles
                                    strSum = strSum & MD5CheckSumFile(strFile)
                                Next
                                nodFile.Tag.Checksum = MD5CheckSum(strSum)
                            Else
                                nodFile.Tag.Checksum = MD5CheckSumFile(nodFile.Tag.Path)
                            End If
                            ' The baseline now agrees with current content, so any change entry
                            ' for this item is dropped from tvChanges.
                            RemoveFromTv(tvChanges, nodFile.Tag)
                        Next
                        Config.System.FileScanning = True

                    Case 1
                        Config.System.FolderScanning = False

                        Dim nodFolder As TreeNode
                        For Each nodFolder In tvObj.SelectedNode.Nodes
                            nodFolder.Tag.Checksum = MD5CheckSum(nodFolder.Tag.Value)
                            RemoveFromTv(tvChanges, nodFolder.Tag)
                        Next
                        Config.System.FolderScanning = True

                    Case 2
                        Config.System.RegValueScanning = False

                        Dim nodRegValue As TreeNode
                        For Each nodRegValue In tvObj.SelectedNode.Nodes
                            nodRegValue.Tag.Checksum = MD5CheckSum(nodRegValue.Tag.Value)
                            RemoveFromTv(tvChanges, nodRegValue.Tag)
                        Next
                        Config.System.RegValueScanning = True

                    Case 3
                        Config.System.RegKeyScanning = False

                        Dim nodRegKey As TreeNode
                        For Each nodRegKey In tvObj.SelectedNode.Nodes
                            nodRegKey.Tag.Checksum = MD5CheckSum(nodRegKey.Tag.Value)
                            RemoveFromTv(tvChanges, nodRegKey.Tag)
                        Next
                        Config.System.RegKeyScanning = True

                End Select

                ' Recomputes the tray alert from whatever changes remain in the other categories.
                ShowAlert(HaveChanges)
            End If
        Else
            ' A tagged node is a single watched item. The prompt names its kind and Name before
            ' asking, again defaulting to No.
            Dim tnSel As TreeNode = tvObj.SelectedNode
            Dim strRef As String

            strRef = objLocal.strSureToRefresh & ControlChars.NewLine
            If TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFile Then
                strRef += objLocal.strFile & ": " & tvObj.SelectedNode.Tag.Name & ControlChars.NewLine
            ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFolder Then
                strRef += objLocal.strFolder & ": " & tvObj.SelectedNode.Tag.Name & ControlChars.NewLine
            ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegKey Then
                strRef += objLocal.strRegKey & ": " & tvObj.SelectedNode.Tag.Name & ControlChars.NewLine
            ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegValue Then
                strRef += objLocal.strRegValue & ": " & tvObj.SelectedNode.Tag.Name & ControlChars.NewLine
            End If

            intRef1 = MsgBox(strRef, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intRef1 = MsgBoxResult.Yes Then
                If TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFile Then
                    Config.System.FileScanning = False
                    ' In this branch the change entry is removed before the checksum is
                    ' recomputed, the reverse of the category branch. Both steps happen while the
                    ' flag is off.
                    RemoveFromTv(tvChanges, tnSel.Tag)

                    Dim strFile As String
                    Dim strSum As String
                    If HasWildcards(tnSel.Tag.Path) Then
                        Dim strFiles As ArrayList = GetFiles(tnSel.Tag.Path)
                        For Each strFile In strFiles
                            strSum = strSum & MD5CheckSumFile(strFile)
                        Next
                        tnSel.Tag.Checksum = MD5CheckSum(strSum)
                    Else
                        tnSel.Tag.Checksum = MD5CheckSumFile(tnSel.Tag.Path)
                    End If
                    Config.System.FileScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemFolder Then
                    Config.System.FolderScanning = False
                    RemoveFromTv(tvChanges, tnSel.Tag)

                    tnSel.Tag.Checksum = MD5CheckSum(tnSel.Tag.Value)
                    Config.System.FolderScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegValue Then
                    Config.System.RegValueScanning = False
                    RemoveFromTv(tvChanges, tnSel.Tag)

                    tnSel.Tag.Checksum = MD5CheckSum(tnSel.Tag.Value)
                    Config.System.RegValueScanning = True
                ElseIf TypeOf tvObj.SelectedNode.Tag Is BarricadeItemRegKey Then
                    Config.System.RegKeyScanning = False
                    RemoveFromTv(tvChanges, tnSel.Tag)

                    tnSel.Tag.Checksum = MD5CheckSum(tnSel.Tag.Value)
                    Config.System.RegKeyScanning = True
                End If

                ShowAlert(HaveChanges)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exit is confirmed with No as the default. OnClosing below cancels normal closes, so this is
    ''' the path that reaches ShutDown.
    ''' </summary>
    Private Sub mnuTrayExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTrayExit.Click
        Dim intRef As MsgBoxResult
        intRef = MsgBox(objLocal.strShutdown, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)

        If intRef = MsgBoxResult.Yes Then
            ShutDown()
        End If
    End Sub

    ''' <summary>
    ''' The menu state is rebuilt on every popup. A check image marks each category that is
    ''' currently scanning. The default item is Changes when HaveChanges reports any, and Objects
    ''' otherwise.
    ''' </summary>
    Private Sub mnuTray_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTray.Popup
        If Config.System.FileScanning Then
            mnuTrayMonFiles.Image = picCheck.Image
        Else
            mnuTrayMonFiles.Image = Nothing
        End If

        If Config.System.FolderScanning Then
            mnuTrayMonFolders.Image = picCheck.Image
        Else
            mnuTrayMonFolders.Image = Nothing
        End If

        If Config.System.RegKeyScanning Then
            mnuTrayMonRegKeys.Image = picCheck.Image
        Else
            mnuTrayMonRegKeys.Image = Nothing
        End If

        If Config.System.RegValueScanning Then
            mnuTrayMonRegValues.Image = picCheck.Image
        Else
            mnuTrayMonRegValues.Image = Nothing
        End If

        If HaveChanges() Then
            mnuTrayChanges.DefaultItem = True
        Else
            mnuTrayObj.DefaultItem = True
        End If
    End Sub

    ''' <summary>
    ''' Start All and Stop All only set the flags. Unlike the single-category toggles below, they
    ''' leave tvChanges and the alert as they are.
    ''' </summary>
    Private Sub mnuTrayMonStartAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonStartAll.Click
        Config.System.FileScanning = True
        Config.System.FolderScanning = True
        Config.System.RegValueScanning = True
        Config.System.RegKeyScanning = True
    End Sub

    Private Sub mnuTrayMonStopAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonStopAll.Click
        Config.System.FileScanning = False
        Config.System.FolderScanning = False
        Config.System.RegValueScanning = False
        Config.System.RegKeyScanning = False
    End Sub

    ''' <summary>
    ''' Toggling a category in either direction clears its branch of tvChanges (Nodes(0) files, 1
    ''' folders, 2 registry values, 3 registry keys), then recalculates the alert.
    ''' </summary>
    Private Sub mnuTrayMonFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonFiles.Click
        Config.System.FileScanning = Not Config.System.FileScanning
        tvChanges.Nodes(0).Nodes.Clear()
        ShowAlert(HaveChanges)
    End Sub

    Private Sub mnuTrayMonFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonFolders.Click
        Config.System.FolderScanning = Not Config.System.FolderScanning
        tvChanges.Nodes(1).Nodes.Clear()
        ShowAlert(HaveChanges)
    End Sub

    Private Sub mnuTrayMonRegValues_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonRegValues.Click
        Config.System.RegValueScanning = Not Config.System.RegValueScanning
        tvChanges.Nodes(2).Nodes.Clear()
        ShowAlert(HaveChanges)
    End Sub

    Private Sub mnuTrayMonRegKeys_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayMonRegKeys.Click
        Config.System.RegKeyScanning = Not Config.System.RegKeyScanning
        tvChanges.Nodes(3).Nodes.Clear()
        ShowAlert(HaveChanges)
    End Sub

    ' Primary General Functions

    Private Sub ThreadFile() ' Function that watches files.
        ' Each watcher runs at lowest priority as a background thread, so it does not keep the
        ' process alive once the foreground threads end.
        Thread.CurrentThread.Priority = ThreadPriority.Lowest
        Thread.CurrentThread.IsBackground = True

        While (True)
            Try
                ' When the flag is off the loop still wakes every two seconds but hashes nothing,
                ' so turning scanning back on takes effect within one sleep.
                If Config.System.FileScanning Then
                    For Each objFile As BarricadeItemFile In Config.Files
                        ' The flag is rechecked before each item, so pausing from the menu or a
                        ' refresh stops the pass at the next item rather than at the end of the
                        ' list.
                        If Not Config.System.FileScanning Then Exit For
                        Dim strFile As String
                        If HasWildcards(objFile.Path) Then
                            Dim strGrouping As String = Nothing
                            Dim strFiles As ArrayList = GetFiles(objFile.Path)

                            For Each strGroup As String In strFiles
                                strGrouping = strGrouping & MD5CheckSumFile(strGroup)
                            Next

                            strFile = MD5CheckSum(strGrouping)
                        Else
                            Dim intStart As Integer
                            Dim intEnd As Integer
                            Dim intDuration As Integer

                            intStart = Environment.TickCount
                            strFile = MD5CheckSumFile(objFile.Path)
                            intEnd = Environment.TickCount
                            intDuration = intEnd - intStart
                        End If

                        ' A change is reported only once the hash is stable. A new hash is first
                        ' stored in LocalCheckSum, and ShowChanges is called only when the next
                        ' pass sees the same hash, with True when it differs from the baseline
                        ' Checksum. Example: the baseline is A and the file becomes B; pass 1
                        ' stores B, and pass 2 sees B again and reports True. If the file reverts
                        ' to A, the next two passes report False. ShowChanges is called on every
                        ' stable pass, not only when the state changes.
                        If strFile = objFile.LocalCheckSum Then
                            ShowChanges(objFile, objFile.LocalCheckSum <> objFile.Checksum)
                        Else
                            objFile.LocalCheckSum = strFile
                        End If
                    Next
                End If

                ' The empty Catch keeps the thread looping after any failure. The sleep follows
                ' the Try, so a pass that fails still waits before the next one.
            Catch

            End Try
            Thread.Sleep(2000)
        End While
    End Sub

    Private Sub ThreadFolder() ' Function that watches folders.
        Thread.CurrentThread.Priority = ThreadPriority.Lowest
        Thread.CurrentThread.IsBackground = True

        While (True)
            Try
                If Config.System.FolderScanning Then
                    For Each objFolder As BarricadeItemFolder In Config.Folders
                        If Not Config.System.FolderScanning Then Exit For

                        ' Hashed with MD5CheckSum over Value, the same form the refresh handler
                        ' stores as the baseline Checksum.
                        Dim strFolder As String = MD5CheckSum(objFolder.Value)
                        ' Same stable-hash rule as the file watcher: the first differing hash is
                        ' only recorded, and the next matching pass reports against the baseline.
                        If strFolder = objFolder.LocalCheckSum Then
                            ShowChanges(objFolder, objFolder.LocalCheckSum <> objFolder.Checksum)
                        Else
                            objFolder.LocalCheckSum = strFolder
                        End If
                    Next
                End If

            Catch

            End Try
            Thread.Sleep(2000)
        End While
    End Sub

    Private Sub ThreadRegValue() ' Function that watches registry values.
        Thread.CurrentThread.Priority = ThreadPriority.Lowest
        Thread.CurrentThread.IsBackground = True

        While (True)
            Try
                If Config.System.RegValueScanning Then
                    For Each objRegValue As BarricadeItemRegValue In Config.RegValues
                        If Not Config.System.RegValueScanning Then Exit For

                        Dim strRegValueCheckSum As String
                        strRegValueCheckSum = MD5CheckSum(objRegValue.Value)
                        ' Registry values follow the same two-pass rule, with the hash taken over
                        ' the item's Value.
                        If strRegValueCheckSum = objRegValue.LocalCheckSum Then
                            ShowChanges(objRegValue, objRegValue.LocalCheckSum <> objRegValue.Checksum)
                        Else
                            objRegValue.LocalCheckSum = strRegValueCheckSum
                        End If
                    Next
                End If

            Catch

            End Try
            Thread.Sleep(2000)
        End While
    End Sub

    Private Sub ThreadRegKey() ' Function that watches registry keys.
        Thread.CurrentThread.Priority = ThreadPriority.Lowest
        Thread.CurrentThread.IsBackground = True

        While (True)
            Try
                If Config.System.RegKeyScanning Then
                    For Each objRegKey As BarricadeItemRegKey In Config.RegKeys
                        If Not Config.System.RegKeyScanning Then Exit For

                        Dim strRegKeyCheckSum As String
                        strRegKeyCheckSum = MD5CheckSum(objRegKey.Value)
                        ' Registry keys follow the same two-pass rule, with the hash taken over
                        ' the key's Value.
                        If strRegKeyCheckSum = objRegKey.LocalCheckSum Then
                            ShowChanges(objRegKey, objRegKey.LocalCheckSum <> objRegKey.Checksum)
                        Else
                            objRegKey.LocalCheckSum = strRegKeyCheckSum
                        End If
                    Next
                End If

            Catch

            End Try
            Thread.Sleep(2000)
        End While
    End Sub

    ' Primary Event Functions

    Private Sub mainIcon_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mainIcon.DoubleClick
        ' Setting TopMost on and then off brings the restored window to the front without leaving
        ' it pinned above other windows.
        Me.Visible = True
        WindowState = FormWindowState.Normal
        TopMost = True
        TopMost = False

        If HaveChanges() Then
            optChangedFiles.Checked = True
            ' The handler is called directly because a Checked change event is raised only when
            ' the value actually changes. If the option was already checked, the view would not
            ' otherwise be rebuilt.
            Call optChangedFiles_CheckedChanged(optChangedFiles, New System.EventArgs)
        Else
            optObjects.Checked = True
            Call optObjects_CheckedChanged(optObjects, New System.EventArgs)
        End If
    End Sub

    Public Sub ShowAlert(ByVal blnAlert As Boolean)
        Dim blnAlertOn As Boolean

        ' The current alert state is not kept in a field. It is read back from the tray tooltip by
        ' comparing it with the alarm icon's text.
        blnAlertOn = mainIcon.Text = mainIconAlarm.Text

        If blnAlert Then
            mainIcon.Icon = mainIconAlarm.Icon
            mainIcon.Text = mainIconAlarm.Text
        Else
            mainIcon.Icon = mainIconIdle.Icon
            mainIcon.Text = mainIconIdle.Text
        End If

        ' blnAlert is reused to hold the state just applied. A balloon appears only when that
        ' state flips, so repeated calls with the same value stay silent.
        blnAlert = mainIcon.Text = mainIconAlarm.Text
        If blnAlert <> blnAlertOn Then
            If blnAlert Then
                ' Entering the alarm state starts tmrBaloon and shows the change list from
                ' GetChangesString as an error balloon for 15000 ms.
                tmrBaloon.Enabled = True
                tmrBaloon.Start()
                mainIcon.ShowBalloon(Barricade.Maniaque.Windows.Forms.NewNotifyIcon.EBalloonIcon.Error, GetChangesString(), objLocal.strWarning, 15000)
            Else
                ' Leaving the alarm state stops tmrBaloon and shows the no-changes message as an
                ' info balloon.
                tmrBaloon.Enabled = False
                tmrBaloon.Stop()
                mainIcon.ShowBalloon(Barricade.Maniaque.Windows.Forms.NewNotifyIcon.EBalloonIcon.Info, objLocal.strNoChangesFound, objLocal.strWarning, 15000)
            End If
        End If
    End Sub

    Private Sub mnuTrayChanges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayChanges.Click
        Me.Visible = True
        WindowState = FormWindowState.Normal

        ' The handler is called explicitly for the same reason as on double-click: the view must
        ' be rebuilt even if the option was already selected.
        optChangedFiles.Checked = True
        Call optChangedFiles_CheckedChanged(optChangedFiles, New System.EventArgs)
    End Sub

    Private Sub mnuTrayCfg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayCfg.Click
        Me.Visible = True
        WindowState = FormWindowState.Normal

        ' Opens the window on the configuration view, calling its handler directly so the view is
        ' rebuilt even when already selected.
        optCfg.Checked = True
        Call optCfg_CheckedChanged(optCfg, New System.EventArgs)
    End Sub

    Private Sub mnuTrayObj_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTrayObj.Click
        Me.Visible = True
        WindowState = FormWindowState.Normal

        ' Opens the window on the objects view, calling its handler directly so the view is
        ' rebuilt even when already selected.
        optObjects.Checked = True
        Call optObjects_CheckedChanged(optObjects, New System.EventArgs)
    End Sub

    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        ' Closing only minimizes and hides the form. Cancelling the event keeps the form and its
        ' watcher loops running in the tray.
        WindowState = FormWindowState.Minimized
        Me.Visible = False
        e.Cancel = True
    End Sub
End Class
