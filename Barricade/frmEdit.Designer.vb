Partial Class frmEdit
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents mainDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents panelFile As System.Windows.Forms.Panel
    Friend WithEvents cmdFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents lblRegValueName As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents txtFolderName As System.Windows.Forms.TextBox
    Friend WithEvents txtRegValueName As System.Windows.Forms.TextBox
    Friend WithEvents panelFolder As System.Windows.Forms.Panel
    Friend WithEvents chkFolderRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents lblFolderPath As System.Windows.Forms.Label
    Friend WithEvents lblRegValuePath As System.Windows.Forms.Label
    Friend WithEvents lblFolderName As System.Windows.Forms.Label
    Friend WithEvents panelRegKey As System.Windows.Forms.Panel
    Friend WithEvents cmdFolderBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRegValuePath As System.Windows.Forms.TextBox
    Friend WithEvents chkRegKeyRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents cmdRegKeyBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRegKeyPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdRegValuePathBrowse As System.Windows.Forms.Button
    Friend WithEvents lblRegKeyPath As System.Windows.Forms.Label
    Friend WithEvents txtRegKeyName As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKeyName As System.Windows.Forms.Label
    Friend WithEvents lblRegValueHive As System.Windows.Forms.Label
    Friend WithEvents cmdRegKeyHiveBrowse As System.Windows.Forms.Button
    Friend WithEvents txtRegKeyHive As System.Windows.Forms.TextBox
    Friend WithEvents txtRegValueHive As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKeyHive As System.Windows.Forms.Label
    Friend WithEvents cmdRegValueHiveBrowse As System.Windows.Forms.Button
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents lblRegValueValueName As System.Windows.Forms.Label
    Friend WithEvents txtRegValueValueName As System.Windows.Forms.TextBox
    Friend WithEvents cmdRegValueValueNameBrowse As System.Windows.Forms.Button
    Friend WithEvents panelRegValue As System.Windows.Forms.Panel

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Me.panelButtons = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.mainDialog = New System.Windows.Forms.OpenFileDialog
        Me.panelFile = New System.Windows.Forms.Panel
        Me.cmdFileBrowse = New System.Windows.Forms.Button
        Me.txtFilePath = New System.Windows.Forms.TextBox
        Me.lblFilePath = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.lblFileName = New System.Windows.Forms.Label
        Me.panelFolder = New System.Windows.Forms.Panel
        Me.chkFolderRecursive = New System.Windows.Forms.CheckBox
        Me.cmdFolderBrowse = New System.Windows.Forms.Button
        Me.txtFolderPath = New System.Windows.Forms.TextBox
        Me.lblFolderPath = New System.Windows.Forms.Label
        Me.txtFolderName = New System.Windows.Forms.TextBox
        Me.lblFolderName = New System.Windows.Forms.Label
        Me.panelRegKey = New System.Windows.Forms.Panel
        Me.cmdRegKeyHiveBrowse = New System.Windows.Forms.Button
        Me.txtRegKeyHive = New System.Windows.Forms.TextBox
        Me.lblRegKeyHive = New System.Windows.Forms.Label
        Me.chkRegKeyRecursive = New System.Windows.Forms.CheckBox
        Me.cmdRegKeyBrowse = New System.Windows.Forms.Button
        Me.txtRegKeyPath = New System.Windows.Forms.TextBox
        Me.lblRegKeyPath = New System.Windows.Forms.Label
        Me.txtRegKeyName = New System.Windows.Forms.TextBox
        Me.lblRegKeyName = New System.Windows.Forms.Label
        Me.panelRegValue = New System.Windows.Forms.Panel
        Me.cmdRegValueValueNameBrowse = New System.Windows.Forms.Button
        Me.txtRegValueValueName = New System.Windows.Forms.TextBox
        Me.lblRegValueValueName = New System.Windows.Forms.Label
        Me.cmdRegValueHiveBrowse = New System.Windows.Forms.Button
        Me.txtRegValueHive = New System.Windows.Forms.TextBox
        Me.lblRegValueHive = New System.Windows.Forms.Label
        Me.cmdRegValuePathBrowse = New System.Windows.Forms.Button
        Me.txtRegValuePath = New System.Windows.Forms.TextBox
        Me.lblRegValuePath = New System.Windows.Forms.Label
        Me.txtRegValueName = New System.Windows.Forms.TextBox
        Me.lblRegValueName = New System.Windows.Forms.Label
        Me.panelButtons.SuspendLayout()
        Me.panelFile.SuspendLayout()
        Me.panelFolder.SuspendLayout()
        Me.panelRegKey.SuspendLayout()
        Me.panelRegValue.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)
        Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOk})
        Me.panelButtons.Location = New System.Drawing.Point(8, 368)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(576, 24)
        Me.panelButtons.TabIndex = 15
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(292, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = CType(configurationAppSettings.GetValue("cmdCancel.Text", GetType(System.String)), String)
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Location = New System.Drawing.Point(156, 0)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(128, 24)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = CType(configurationAppSettings.GetValue("cmdOk.Text", GetType(System.String)), String)
        '
        'panelFile
        '
        Me.panelFile.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdFileBrowse, Me.txtFilePath, Me.lblFilePath, Me.txtFileName, Me.lblFileName})
        Me.panelFile.Location = New System.Drawing.Point(8, 8)
        Me.panelFile.Name = "panelFile"
        Me.panelFile.Size = New System.Drawing.Size(160, 96)
        Me.panelFile.TabIndex = 16
        '
        'cmdFileBrowse
        '
        Me.cmdFileBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFileBrowse.Location = New System.Drawing.Point(136, 64)
        Me.cmdFileBrowse.Name = "cmdFileBrowse"
        Me.cmdFileBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdFileBrowse.TabIndex = 9
        Me.cmdFileBrowse.Text = "..."
        '
        'txtFilePath
        '
        Me.txtFilePath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFilePath.Location = New System.Drawing.Point(0, 64)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.Size = New System.Drawing.Size(128, 21)
        Me.txtFilePath.TabIndex = 8
        Me.txtFilePath.Text = ""
        '
        'lblFilePath
        '
        Me.lblFilePath.Location = New System.Drawing.Point(0, 48)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(160, 16)
        Me.lblFilePath.TabIndex = 7
        Me.lblFilePath.Text = CType(configurationAppSettings.GetValue("lblFilePath.Text", GetType(System.String)), String)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Location = New System.Drawing.Point(0, 16)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(160, 21)
        Me.txtFileName.TabIndex = 6
        Me.txtFileName.Text = ""
        '
        'lblFileName
        '
        Me.lblFileName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(160, 16)
        Me.lblFileName.TabIndex = 5
        Me.lblFileName.Text = CType(configurationAppSettings.GetValue("lblFileName.Text", GetType(System.String)), String)
        '
        'panelFolder
        '
        Me.panelFolder.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFolderRecursive, Me.cmdFolderBrowse, Me.txtFolderPath, Me.lblFolderPath, Me.txtFolderName, Me.lblFolderName})
        Me.panelFolder.Location = New System.Drawing.Point(176, 8)
        Me.panelFolder.Name = "panelFolder"
        Me.panelFolder.Size = New System.Drawing.Size(216, 112)
        Me.panelFolder.TabIndex = 17
        '
        'chkFolderRecursive
        '
        Me.chkFolderRecursive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.chkFolderRecursive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkFolderRecursive.Location = New System.Drawing.Point(0, 96)
        Me.chkFolderRecursive.Name = "chkFolderRecursive"
        Me.chkFolderRecursive.Size = New System.Drawing.Size(216, 16)
        Me.chkFolderRecursive.TabIndex = 10
        Me.chkFolderRecursive.Text = CType(configurationAppSettings.GetValue("chkFolderRecursive.Text", GetType(System.String)), String)
        '
        'cmdFolderBrowse
        '
        Me.cmdFolderBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdFolderBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFolderBrowse.Location = New System.Drawing.Point(192, 64)
        Me.cmdFolderBrowse.Name = "cmdFolderBrowse"
        Me.cmdFolderBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdFolderBrowse.TabIndex = 9
        Me.cmdFolderBrowse.Text = "..."
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtFolderPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolderPath.Location = New System.Drawing.Point(0, 64)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.Size = New System.Drawing.Size(184, 21)
        Me.txtFolderPath.TabIndex = 8
        Me.txtFolderPath.Text = ""
        '
        'lblFolderPath
        '
        Me.lblFolderPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblFolderPath.Location = New System.Drawing.Point(0, 48)
        Me.lblFolderPath.Name = "lblFolderPath"
        Me.lblFolderPath.Size = New System.Drawing.Size(208, 16)
        Me.lblFolderPath.TabIndex = 7
        Me.lblFolderPath.Text = CType(configurationAppSettings.GetValue("lblFolderPath.Text", GetType(System.String)), String)
        '
        'txtFolderName
        '
        Me.txtFolderName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtFolderName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolderName.Location = New System.Drawing.Point(0, 16)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.Size = New System.Drawing.Size(216, 21)
        Me.txtFolderName.TabIndex = 6
        Me.txtFolderName.Text = ""
        '
        'lblFolderName
        '
        Me.lblFolderName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblFolderName.Name = "lblFolderName"
        Me.lblFolderName.Size = New System.Drawing.Size(216, 16)
        Me.lblFolderName.TabIndex = 5
        Me.lblFolderName.Text = CType(configurationAppSettings.GetValue("lblFolderName.Text", GetType(System.String)), String)
        '
        'panelRegKey
        '
        Me.panelRegKey.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdRegKeyHiveBrowse, Me.txtRegKeyHive, Me.lblRegKeyHive, Me.chkRegKeyRecursive, Me.cmdRegKeyBrowse, Me.txtRegKeyPath, Me.lblRegKeyPath, Me.txtRegKeyName, Me.lblRegKeyName})
        Me.panelRegKey.Location = New System.Drawing.Point(400, 8)
        Me.panelRegKey.Name = "panelRegKey"
        Me.panelRegKey.Size = New System.Drawing.Size(128, 160)
        Me.panelRegKey.TabIndex = 18
        '
        'cmdRegKeyHiveBrowse
        '
        Me.cmdRegKeyHiveBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRegKeyHiveBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegKeyHiveBrowse.Location = New System.Drawing.Point(104, 64)
        Me.cmdRegKeyHiveBrowse.Name = "cmdRegKeyHiveBrowse"
        Me.cmdRegKeyHiveBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdRegKeyHiveBrowse.TabIndex = 19
        Me.cmdRegKeyHiveBrowse.Text = "..."
        '
        'txtRegKeyHive
        '
        Me.txtRegKeyHive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegKeyHive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyHive.Location = New System.Drawing.Point(0, 64)
        Me.txtRegKeyHive.Name = "txtRegKeyHive"
        Me.txtRegKeyHive.ReadOnly = True
        Me.txtRegKeyHive.Size = New System.Drawing.Size(96, 21)
        Me.txtRegKeyHive.TabIndex = 18
        Me.txtRegKeyHive.Text = ""
        '
        'lblRegKeyHive
        '
        Me.lblRegKeyHive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegKeyHive.Location = New System.Drawing.Point(0, 48)
        Me.lblRegKeyHive.Name = "lblRegKeyHive"
        Me.lblRegKeyHive.Size = New System.Drawing.Size(128, 16)
        Me.lblRegKeyHive.TabIndex = 17
        Me.lblRegKeyHive.Text = CType(configurationAppSettings.GetValue("lblRegKeyHive.Text", GetType(System.String)), String)
        '
        'chkRegKeyRecursive
        '
        Me.chkRegKeyRecursive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.chkRegKeyRecursive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRegKeyRecursive.Location = New System.Drawing.Point(0, 144)
        Me.chkRegKeyRecursive.Name = "chkRegKeyRecursive"
        Me.chkRegKeyRecursive.Size = New System.Drawing.Size(128, 16)
        Me.chkRegKeyRecursive.TabIndex = 16
        Me.chkRegKeyRecursive.Text = CType(configurationAppSettings.GetValue("chkRegKeyRecursive.Text", GetType(System.String)), String)
        '
        'cmdRegKeyBrowse
        '
        Me.cmdRegKeyBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRegKeyBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegKeyBrowse.Location = New System.Drawing.Point(104, 112)
        Me.cmdRegKeyBrowse.Name = "cmdRegKeyBrowse"
        Me.cmdRegKeyBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdRegKeyBrowse.TabIndex = 15
        Me.cmdRegKeyBrowse.Text = "..."
        '
        'txtRegKeyPath
        '
        Me.txtRegKeyPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegKeyPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyPath.Location = New System.Drawing.Point(0, 112)
        Me.txtRegKeyPath.Name = "txtRegKeyPath"
        Me.txtRegKeyPath.Size = New System.Drawing.Size(96, 21)
        Me.txtRegKeyPath.TabIndex = 14
        Me.txtRegKeyPath.Text = ""
        '
        'lblRegKeyPath
        '
        Me.lblRegKeyPath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegKeyPath.Location = New System.Drawing.Point(0, 96)
        Me.lblRegKeyPath.Name = "lblRegKeyPath"
        Me.lblRegKeyPath.Size = New System.Drawing.Size(128, 16)
        Me.lblRegKeyPath.TabIndex = 13
        Me.lblRegKeyPath.Text = CType(configurationAppSettings.GetValue("lblRegKeyPath.Text", GetType(System.String)), String)
        '
        'txtRegKeyName
        '
        Me.txtRegKeyName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegKeyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyName.Location = New System.Drawing.Point(0, 16)
        Me.txtRegKeyName.Name = "txtRegKeyName"
        Me.txtRegKeyName.Size = New System.Drawing.Size(128, 21)
        Me.txtRegKeyName.TabIndex = 12
        Me.txtRegKeyName.Text = ""
        '
        'lblRegKeyName
        '
        Me.lblRegKeyName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegKeyName.Name = "lblRegKeyName"
        Me.lblRegKeyName.Size = New System.Drawing.Size(128, 16)
        Me.lblRegKeyName.TabIndex = 11
        Me.lblRegKeyName.Text = CType(configurationAppSettings.GetValue("lblRegKeyName.Text", GetType(System.String)), String)
        '
        'panelRegValue
        '
        Me.panelRegValue.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdRegValueValueNameBrowse, Me.txtRegValueValueName, Me.lblRegValueValueName, Me.cmdRegValueHiveBrowse, Me.txtRegValueHive, Me.lblRegValueHive, Me.cmdRegValuePathBrowse, Me.txtRegValuePath, Me.lblRegValuePath, Me.txtRegValueName, Me.lblRegValueName})
        Me.panelRegValue.Location = New System.Drawing.Point(8, 176)
        Me.panelRegValue.Name = "panelRegValue"
        Me.panelRegValue.Size = New System.Drawing.Size(536, 184)
        Me.panelRegValue.TabIndex = 19
        '
        'cmdRegValueValueNameBrowse
        '
        Me.cmdRegValueValueNameBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRegValueValueNameBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegValueValueNameBrowse.Location = New System.Drawing.Point(512, 160)
        Me.cmdRegValueValueNameBrowse.Name = "cmdRegValueValueNameBrowse"
        Me.cmdRegValueValueNameBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdRegValueValueNameBrowse.TabIndex = 22
        Me.cmdRegValueValueNameBrowse.Text = "..."
        '
        'txtRegValueValueName
        '
        Me.txtRegValueValueName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegValueValueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueValueName.Location = New System.Drawing.Point(0, 160)
        Me.txtRegValueValueName.Name = "txtRegValueValueName"
        Me.txtRegValueValueName.Size = New System.Drawing.Size(504, 21)
        Me.txtRegValueValueName.TabIndex = 21
        Me.txtRegValueValueName.Text = ""
        '
        'lblRegValueValueName
        '
        Me.lblRegValueValueName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegValueValueName.Location = New System.Drawing.Point(0, 144)
        Me.lblRegValueValueName.Name = "lblRegValueValueName"
        Me.lblRegValueValueName.Size = New System.Drawing.Size(536, 16)
        Me.lblRegValueValueName.TabIndex = 20
        Me.lblRegValueValueName.Text = CType(configurationAppSettings.GetValue("lblRegValueValueName.Text", GetType(System.String)), String)
        '
        'cmdRegValueHiveBrowse
        '
        Me.cmdRegValueHiveBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRegValueHiveBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegValueHiveBrowse.Location = New System.Drawing.Point(512, 64)
        Me.cmdRegValueHiveBrowse.Name = "cmdRegValueHiveBrowse"
        Me.cmdRegValueHiveBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdRegValueHiveBrowse.TabIndex = 19
        Me.cmdRegValueHiveBrowse.Text = "..."
        '
        'txtRegValueHive
        '
        Me.txtRegValueHive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegValueHive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueHive.Location = New System.Drawing.Point(0, 64)
        Me.txtRegValueHive.Name = "txtRegValueHive"
        Me.txtRegValueHive.ReadOnly = True
        Me.txtRegValueHive.Size = New System.Drawing.Size(504, 21)
        Me.txtRegValueHive.TabIndex = 18
        Me.txtRegValueHive.Text = ""
        '
        'lblRegValueHive
        '
        Me.lblRegValueHive.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegValueHive.Location = New System.Drawing.Point(0, 48)
        Me.lblRegValueHive.Name = "lblRegValueHive"
        Me.lblRegValueHive.Size = New System.Drawing.Size(536, 16)
        Me.lblRegValueHive.TabIndex = 17
        Me.lblRegValueHive.Text = CType(configurationAppSettings.GetValue("lblRegValueHive.Text", GetType(System.String)), String)
        '
        'cmdRegValuePathBrowse
        '
        Me.cmdRegValuePathBrowse.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.cmdRegValuePathBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdRegValuePathBrowse.Location = New System.Drawing.Point(512, 112)
        Me.cmdRegValuePathBrowse.Name = "cmdRegValuePathBrowse"
        Me.cmdRegValuePathBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdRegValuePathBrowse.TabIndex = 15
        Me.cmdRegValuePathBrowse.Text = "..."
        '
        'txtRegValuePath
        '
        Me.txtRegValuePath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegValuePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValuePath.Location = New System.Drawing.Point(0, 112)
        Me.txtRegValuePath.Name = "txtRegValuePath"
        Me.txtRegValuePath.Size = New System.Drawing.Size(504, 21)
        Me.txtRegValuePath.TabIndex = 14
        Me.txtRegValuePath.Text = ""
        '
        'lblRegValuePath
        '
        Me.lblRegValuePath.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegValuePath.Location = New System.Drawing.Point(0, 96)
        Me.lblRegValuePath.Name = "lblRegValuePath"
        Me.lblRegValuePath.Size = New System.Drawing.Size(536, 16)
        Me.lblRegValuePath.TabIndex = 13
        Me.lblRegValuePath.Text = CType(configurationAppSettings.GetValue("lblRegValuePath.Text", GetType(System.String)), String)
        '
        'txtRegValueName
        '
        Me.txtRegValueName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.txtRegValueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueName.Location = New System.Drawing.Point(0, 16)
        Me.txtRegValueName.Name = "txtRegValueName"
        Me.txtRegValueName.Size = New System.Drawing.Size(536, 21)
        Me.txtRegValueName.TabIndex = 12
        Me.txtRegValueName.Text = ""
        '
        'lblRegValueName
        '
        Me.lblRegValueName.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.lblRegValueName.Name = "lblRegValueName"
        Me.lblRegValueName.Size = New System.Drawing.Size(536, 16)
        Me.lblRegValueName.TabIndex = 11
        Me.lblRegValueName.Text = CType(configurationAppSettings.GetValue("lblRegValueName.Text", GetType(System.String)), String)
        '
        'frmEdit
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(592, 397)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelRegValue, Me.panelRegKey, Me.panelFolder, Me.panelFile, Me.panelButtons})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Name = "frmEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Редактирование элемента"
        Me.panelButtons.ResumeLayout(False)
        Me.panelFile.ResumeLayout(False)
        Me.panelFolder.ResumeLayout(False)
        Me.panelRegKey.ResumeLayout(False)
        Me.panelRegValue.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
