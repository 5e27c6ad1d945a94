' Lets the user export chosen items of the running configuration to a file, or import chosen items
' from a file into it, through one dialog with two modes. ShowExport or ShowImport sets the mode
' and arranges the panels before showing the dialog. LoadCfg fills a tree with one root per item
' kind: files, folders, registry values and registry keys. The user ticks items in the tree and OK
' either saves the ticked items to a new file or merges them into the global Config. The field
' objCfg holds whatever the tree currently shows, and objAction decides how OK, Browse and Enter
' behave.
Imports System.IO

Public Class frmExim
    Inherits System.Windows.Forms.Form

    Private Enum enumAction
        Import = 0
        Export = 1
    End Enum

    Private objPanelPosition As Point

    ''' <summary>
    ''' Holds the configuration the tree is built from. In export mode LoadCfg points it at Config
    ''' itself; in import mode Load fills it from the chosen file.
    ''' </summary>
    Private objCfg As New clsCfg
    ''' <summary>
    ''' Set by ShowExport or ShowImport before ShowDialog, so every handler can read it.
    ''' </summary>
    Private objAction As enumAction
    ''' <summary>
    ''' Only ever set to True here, whenever an import adds or replaces an item, and handed back to
    ''' the caller through ShowImport's ByRef argument.
    ''' </summary>
    Private blnChange As Boolean

    ''' <summary>
    ''' Puts the item tree above the file path panel and loads the live Config into the tree before
    ''' the modal dialog opens.
    ''' </summary>
    Public Function ShowExport() As DialogResult
        panelCfg.Top = 8
        ' Fills the space left after the button and file panels and 32 pixels of margins. For
        ' example, a 500-pixel-high client area with 40-pixel button and file panels gives a tree
        ' panel 388 pixels high, so the file panel starts at 8 + 388 + 8 = 404.
        panelCfg.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (panelButtons.Height + panelFile.Height + 32))
        panelCfg.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        panelCfg.Visible = True

        panelFile.Top = (panelCfg.Top + panelCfg.Height) + 8
        panelFile.Size = New Size(ClientSize.Width - 16, 40)
        panelFile.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        panelFile.Visible = True

        Me.Text = objLocal.strExportCaption

        objAction = enumAction.Export

        LoadCfg(True)

        Return Me.ShowDialog
    End Function

    ''' <summary>
    ''' Mirror of ShowExport with the file path panel on top. The caller receives whether Config was
    ''' changed, which is read only after ShowDialog returns.
    ''' </summary>
    Public Function ShowImport(ByRef blnChanges As Boolean, Optional ByVal strFile As String = Nothing) As DialogResult
        panelFile.Top = 8
        panelFile.Size = New Size(Me.ClientSize.Width - 16, 40)
        panelFile.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        panelFile.Visible = True

        panelCfg.Top = (panelFile.Top + panelFile.Height) + 8
        panelCfg.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (panelButtons.Height + panelFile.Height + 32))
        panelCfg.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom
        panelCfg.Visible = True

        Me.Text = objLocal.strImportCaption

        objAction = enumAction.Import

        ' A file given by the caller is loaded straight away by faking an Enter key press. By this
        ' point objAction is already Import, so the key handler calls LoadCfg(False).
        If Not strFile Is Nothing And File.Exists(strFile) Then
            txtConfigFilePath.Text = strFile
            txtConfigFilePath_KeyPress(txtConfigFilePath, New KeyPressEventArgs(ControlChars.Cr))
        End If

        Dim dlgResult As DialogResult = Me.ShowDialog

        blnChanges = blnChange

        Return dlgResult
    End Function

    Private Sub tvMain_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles tvMain.BeforeCheck
    End Sub

    ''' <summary>
    ''' Root nodes have no Tag, so ticking or clearing a root copies that state to all of its items.
    ''' Item nodes have a Tag and do not pass their state on.
    ''' </summary>
    Private Sub tvMain_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMain.AfterCheck
        If e.Node.Tag Is Nothing Then
            For Each item As TreeNode In e.Node.Nodes
                item.Checked = e.Node.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Hides every detail panel and then docks and shows the one that matches the type of the
    ''' selected node's Tag. A root node, whose Tag is Nothing, gets the empty panel.
    ''' </summary>
    Private Sub tvMain_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMain.AfterSelect
        panelInfoFile.Visible = False
        panelInfoFolder.Visible = False
        panelInfoRegKey.Visible = False
        panelInfoRegValue.Visible = False
        panelInfoNothing.Visible = False

        If Not tvMain.SelectedNode.Tag Is Nothing Then
            If TypeOf tvMain.SelectedNode.Tag Is BarricadeItemFile Then
                panelInfoFile.Dock = DockStyle.Fill
                panelInfoFile.Visible = True

                Dim objItem As BarricadeItemFile = tvMain.SelectedNode.Tag

                txtFileName.Text = objItem.Name
                txtFilePath.Text = objItem.Path
            ElseIf TypeOf tvMain.SelectedNode.Tag Is BarricadeItemFolder Then
                panelInfoFolder.Dock = DockStyle.Fill
                panelInfoFolder.Visible = True

                Dim objItem As BarricadeItemFolder = tvMain.SelectedNode.Tag

                txtFolderName.Text = objItem.Name
                txtFolderPath.Text = objItem.Path
                chkFolderRecursive.Checked = objItem.Recursive
            ElseIf TypeOf tvMain.SelectedNode.Tag Is BarricadeItemRegKey Then
                panelInfoRegKey.Dock = DockStyle.Fill
                panelInfoRegKey.Visible = True

                Dim objItem As BarricadeItemRegKey = tvMain.SelectedNode.Tag

                txtRegKeyName.Text = objItem.Name
                txtRegKeyHive.Text = objItem.RegHive.ToString
                txtRegKeyPath.Text = objItem.Path
                chkRegKeyRecursive.Checked = objItem.Recursive
            ElseIf TypeOf tvMain.SelectedNode.Tag Is BarricadeItemRegValue Then
                panelInfoRegValue.Dock = DockStyle.Fill
                panelInfoRegValue.Visible = True

                Dim objItem As BarricadeItemRegValue = tvMain.SelectedNode.Tag

                txtRegValueName.Text = objItem.Name
                txtRegValueHive.Text = objItem.RegHive.ToString
                txtRegValuePath.Text = objItem.Path
                txtRegValueValueName.Text = objItem.ValueName
            End If
        Else
            panelInfoNothing.Dock = DockStyle.Fill
            panelInfoNothing.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The export branch builds a new configuration from the ticked items and saves it. The import
    ''' branch merges the ticked items into Config one kind at a time.
    ''' </summary>
    Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Select Case objAction
            Case enumAction.Export
                ' This local variable hides the objCfg field, so a save never touches the
                ' configuration shown in the tree.
                Dim objCfg As New clsCfg

                ' Only the children of each root node are examined. A ticked root therefore counts
                ' only through the ticks it passed down to its items.
                For Each nodeMainType As TreeNode In tvMain.Nodes
                    For Each item As TreeNode In nodeMainType.Nodes
                        If item.Checked Then
                            If TypeOf item.Tag Is BarricadeItemFile Then
                                objCfg.Files.Add(CType(item.Tag, BarricadeItemFile))
                            ElseIf TypeOf item.Tag Is BarricadeItemFolder Then
                                objCfg.Folders.Add(CType(item.Tag, BarricadeItemFolder))
                            ElseIf TypeOf item.Tag Is BarricadeItemRegValue Then
                                objCfg.RegValues.Add(CType(item.Tag, BarricadeItemRegValue))
                            ElseIf TypeOf item.Tag Is BarricadeItemRegKey Then
                                objCfg.RegKeys.Add(CType(item.Tag, BarricadeItemRegKey))
                            End If
                        End If
                    Next
                Next

                ' Save reports a failure by returning the exception rather than throwing it, and
                ' Nothing means the file was written.
                Dim objExep As Exception = objCfg.Save(txtConfigFilePath.Text)

                If objExep Is Nothing Then
                    MsgBox(objLocal.strSuccessExport & ControlChars.NewLine & txtConfigFilePath.Text)

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    ' Abort closes the dialog, Retry saves again and Ignore leaves the dialog open.
                    Select Case MsgBox(objLocal.strSavingProblem & ControlChars.NewLine & "[" & objExep.Message & "]", MsgBoxStyle.Critical Or MsgBoxStyle.AbortRetryIgnore)
                        Case MsgBoxResult.Abort
                            Me.DialogResult = Windows.Forms.DialogResult.Abort
                        Case MsgBoxResult.Retry
                            ' Retry rebuilds the configuration from the current ticks and saves
                            ' again. It can repeat until a save succeeds or the user picks Abort
                            ' or Ignore.
                            cmdOk_Click(sender, e)
                    End Select
                End If
            Case enumAction.Import
                ' Each kind of item turns its own scanning flag off while its list in Config is
                ' changed and back on afterwards. This also happens on the Cancel path before the
                ' early exit.
                Config.System.FileScanning = False

                ' Root index 0 holds files, matching the ImageIndex LoadCfg gives to file nodes.
                ' Roots 1 to 3 follow the same layout below.
                For Each objItem As TreeNode In tvMain.Nodes(0).Nodes
                    If objItem.Checked Then
                        Dim blnAddItem As Boolean

                        ' An item not yet in Config is added without asking. For an existing item
                        ' the user picks Yes to replace it, No to skip it, or Cancel to stop the
                        ' import.
                        If Not Config.ObjectExist(objItem.Tag) Then
                            blnAddItem = True
                        Else
                            Dim strMsg As String = objLocal.strFile & " " & objItem.Tag.Name
                            Dim msgResult As MsgBoxResult

                            msgResult = MsgBox(objLocal.strExistReplace, MsgBoxStyle.YesNoCancel, strMsg)

                            ' Cancel leaves in Config the items already added in this pass and
                            ' keeps the dialog open, because DialogResult is not set.
                            If msgResult = MsgBoxResult.Cancel Then
                                Config.System.FileScanning = True

                                Exit Sub
                            ElseIf msgResult = MsgBoxResult.No Then
                                blnAddItem = False
                            ElseIf msgResult = MsgBoxResult.Yes Then
                                blnChange = True

                                ' Replace removes the first existing entry that Compare matches
                                ' and then adds the imported one, so the new entry goes to the end
                                ' of the list. First needs a match, so this depends on ObjectExist
                                ' and Compare agreeing.
                                Config.Files.Remove(Config.Files.Cast(Of BarricadeItemFile).First(Function(i) i.Compare(objItem.Tag)))

                                blnAddItem = True
                            End If
                        End If

                        If blnAddItem Then
                            blnChange = True

                            Config.Files.Add(objItem.Tag)
                        End If
                    End If
                Next

                Config.System.FileScanning = True
                Config.System.FolderScanning = False

                ' Folders work like files, using root index 1 and the folder scanning flag.
                For Each objItem As TreeNode In tvMain.Nodes(1).Nodes
                    If objItem.Checked Then
                        Dim blnAddItem As Boolean

                        If Not Config.ObjectExist(objItem.Tag) Then
                            blnAddItem = True
                        Else
                            Dim strMsg As String = objLocal.strFolder & " " & objItem.Tag.Name
                            Dim msgResult As MsgBoxResult

                            msgResult = MsgBox(objLocal.strExistReplace, MsgBoxStyle.YesNoCancel, strMsg)

                            If msgResult = MsgBoxResult.Cancel Then
                                Config.System.FolderScanning = True

                                Exit Sub
                            ElseIf msgResult = MsgBoxResult.No Then
                                blnAddItem = False
                            ElseIf msgResult = MsgBoxResult.Yes Then
                                blnChange = True

                                Config.Folders.Remove(Config.Folders.Cast(Of BarricadeItemFolder).First(Function(i) i.Compare(objItem.Tag)))

                                blnAddItem = True
                            End If
                        End If

                        If blnAddItem Then
                            blnChange = True

                            Config.Folders.Add(objItem.Tag)
                        End If
                    End If
                Next

                Config.System.FolderScanning = True
                Config.System.RegValueScanning = False

                ' Registry values use root index 2, which matches the order LoadCfg uses.
                For Each objItem As TreeNode In tvMain.Nodes(2).Nodes
                    If objItem.Checked Then
                        Dim blnAddItem As Boolean

                        If Not Config.ObjectExist(objItem.Tag) Then
                            blnAddItem = True
                        Else
                            Dim strMsg As String = objLocal.strRegValue & " " & objItem.Tag.Name
                            Dim msgResult As MsgBoxResult

                            msgResult = MsgBox(objLocal.strExistReplace, MsgBoxStyle.YesNoCancel, strMsg)

                            If msgResult = MsgBoxResult.Cancel Then
                                Config.System.RegValueScanning = True

                                Exit Sub
                            ElseIf msgResult = MsgBoxResult.No Then
                                blnAddItem = False
                            ElseIf msgResult = MsgBoxResult.Yes Then
                                blnChange = True

                                Config.RegValues.Remove(Config.RegValues.Cast(Of BarricadeItemRegValue).First(Function(i) i.Compare(objItem.Tag)))

                                blnAddItem = True
                            End If
                        End If

                        If blnAddItem Then
                            blnChange = True

                            Config.RegValues.Add(objItem.Tag)
                        End If
                    End If
                Next

                Config.System.RegValueScanning = True
                Config.System.RegKeyScanning = False

                ' Registry keys use root index 3.
                For Each objItem As TreeNode In tvMain.Nodes(3).Nodes
                    If objItem.Checked Then
                        Dim blnAddItem As Boolean

                        If Not Config.ObjectExist(objItem.Tag) Then
                            blnAddItem = True
                        Else
                            Dim strMsg As String = objLocal.strRegKey & " " & objItem.Tag.Name
                            Dim msgResult As MsgBoxResult

                            msgResult = MsgBox(objLocal.strExistReplace, MsgBoxStyle.YesNoCancel, strMsg)

                            If msgResult = MsgBoxResult.Cancel Then
                                Config.System.RegKeyScanning = True

                                Exit Sub
                            ElseIf msgResult = MsgBoxResult.No Then
                                blnAddItem = False
                            ElseIf msgResult = MsgBoxResult.Yes Then
                                blnChange = True

                                Config.RegKeys.Remove(Config.RegKeys.Cast(Of BarricadeItemRegKey).First(Function(i) i.Compare(objItem.Tag)))

                                blnAddItem = True
                            End If
                        End If

                        If blnAddItem Then
                            blnChange = True

                            Config.RegKeys.Add(objItem.Tag)
                        End If
                    End If
                Next

                Config.System.RegKeyScanning = True

                ' The dialog closes with OK only when something changed. Otherwise it shows a
                ' message and stays open so the user can tick other items.
                If blnChange Then
                    MsgBox(objLocal.strSuccessImport)

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    MsgBox(objLocal.strNothingImport)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Clicking anywhere on a node, its check box included, selects the node under the mouse, which
    ''' also updates the detail panel through AfterSelect.
    ''' </summary>
    Private Sub tvMain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvMain.Click
        With CType(sender, TreeView)
            .SelectedNode = .GetNodeAt(.PointToClient(Control.MousePosition))
        End With
    End Sub

    ''' <summary>
    ''' In export mode browsing only chooses where to save. In import mode it also loads the chosen
    ''' file into the tree at once. Cancel leaves the current path as it was.
    ''' </summary>
    Private Sub cmdFileBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFileBrowse.Click
        Select Case objAction
            Case enumAction.Export
                Dim dlgResult As DialogResult = mainDialogSave.ShowDialog

                If Not dlgResult = Windows.Forms.DialogResult.Cancel Then txtConfigFilePath.Text = mainDialogSave.FileName
            Case enumAction.Import
                Dim dlgResult As DialogResult = mainDialogOpen.ShowDialog

                If Not dlgResult = Windows.Forms.DialogResult.Cancel Then
                    txtConfigFilePath.Text = mainDialogOpen.FileName

                    LoadCfg(False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from scratch. BaseNodes must create the four root nodes in the order
    ''' files, folders, registry values, registry keys, because each item's ImageIndex is also used
    ''' as the index of its root.
    ''' </summary>
    Private Sub LoadCfg(ByVal blnLocal As Boolean)
        tvMain.Nodes.Clear()

        BaseNodes(tvMain)

        If blnLocal Then
            ' The tree's Tags then point at the same item objects that Config holds, not copies
            ' made here, so export saves those live items.
            objCfg = Config
        Else
            ' When loading fails, the error is shown and the tree is left with only its empty root
            ' nodes.
            Dim objExp As Exception = objCfg.Load(txtConfigFilePath.Text)

            If Not objExp Is Nothing Then
                MsgBox(objLocal.strLoadingProblem & ControlChars.NewLine & "[" & objExp.Message & "]")

                Exit Sub
            End If
        End If

        For Each objFile As BarricadeItemFile In objCfg.Files
            Dim objNode As New TreeNode(objFile.Name)

            objNode.ImageIndex = 0
            objNode.SelectedImageIndex = 0
            objNode.Tag = objFile

            ' ImageIndex 0 both picks the icon and selects the files root. The other three loops
            ' use 1, 2 and 3 the same way.
            tvMain.Nodes(objNode.ImageIndex).Nodes.Add(objNode)
        Next

        For Each objFolder As BarricadeItemFolder In objCfg.Folders
            Dim objNode As New TreeNode(objFolder.Name)

            objNode.ImageIndex = 1
            objNode.SelectedImageIndex = 1
            objNode.Tag = objFolder

            tvMain.Nodes(objNode.ImageIndex).Nodes.Add(objNode)
        Next

        For Each objValue As BarricadeItemRegValue In objCfg.RegValues
            Dim objNode As New TreeNode(objValue.Name)

            objNode.ImageIndex = 2
            objNode.SelectedImageIndex = 2
            objNode.Tag = objValue

            tvMain.Nodes(objNode.ImageIndex).Nodes.Add(objNode)
        Next

        For Each objKey As BarricadeItemRegKey In objCfg.RegKeys
            Dim objNode As New TreeNode(objKey.Name)

            objNode.ImageIndex = 3
            objNode.SelectedImageIndex = 3
            objNode.Tag = objKey

            tvMain.Nodes(objNode.ImageIndex).Nodes.Add(objNode)
        Next
    End Sub

    ''' <summary>
    ''' Starts with only the empty information panel shown, because nothing is selected yet.
    ''' </summary>
    Private Sub frmExim_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        panelInfoFile.Visible = False
        panelInfoFolder.Visible = False
        panelInfoRegKey.Visible = False
        panelInfoRegValue.Visible = False

        panelInfoNothing.Dock = DockStyle.Fill
        panelInfoNothing.Visible = True
    End Sub

    Private Sub txtConfigFilePath_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtConfigFilePath.KeyPress
        ' Typing a path and pressing Enter, a carriage return, loads it in import mode only.
        If e.KeyChar = ControlChars.Cr Then
            If objAction = enumAction.Import Then
                LoadCfg(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Toggles the information panel between collapsed (8 pixels) and expanded (112 pixels), and
    ''' the tree takes the rest of the panel's height. For example, with a 300-pixel panel,
    ''' expanding puts the information panel at 188 and makes the tree 188 high. Any other height
    ''' leaves the layout unchanged.
    ''' </summary>
    Private Sub picUpDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picUpDown.Click
        Select Case panelInfo.Height
            Case 8
                panelInfo.Height = 112

                panelInfo.Top = panelCfg.Height - panelInfo.Height
                tvMain.Height = panelCfg.Height - panelInfo.Height

                picUpDown.Image = ilistUpDown.Images(1)
            Case 112
                panelInfo.Height = 8

                panelInfo.Top = panelCfg.Height - panelInfo.Height
                tvMain.Height = panelCfg.Height - panelInfo.Height

                picUpDown.Image = ilistUpDown.Images(0)
        End Select
    End Sub

End Class
