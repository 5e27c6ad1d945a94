Imports Microsoft.Win32

''' <summary>
''' One modal dialog serves all four item kinds. Each CreateEdit function shows only its own panel,
''' and cmdOk picks the checks by which panel is visible.
''' </summary>
Public Class frmEdit
    Inherits Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'The code in this area handles the form for creating and editing barricade
    '  items.
    '
    'All functions accept BarricadeItems of some kind.  When the edit type is
    '  CreateNew, a new item is created and returned once the window is
    '  closed.  When the edit type is EditExisting, the passed object is
    '  edited.  All functions return the dialog result; they do not update
    '  the main application window.

    'The Type of edit happening
    Public Enum EditType
        CreateNew
        EditExisting
    End Enum

    'Local copies of variables to track what is currently being edited
    Private objlEd As EditType
    ''' <summary>
    ''' Only the field for the kind passed to the current CreateEdit call is used. The others keep
    ''' whatever an earlier call left.
    ''' </summary>
    Private objlEditFile As BarricadeItemFile
    Private objlEditFolder As BarricadeItemFolder
    Private objlEditRegValue As BarricadeItemRegValue
    Private objlEditRegKey As BarricadeItemRegKey

    'For handling when User presses browse for Regvalue Key
    Private objHive As RegistryHive
    Private strValueName As String

    'Declare variable for setting purposes of the cmd.
    Private blnSelectKey As Boolean

    ''' <summary>
    ''' Shows the form modally for a file item. On OK, objReturn receives the item with Name, Path
    ''' and Checksum filled. On any other result objReturn is Nothing. On EditExisting the caller's
    ''' object is changed in place and also returned.
    ''' </summary>
    Public Function CreateEditFile(ByVal objEditType As frmEdit.EditType, _
    ByRef objReturn As BarricadeItemFile, _
    Optional ByVal objEditFile As BarricadeItemFile = Nothing) As DialogResult

        'Setup the variables
        Dim objReturnc As DialogResult
        objlEd = objEditType
        objlEditFile = objEditFile

        If objlEd = EditType.EditExisting Then
            ' On EditExisting objEditFile must be passed; with the default Nothing, reading its
            ' members throws.
            With objlEditFile
                txtFileName.Text = .Name
                txtFilePath.Text = .Path
            End With
            Me.Text = objLocal.strEditFileCaption
        Else
            Me.Text = objLocal.strAddFileCaption
            objlEditFile = New BarricadeItemFile
        End If
        'setup the view
        ShowPanel(panelFile)
        objReturnc = Me.ShowDialog
        If objReturnc = DialogResult.OK Then
            With objlEditFile
                .Name = txtFileName.Text
                .Path = txtFilePath.Text
                ' With wildcards, each matching file's checksum is appended in the order GetFiles
                ' returns them, and the joined string is hashed once. A different match order
                ' gives a different checksum.
                If HasWildcards(objlEditFile.Path) Then
                    'Wildcards
                    Dim objArray As ArrayList = GetFiles(objlEditFile.Path)

                    Dim objCumulative As String

                    For Each objFile As String In objArray
                        objCumulative &= (MD5CheckSumFile(objFile))
                    Next

                    .Checksum = MD5CheckSum(objCumulative)

                Else
                    'No wildcards
                    .Checksum = MD5CheckSumFile(.Path)

                End If
            End With
            ' On EditExisting this is the same object the caller passed in, already updated.
            objReturn = objlEditFile
        Else
            objReturn = Nothing
        End If
        Return objReturnc


    End Function

    ''' <summary>
    ''' Same flow as CreateEditFile, plus the Recursive flag. The checksum is taken from the item's
    ''' Value rather than from reading a file here.
    ''' </summary>
    Public Function CreateEditFolder(ByVal objEditType As frmEdit.EditType, _
        ByRef objReturn As BarricadeItemFolder, _
    Optional ByVal objEditFolder As BarricadeItemFolder = Nothing) As DialogResult


        'Setup Variables
        Dim objReturnc As DialogResult
        objlEd = objEditType
        objlEditFolder = objEditFolder

        If objlEd = EditType.EditExisting Then
            With objlEditFolder
                txtFolderName.Text = .Name
                txtFolderPath.Text = .Path
                chkFolderRecursive.Checked = .Recursive
            End With
            Me.Text = objLocal.strEditFolderCaption
        Else
            Me.Text = objLocal.strAddFolderCaption
            objlEditFolder = New BarricadeItemFolder
        End If

        'Setup view
        ShowPanel(panelFolder)
        objReturnc = Me.ShowDialog
        If objReturnc = DialogResult.OK Then
            With objlEditFolder
                .Name = txtFolderName.Text
                .Path = txtFolderPath.Text
                .Recursive = chkFolderRecursive.Checked
                .Checksum = MD5CheckSum(.Value)
            End With
            objReturn = objlEditFolder
        Else
            objReturn = Nothing
        End If
        Return objReturnc

    End Function

    ''' <summary>
    ''' Same flow as CreateEditFile for a registry key. When editing, the hive and the opened key
    ''' are stored in the Tags that the browse buttons and cmdOk read.
    ''' </summary>
    Public Function CreateEditRegKey(ByVal objEditType As frmEdit.EditType, _
        ByRef objReturn As BarricadeItemRegKey, _
    Optional ByVal objEditRegKey As BarricadeItemRegKey = Nothing) As DialogResult

        'Setup Variables
        Dim objReturnc As DialogResult
        objlEd = objEditType
        objlEditRegKey = objEditRegKey

        If objlEd = EditType.EditExisting Then
            With objlEditRegKey
                txtRegKeyName.Text = .Name
                txtRegKeyPath.Text = .Path
                Select Case .RegHive
                    'RegHive name and then copy the hive into the tag of the
                    ' path textbox.  This will let us remember for the future
                    Case Microsoft.Win32.RegistryHive.ClassesRoot
                        txtRegKeyHive.Text = Registry.ClassesRoot.Name
                        Try
                            ' The opened key, or Nothing when the path does not exist, is kept in
                            ' the path box's Tag. The key browser passes it on to SelectReg.
                            txtRegKeyPath.Tag = Registry.ClassesRoot.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            ' If opening throws, the function ends before ShowDialog. It returns
                            ' the default DialogResult.None and leaves objReturn as the caller
                            ' passed it.
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.CurrentConfig
                        txtRegKeyHive.Text = Registry.CurrentConfig.Name
                        Try
                            txtRegKeyPath.Tag = Registry.CurrentConfig.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.CurrentUser
                        txtRegKeyHive.Text = Registry.CurrentUser.Name
                        Try
                            txtRegKeyPath.Tag = Registry.CurrentUser.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.DynData
                        txtRegKeyHive.Text = Registry.DynData.Name
                        Try
                            txtRegKeyPath.Tag = Registry.DynData.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.LocalMachine
                        txtRegKeyHive.Text = Registry.LocalMachine.Name
                        Try
                            txtRegKeyPath.Tag = Registry.LocalMachine.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.PerformanceData
                        txtRegKeyHive.Text = Registry.PerformanceData.Name
                        Try
                            txtRegKeyPath.Tag = Registry.PerformanceData.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.Users
                        txtRegKeyHive.Text = Registry.Users.Name
                        Try
                            txtRegKeyPath.Tag = Registry.Users.OpenSubKey(txtRegKeyPath.Text, False)
                        Catch
                            Exit Function
                        End Try
                End Select
                ' The Tag holds the RegistryHive that cmdOk and the OK branch below read back. The
                ' Text only shows the hive's name.
                txtRegKeyHive.Tag = .RegHive
                chkRegKeyRecursive.Checked = .Recursive
            End With
            Me.Text = objLocal.strEditRegKeyCaption
        Else
            Me.Text = objLocal.strAddRegKeyCaption
            objlEditRegKey = New BarricadeItemRegKey
        End If

        'setup view
        ShowPanel(panelRegKey)
        objReturnc = Me.ShowDialog
        If Not txtRegKeyPath.Tag Is Nothing Then CType(txtRegKeyPath.Tag, RegistryKey).Close()
        If objReturnc = DialogResult.OK Then
            With objlEditRegKey
                .Name = txtRegKeyName.Text
                .Path = txtRegKeyPath.Text
                ' Cast from the Tag, so a hive must have been loaded or chosen through the hive
                ' browser before OK.
                .RegHive = CType(txtRegKeyHive.Tag, RegistryHive)
                .Recursive = chkRegKeyRecursive.Checked
                .Checksum = MD5CheckSum(.Value)
            End With
            objReturn = objlEditRegKey
        Else
            objReturn = Nothing
        End If
        Return objReturnc

    End Function

    ''' <summary>
    ''' Same flow as CreateEditRegKey, plus a value name. The key opened while editing is also what
    ''' the value-name browser lists values from.
    ''' </summary>
    Public Function CreateEditRegValue(ByVal objEditType As frmEdit.EditType, _
        ByRef objReturn As BarricadeItemRegValue, _
    Optional ByVal objEditRegValue As BarricadeItemRegValue = Nothing) As DialogResult


        'Setup Variables
        Dim ObjReturnc As DialogResult
        objlEd = objEditType
        objlEditRegValue = objEditRegValue

        If objlEd = EditType.EditExisting Then
            With objlEditRegValue
                txtRegValueName.Text = .Name
                txtRegValuePath.Text = .Path
                Select Case .RegHive
                    'RegHive name and then copy the hive into the tag of the
                    ' path textbox.  This will let us remember for the future
                    Case Microsoft.Win32.RegistryHive.ClassesRoot
                        txtRegValueHive.Text = Registry.ClassesRoot.Name
                        Try
                            txtRegValuePath.Tag = Registry.ClassesRoot.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            ' If opening throws, the function ends without showing the form. It
                            ' returns DialogResult.None and leaves objReturn untouched.
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.CurrentConfig
                        txtRegValueHive.Text = Registry.CurrentConfig.Name
                        Try
                            txtRegValuePath.Tag = Registry.CurrentConfig.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.CurrentUser
                        txtRegValueHive.Text = Registry.CurrentUser.Name
                        Try
                            txtRegValuePath.Tag = Registry.CurrentUser.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.DynData
                        txtRegValueHive.Text = Registry.DynData.Name
                        Try
                            txtRegValuePath.Tag = Registry.DynData.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.LocalMachine
                        txtRegValueHive.Text = Registry.LocalMachine.Name
                        Try
                            txtRegValuePath.Tag = Registry.LocalMachine.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.PerformanceData
                        txtRegValueHive.Text = Registry.PerformanceData.Name
                        Try
                            txtRegValuePath.Tag = Registry.PerformanceData.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                    Case Microsoft.Win32.RegistryHive.Users
                        txtRegValueHive.Text = Registry.Users.Name
                        Try
                            txtRegValuePath.Tag = Registry.Users.OpenSubKey(txtRegValuePath.Text, False)
                        Catch
                            Exit Function
                        End Try
                End Select
                txtRegValueHive.Tag = .RegHive
                txtRegValueValueName.Text = .ValueName
            End With
            Me.Text = objLocal.strEditRegValueCaption
        Else
            Me.Text = objLocal.strAddRegValueCaption
            objlEditRegValue = New BarricadeItemRegValue

        End If

        'setup view
        ShowPanel(panelRegValue)
        ObjReturnc = Me.ShowDialog
        If Not txtRegValuePath.Tag Is Nothing Then CType(txtRegValuePath.Tag, RegistryKey).Close()
        If ObjReturnc = DialogResult.OK Then
            With objlEditRegValue
                .Name = txtRegValueName.Text
                .Path = txtRegValuePath.Text
                .RegHive = CType(txtRegValueHive.Tag, RegistryHive)
                .ValueName = txtRegValueValueName.Text
                .Checksum = MD5CheckSum(.Value)
            End With
            objReturn = objlEditRegValue
        Else
            objReturn = Nothing
        End If
        Return ObjReturnc

    End Function

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        'This section handles the OK button, which must take data from
        '  the user and encode it into a barricade item.

        'Setup Variables
        Dim objFileItem As BarricadeItemFile
        Dim objFolderItem As BarricadeItemFolder
        Dim objRegKeyItem As BarricadeItemRegKey
        Dim objRegValueItem As BarricadeItemRegValue

        'Default variables used
        Dim objRegKey As Microsoft.Win32.RegistryKey
        Dim objHive As Microsoft.Win32.RegistryHive
        'Depending on which panel is visible, we now know
        '  what type of Barricade Item we're trying to add/edit.
        '  This will let us know how to process the info on the
        '  window.  Generally, we can check for info that's valid
        '  and tell the user what's wrong if it is not.  The user
        '  can revise, and hit OK again.  If everything's correct,
        '  we set the dialog result to OK.

        Select Case LCase(VisiblePanel)
            Case "panelfile"
                ' Built from the raw text before validation. It is used only as the key for the
                ' ObjectExist check.
                objFileItem = New BarricadeItemFile(txtFileName.Text, txtFilePath.Text)
                If Trim(txtFileName.Text) = "" Then
                    MsgBox(objLocal.strEditNoName)
                    Exit Sub
                End If

                ' Paths of three characters or fewer are rejected. "C:\" (3) fails and "C:\a" (4)
                ' passes. Wildcard paths are checked by ValidWildcardPath instead of for
                ' existence.
                If txtFilePath.Text.Length <= 3 Then
                    MsgBox(objLocal.strEditErrorsInPath)
                    Exit Sub
                ElseIf HasWildcards(txtFilePath.Text) Then
                    If Not (ValidWildcardPath(txtFilePath.Text)) Then
                        MsgBox(objLocal.strEditErrorsInPath)
                        Exit Sub
                    End If
                ElseIf Not IO.File.Exists(txtFilePath.Text) Then
                    ' DefaultButton2 makes No the default, so pressing Enter keeps the dialog
                    ' open. Yes accepts a file that does not exist yet.
                    If MsgBox(objLocal.strEditNoFile, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                ' Duplicates are checked only when creating. On EditExisting the item is accepted
                ' without calling ObjectExist.
                If objlEd = EditType.CreateNew Then
                    If Config.ObjectExist(objFileItem) Then
                        MsgBox(objLocal.strEditAlreadyExist)
                        Exit Sub
                    End If
                End If
                ' Setting DialogResult closes the modal dialog and makes ShowDialog return OK.
                ' cmdOk has no DialogResult of its own, so each Exit Sub above leaves the form
                ' open for the user to correct the input.
                Dialogresult = Windows.Forms.DialogResult.OK

            Case "panelfolder"
                objFolderItem = New BarricadeItemFolder(txtFolderName.Text, txtFolderPath.Text)
                If Trim(txtFolderName.Text) = "" Then
                    MsgBox(objLocal.strEditNoName)
                    Exit Sub
                ElseIf txtFolderPath.Text.Length <= 3 Then
                    MsgBox(objLocal.strEditErrorsInPath)
                    Exit Sub
                ElseIf HasWildcards(txtFolderPath.Text) Then
                    If Not (ValidWildcardPath(txtFolderPath.Text)) Then
                        MsgBox(objLocal.strEditErrorsInPath)
                        Exit Sub
                    End If
                ElseIf Not IO.Directory.Exists(txtFolderPath.Text) Then
                    ' No is the default answer here as well. Yes accepts a folder that does not
                    ' exist.
                    If MsgBox(objLocal.strEditNoFolder, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If

                If objlEd = EditType.CreateNew Then
                    If Config.ObjectExist(objFolderItem) Then
                        MsgBox(objLocal.strEditAlreadyExist)
                        Exit Sub
                    End If
                End If
                Dialogresult = Windows.Forms.DialogResult.OK

            Case "panelregkey"
                'Get the Hive's Registry Key object.  This is necessary before the object is created and passed to Config.
                objHive = CType(txtRegKeyHive.Tag, RegistryHive)
                ' A blank name stops here. A path with wildcards skips the registry lookup and
                ' goes straight to the duplicate check.
                If Trim(txtRegKeyName.Text) = "" Then
                    MsgBox(objLocal.strEditNoName)
                    Exit Sub
                ElseIf Not HasWildcards(txtRegKeyPath.Text) Then
                    'Grab the OpenSubKey for the entry. The value is compared to
                    'null later to determine if the value exists.
                    Select Case objHive
                            'Depending on the RegHive that's been selected in the hive textbox, we add the path
                            'manually to the OpenSubKey method of that Hive.
                        Case RegistryHive.ClassesRoot
                            'HKCR
                            objRegKey = Registry.ClassesRoot.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.CurrentConfig
                            'HKCC
                            objRegKey = Registry.CurrentConfig.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.CurrentUser
                            'HKCU
                            objRegKey = Registry.CurrentUser.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.DynData
                            'HKDD
                            objRegKey = Registry.DynData.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.LocalMachine
                            'HKLM
                            objRegKey = Registry.LocalMachine.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.PerformanceData
                            'HKPD
                            objRegKey = Registry.PerformanceData.OpenSubKey(txtRegKeyPath.Text, False)
                        Case RegistryHive.Users
                            'HKU
                            objRegKey = Registry.Users.OpenSubKey(txtRegKeyPath.Text, False)
                    End Select
                    ' OpenSubKey returns Nothing for a missing key. Answering Yes still keeps a
                    ' key that does not exist.
                    If objRegKey Is Nothing Then
                        If MsgBox(objLocal.strEditNoRegKey, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    Else
                        objRegKey.Close()
                    End If
                End If
                'Create an Barricade RegKey Item
                objRegKeyItem = New BarricadeItemRegKey(txtRegKeyName.Text, txtRegKeyPath.Text, objHive)
                If objlEd = EditType.CreateNew Then
                    If Config.ObjectExist(objRegKeyItem) Then
                        MsgBox(objLocal.strEditAlreadyExist)
                        Exit Sub
                    End If
                End If
                Dialogresult = Windows.Forms.DialogResult.OK

            Case "panelregvalue"
                'Setup objects
                objHive = CType(txtRegValueHive.Tag, RegistryHive)
                objRegValueItem = New BarricadeItemRegValue

                ' Wildcards in either the path or the value name skip both existence prompts
                ' below.
                If Trim(txtRegValueName.Text) = "" Then
                    MsgBox(objLocal.strEditNoName)
                    Exit Sub
                ElseIf Not (HasWildcards(txtRegValuePath.Text) Or HasWildcards(txtRegValueValueName.Text)) Then
                    'We don't have wildcards, so we can do some verification
                    'check the value exists
                    'We process based on the hive textbox.  We switch and try the statement below.
                    'If we return nothing, we have no object.

                    Select Case objHive
                            'Process this based on the hive in the textbox.
                        Case RegistryHive.ClassesRoot
                            'HKCR
                            objRegKey = Registry.ClassesRoot.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.CurrentConfig
                            'HKCC
                            objRegKey = Registry.CurrentConfig.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.CurrentUser
                            'HKCU
                            objRegKey = Registry.CurrentUser.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.DynData
                            'HKDD
                            objRegKey = Registry.DynData.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.LocalMachine
                            'HKLM
                            objRegKey = Registry.LocalMachine.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.PerformanceData
                            'HKPD
                            objRegKey = Registry.PerformanceData.OpenSubKey(txtRegValuePath.Text, False)
                        Case RegistryHive.Users
                            'HKU
                            objRegKey = Registry.Users.OpenSubKey(txtRegValuePath.Text, False)
                    End Select

                    ' Two prompts can follow each other: one when the key is missing and, if the
                    ' user goes on, another when RegValueExist finds no value.
                    If objRegKey Is Nothing Then
                        If MsgBox(objLocal.strEditNoRegKey, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    Else
                        objRegKey.Close()
                    End If

                    'We check for this item by Reading the registry key and looking for it specifically.
                    'This check is somewhat slow, but a slow check is preferred to an
                    'incorrect check, and then a false value for the entire entry.
                    If Not RegValueExist(objHive, txtRegValuePath.Text, txtRegValueValueName.Text) Then
                        If MsgBox(objLocal.strEditNoRegValue, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If

                End If
                'Create the item.
                objRegValueItem = New BarricadeItemRegValue(txtRegValueName.Text, txtRegValuePath.Text, objHive, txtRegValueValueName.Text)
                If objlEd = EditType.CreateNew Then
                    If Config.ObjectExist(objRegValueItem) Then
                        MsgBox(objLocal.strEditAlreadyExist)
                        Exit Sub
                    End If
                End If
                Dialogresult = Windows.Forms.DialogResult.OK

        End Select

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFileBrowse.Click, cmdFolderBrowse.Click
        'setup variables
        Dim objResult As DialogResult
        Dim objFolder As FolderBrowse.FolderBrowser

        'Update the current item information to reflect the chosen item
        Select Case LCase(VisiblePanel)
            Case "panelfile"
                'Show the dialog.
                objResult = mainDialog.ShowDialog
                ' Any result other than Cancel counts as a selection.
                If objResult <> DialogResult.Cancel Then
                    'Assign to the Path Textbox
                    txtFilePath.Text = mainDialog.FileName
                    'Check the Name textbox for a proper path (split it.)
                    If Trim(txtFileName.Text) = "" Then
                        ' The name is filled in only when blank, so a name the user typed is kept.
                        txtFileName.Text = IO.Path.GetFileName(txtFilePath.Text)
                    End If
                End If

            Case "panelfolder"
                'Setup folder dialog and run it.
                objFolder = New FolderBrowse.FolderBrowser
                objFolder.OnlyFilesystem = True
                objFolder.StartLocation = FolderBrowse.FolderBrowser.FolderID.MyComputer
                objResult = objFolder.ShowDialog
                ' Unlike the file browser, only OK is taken as a selection here.
                If objResult = DialogResult.OK Then
                    'Assign to the Path Textbox
                    txtFolderPath.Text = objFolder.DirectoryPath
                    'Check the Name textbox for a proper path (split it.)
                    If Trim(txtFolderName.Text) = "" Then
                        txtFolderName.Text = IO.Path.GetFileName(txtFolderPath.Text)
                    End If
                End If

        End Select
    End Sub

    Private Sub frmEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Returns the lowercased Name of the first visible panel. cmdOk compares it with lowercase
    ''' literals, so renaming a panel means updating those Case strings. With no panel visible it
    ''' returns Nothing.
    ''' </summary>
    Private Function VisiblePanel() As String
        If panelFile.Visible Then
            VisiblePanel = panelFile.Name.ToLower
        ElseIf panelFolder.Visible Then
            VisiblePanel = panelFolder.Name.ToLower
        ElseIf panelRegKey.Visible Then
            VisiblePanel = panelRegKey.Name.ToLower
        ElseIf panelRegValue.Visible Then
            VisiblePanel = panelRegValue.Name.ToLower
        End If
    End Function

    Private Sub ShowPanel(ByRef objPanel As Panel)
        'Loop through all the elements on the form, hiding everything
        '  but the control we want.

        Dim objControl As Panel
        ' Me.Controls is walked as Panel, which works only while every top-level control on the
        ' form is a Panel. Adding any other control type straight to the form makes this loop fail
        ' on the cast. panelButtons is hidden here too and shown again below.
        For Each objControl In Me.Controls
            If objControl Is objPanel Then
                ' The client area is fixed at 432 wide and sized to the panel height plus 48 for
                ' margins and the button row. For panelFile, which is 96 high, that gives 432 x
                ' 144. MinimumSize is then locked to the resulting outer size, so the user cannot
                ' shrink the form below it.
                Me.ClientSize = New Size(432, objControl.Height + 48)
                Me.MinimumSize = Me.Size
            Else
                objControl.Visible = False
            End If
        Next

        'Now only our initial control is visible.  We position
        '  the panel for the barricade item type we're processing.
        objPanel.Top = 8
        objPanel.Left = 8
        ' Width is taken from the outer form width, borders included, minus 24.
        objPanel.Width = Me.Width - 24
        objPanel.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom

        'Also show the buttons on the bottom
        panelButtons.Visible = True
        ' Buttons sit 8 below the panel. With Top 8 and panelFile height 96, panelButtons.Top is
        ' 112.
        panelButtons.Top = objPanel.Top + objPanel.Height + 8

    End Sub

    Private Sub cmdRegKeyHiveBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegKeyHiveBrowse.Click
        'This section handles the situation when the user wants to select a registry
        'Hive.  It needs to be a valid Hive, or nothing at all.

        'Set the setting variable to true.
        blnSelectKey = True

        'Setup Variables
        Dim objForm As New frmSelect
        Dim objList As New ArrayList

        'Create the RegKey.
        Dim objClasses, objConfig, objUser, objDyn, objLocal, objPerformance, objUsers As Microsoft.Win32.RegistryKey
        ' The local objLocal declared above hides the form-wide objLocal for the rest of this Sub,
        ' so localized strings cannot be reached through that name here.
        objClasses = Microsoft.Win32.Registry.ClassesRoot
        objConfig = Microsoft.Win32.Registry.CurrentConfig
        objUser = Microsoft.Win32.Registry.CurrentUser
        objDyn = Microsoft.Win32.Registry.DynData
        objLocal = Microsoft.Win32.Registry.LocalMachine
        objPerformance = Microsoft.Win32.Registry.PerformanceData
        objUsers = Microsoft.Win32.Registry.Users

        'Because any of these may not validate, we're going to check.

        If ProcessKey(objClasses) Then
            objList.Add(objClasses)
        End If
        If ProcessKey(objUser) Then
            objList.Add(objUser)
        End If
        If ProcessKey(objLocal) Then
            objList.Add(objLocal)
        End If
        If ProcessKey(objUsers) Then
            objList.Add(objUsers)
        End If
        If ProcessKey(objConfig) Then
            objList.Add(objConfig)
        End If
        If ProcessKey(objDyn) Then
            objList.Add(objDyn)
        End If
        If ProcessKey(objPerformance) Then
            objList.Add(objPerformance)
        End If

        Dim selectList As ArrayList = objForm.SelectRegItems(objList, frmSelect.sOptions.soSingle)

        If Not (selectList Is Nothing) AndAlso selectList.Count > 0 Then
            txtRegKeyHive.Text = CType(selectList(0).Name, String)
            ' The chosen key's Name is mapped back to a RegistryHive by comparing it with each
            ' hive root's Name. A name that matches none changes the Text but leaves the Tag at
            ' its previous hive.
            Select Case txtRegKeyHive.Text
                Case Microsoft.Win32.Registry.ClassesRoot.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.ClassesRoot
                Case Microsoft.Win32.Registry.CurrentConfig.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.CurrentConfig
                Case Microsoft.Win32.Registry.CurrentUser.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.CurrentUser
                Case Microsoft.Win32.Registry.DynData.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.DynData
                Case Microsoft.Win32.Registry.LocalMachine.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.LocalMachine
                Case Microsoft.Win32.Registry.PerformanceData.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.PerformanceData
                Case Microsoft.Win32.Registry.Users.Name
                    txtRegKeyHive.Tag = Microsoft.Win32.RegistryHive.Users
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Determine whether a key can be added to the browse list
    ''' </summary>
    ''' <param name="objKey">The key to check</param>
    Private Function ProcessKey(ByVal objKey As Microsoft.Win32.RegistryKey) As Boolean
        ' Both hive browse handlers set blnSelectKey to True, and nothing in this class sets it
        ' back. After the first hive browse, only hives with subkeys are offered. Any exception
        ' while counting keeps the hive out of the list.
        Try
            If blnSelectKey Then
                ProcessKey = objKey.SubKeyCount > 0
            Else
                ProcessKey = (objKey.SubKeyCount > 0 Or objKey.ValueCount > 0)
            End If
        Catch
            ProcessKey = False
        End Try
    End Function

    Private Sub cmdRegKeyBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegKeyBrowse.Click
        'Check to see if we're able to run the operation.  We have to have a Hive selected.
        If txtRegKeyHive.Tag Is Nothing Then
            MsgBox(objLocal.strRegNoHiveSelected)
            Exit Sub
        End If

        Dim objForm As New frmSelectReg
        Dim objKey As Microsoft.Win32.RegistryKey
        Dim objHive As Microsoft.Win32.RegistryHive
        Dim intCutStart As Integer

        objHive = CType(txtRegKeyHive.Tag, Microsoft.Win32.RegistryHive)
        objForm.SelectReg(objHive, objKey, CType(txtRegKeyPath.Tag, Microsoft.Win32.RegistryKey))
        ' Written back after SelectReg so that a hive changed through a ByRef parameter is kept.
        txtRegKeyHive.Tag = objHive

        If Not (objKey Is Nothing) Then
            ' Strips the hive prefix. For "HKEY_LOCAL_MACHINE\SOFTWARE\Foo" the first backslash is
            ' at 18, so the path becomes "SOFTWARE\Foo". A name with no backslash gives IndexOf -1
            ' and start 0, which keeps the whole name.
            intCutStart = objKey.Name.IndexOf("\") + 1
            txtRegKeyPath.Text = objKey.Name.Substring(intCutStart, objKey.Name.Length - intCutStart)
            If Not txtRegKeyPath.Tag Is Nothing Then CType(txtRegKeyPath.Tag, RegistryKey).Close()
            ' Kept so a later browse passes this key back to SelectReg.
            txtRegKeyPath.Tag = objKey
            If txtRegKeyName.Text.Trim.Length = 0 Then
                ' GetFileName takes the text after the last backslash, so "SOFTWARE\Foo" names the
                ' item "Foo". A name already typed is kept.
                txtRegKeyName.Text = IO.Path.GetFileName(txtRegKeyPath.Text)
            End If
        End If
    End Sub

    Private Sub cmdRegValueHiveBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegValueHiveBrowse.Click
        'Set the setting variable to true.
        blnSelectKey = True

        'Code similar to Registry RegKey Hive Browse.  This handles the situation when the user wants to select a registry
        'Hive.  It needs to be a valid Hive, or nothing at all.

        'Setup Variables
        Dim objForm As New frmSelect
        Dim objList As New ArrayList

        'Create the RegKey.
        Dim objClasses, objConfig, objUser, objDyn, objLocal, objPerformance, objUsers As Microsoft.Win32.RegistryKey
        ' As in the key hive browser, the local objLocal hides the form-wide objLocal, so
        ' localized strings cannot be reached through that name in this Sub.
        objClasses = Microsoft.Win32.Registry.ClassesRoot
        objConfig = Microsoft.Win32.Registry.CurrentConfig
        objUser = Microsoft.Win32.Registry.CurrentUser
        objDyn = Microsoft.Win32.Registry.DynData
        objLocal = Microsoft.Win32.Registry.LocalMachine
        objPerformance = Microsoft.Win32.Registry.PerformanceData
        objUsers = Microsoft.Win32.Registry.Users

        'Because any of these may not validate, we're going to check.

        If ProcessKey(objClasses) Then
            objList.Add(objClasses)
        End If
        If ProcessKey(objUser) Then
            objList.Add(objUser)
        End If
        If ProcessKey(objLocal) Then
            objList.Add(objLocal)
        End If
        If ProcessKey(objUsers) Then
            objList.Add(objUsers)
        End If
        If ProcessKey(objConfig) Then
            objList.Add(objConfig)
        End If
        If ProcessKey(objDyn) Then
            objList.Add(objDyn)
        End If
        If ProcessKey(objPerformance) Then
            objList.Add(objPerformance)
        End If


        Dim selectList As ArrayList = objForm.SelectRegItems(objList, frmSelect.sOptions.soSingle)

        If Not (selectList Is Nothing) AndAlso selectList.Count > 0 Then
            txtRegValueHive.Text = CType(selectList(0).Name, String)
            ' Same mapping as the key hive browser: the Tag gets the hive whose root Name matches,
            ' and an unmatched name leaves the Tag unchanged.
            Select Case txtRegValueHive.Text
                Case Microsoft.Win32.Registry.ClassesRoot.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.ClassesRoot
                Case Microsoft.Win32.Registry.CurrentConfig.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.CurrentConfig
                Case Microsoft.Win32.Registry.CurrentUser.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.CurrentUser
                Case Microsoft.Win32.Registry.DynData.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.DynData
                Case Microsoft.Win32.Registry.LocalMachine.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.LocalMachine
                Case Microsoft.Win32.Registry.PerformanceData.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.PerformanceData
                Case Microsoft.Win32.Registry.Users.Name
                    txtRegValueHive.Tag = Microsoft.Win32.RegistryHive.Users
            End Select
        End If

    End Sub

    Private Sub cmdRegValuePathBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegValuePathBrowse.Click
        'Check to see if we're able to run the operation.  We have to have a Hive selected.
        If txtRegValueHive.Tag Is Nothing Then
            MsgBox(objLocal.strRegNoHiveSelected)
            Exit Sub
        End If

        Dim objForm As New frmSelectReg
        Dim objKey As Microsoft.Win32.RegistryKey
        Dim objHive As Microsoft.Win32.RegistryHive
        Dim intCutStart As Integer

        objHive = CType(txtRegValueHive.Tag, Microsoft.Win32.RegistryHive)
        objForm.SelectReg(objHive, objKey, CType(txtRegValuePath.Tag, Microsoft.Win32.RegistryKey))
        txtRegValueHive.Tag = objHive

        If Not (objKey Is Nothing) Then
            intCutStart = objKey.Name.IndexOf("\") + 1
            txtRegValuePath.Text = objKey.Name.Substring(intCutStart, objKey.Name.Length - intCutStart)
            If Not txtRegValuePath.Tag Is Nothing Then CType(txtRegValuePath.Tag, RegistryKey).Close()
            ' This Tag is what the value-name browser lists values from. Typing a path by hand
            ' does not update it.
            txtRegValuePath.Tag = objKey
        End If
    End Sub

    Private Sub cmdRegValueValueNameBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegValueValueNameBrowse.Click
        'This section handles the registry's ValueName.

        'Setup Variables
        Dim objForm As frmSelect
        Dim objList As New ArrayList
        Dim objKey As Microsoft.Win32.RegistryKey
        Dim objReturn As ArrayList
        Dim strValue As String

        ' Only a key chosen through the path browser, or loaded by CreateEditRegValue, is in this
        ' Tag. A path typed by hand does not set it and ends in strRegNoKeySelected.
        objKey = CType(txtRegValuePath.Tag, Microsoft.Win32.RegistryKey)

        'First, verify the registry key is present.
        If objKey Is Nothing Then
            MsgBox(objLocal.strRegNoKeySelected)
            Exit Sub
        End If

        'Second grab the set of strings that match the regKey in ValueNames.
        objKey = OpenRegKey(objKey.Name)
        For Each strValue In objKey.GetValueNames()
            objList.Add(strValue)
        Next
        objKey.Close()

        'Third Verify there's at least one value
        If objList.Count = 0 Then
            MsgBox(objLocal.strRegNoValues)
            Exit Sub
        End If

        'Fourth call the Select Function.
        objForm = New frmSelect
        objReturn = objForm.SelectValues(objList, frmSelect.sOptions.soSingle)
        If Not (objReturn Is Nothing) AndAlso objReturn.Count > 0 Then
            'Assign ValueName to Textbox
            txtRegValueValueName.Text = CType(objReturn(0), String)
            'Process only if entry not set
            If txtRegValueName.Text.Trim.Length = 0 Then
                txtRegValueName.Text = CType(objReturn(0), String)
            End If
        End If

    End Sub

End Class
