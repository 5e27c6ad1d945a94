<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExim
    Inherits System.Windows.Forms.Form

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim configurationAppSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmExim))
        Me.panelButtons = New System.Windows.Forms.Panel()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.panelCfg = New System.Windows.Forms.Panel()
        Me.panelInfo = New System.Windows.Forms.Panel()
        Me.panelInfoNothing = New System.Windows.Forms.Panel()
        Me.lblSelectPlease = New System.Windows.Forms.Label()
        Me.panelInfoRegValue = New System.Windows.Forms.Panel()
        Me.txtRegValueValueName = New System.Windows.Forms.TextBox()
        Me.txtRegValueHive = New System.Windows.Forms.TextBox()
        Me.lblRegValueHive = New System.Windows.Forms.Label()
        Me.lblRegValueValueName = New System.Windows.Forms.Label()
        Me.txtRegValuePath = New System.Windows.Forms.TextBox()
        Me.lblRegValuePath = New System.Windows.Forms.Label()
        Me.txtRegValueName = New System.Windows.Forms.TextBox()
        Me.lblRegValueName = New System.Windows.Forms.Label()
        Me.panelInfoRegKey = New System.Windows.Forms.Panel()
        Me.txtRegKeyHive = New System.Windows.Forms.TextBox()
        Me.lblRegKeyHive = New System.Windows.Forms.Label()
        Me.chkRegKeyRecursive = New System.Windows.Forms.CheckBox()
        Me.lblRegKeyRecursive = New System.Windows.Forms.Label()
        Me.txtRegKeyPath = New System.Windows.Forms.TextBox()
        Me.lblRegKeyPath = New System.Windows.Forms.Label()
        Me.txtRegKeyName = New System.Windows.Forms.TextBox()
        Me.lblRegKeyName = New System.Windows.Forms.Label()
        Me.panelInfoFile = New System.Windows.Forms.Panel()
        Me.txtFilePath = New System.Windows.Forms.TextBox()
        Me.lblFilePath = New System.Windows.Forms.Label()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lblFileName = New System.Windows.Forms.Label()
        Me.panelInfoFolder = New System.Windows.Forms.Panel()
        Me.chkFolderRecursive = New System.Windows.Forms.CheckBox()
        Me.lblFolderRecursive = New System.Windows.Forms.Label()
        Me.txtFolderPath = New System.Windows.Forms.TextBox()
        Me.lblFolderPath = New System.Windows.Forms.Label()
        Me.txtFolderName = New System.Windows.Forms.TextBox()
        Me.lblFolderName = New System.Windows.Forms.Label()
        Me.panelSize = New System.Windows.Forms.Panel()
        Me.picUpDown = New System.Windows.Forms.PictureBox()
        Me.tvMain = New System.Windows.Forms.TreeView()
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.mainDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.panelFile = New System.Windows.Forms.Panel()
        Me.lblCfgFile = New System.Windows.Forms.Label()
        Me.cmdFileBrowse = New System.Windows.Forms.Button()
        Me.txtConfigFilePath = New System.Windows.Forms.TextBox()
        Me.mainDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.ilistUpDown = New System.Windows.Forms.ImageList(Me.components)
        Me.panelButtons.SuspendLayout()
        Me.panelCfg.SuspendLayout()
        Me.panelInfo.SuspendLayout()
        Me.panelInfoNothing.SuspendLayout()
        Me.panelInfoRegValue.SuspendLayout()
        Me.panelInfoRegKey.SuspendLayout()
        Me.panelInfoFile.SuspendLayout()
        Me.panelInfoFolder.SuspendLayout()
        Me.panelSize.SuspendLayout()
        Me.panelFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOk})
        Me.panelButtons.Location = New System.Drawing.Point(8, 352)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(512, 24)
        Me.panelButtons.TabIndex = 16
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(260, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = CType(configurationAppSettings.GetValue("cmdCancel.Text", GetType(System.String)), String)
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Location = New System.Drawing.Point(124, 0)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(128, 24)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = CType(configurationAppSettings.GetValue("cmdOk.Text", GetType(System.String)), String)
        '
        'panelCfg
        '
        Me.panelCfg.BackColor = System.Drawing.SystemColors.Control
        Me.panelCfg.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelInfo, Me.tvMain})
        Me.panelCfg.Location = New System.Drawing.Point(8, 8)
        Me.panelCfg.Name = "panelCfg"
        Me.panelCfg.Size = New System.Drawing.Size(512, 264)
        Me.panelCfg.TabIndex = 18
        Me.panelCfg.Visible = False
        '
        'panelInfo
        '
        Me.panelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelInfo.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelInfoNothing, Me.panelInfoRegValue, Me.panelInfoRegKey, Me.panelInfoFile, Me.panelInfoFolder, Me.panelSize})
        Me.panelInfo.Location = New System.Drawing.Point(0, 152)
        Me.panelInfo.Name = "panelInfo"
        Me.panelInfo.Size = New System.Drawing.Size(512, 112)
        Me.panelInfo.TabIndex = 15
        '
        'panelInfoNothing
        '
        Me.panelInfoNothing.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblSelectPlease})
        Me.panelInfoNothing.Location = New System.Drawing.Point(424, 72)
        Me.panelInfoNothing.Name = "panelInfoNothing"
        Me.panelInfoNothing.Size = New System.Drawing.Size(40, 24)
        Me.panelInfoNothing.TabIndex = 11
        '
        'lblSelectPlease
        '
        Me.lblSelectPlease.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectPlease.Location = New System.Drawing.Point(8, 8)
        Me.lblSelectPlease.Name = "lblSelectPlease"
        Me.lblSelectPlease.Size = New System.Drawing.Size(24, 8)
        Me.lblSelectPlease.TabIndex = 0
        Me.lblSelectPlease.Text = CType(configurationAppSettings.GetValue("lblSelectPlease.Text", GetType(System.String)), String)
        Me.lblSelectPlease.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelInfoRegValue
        '
        Me.panelInfoRegValue.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtRegValueValueName, Me.txtRegValueHive, Me.lblRegValueHive, Me.lblRegValueValueName, Me.txtRegValuePath, Me.lblRegValuePath, Me.txtRegValueName, Me.lblRegValueName})
        Me.panelInfoRegValue.Location = New System.Drawing.Point(480, 104)
        Me.panelInfoRegValue.Name = "panelInfoRegValue"
        Me.panelInfoRegValue.Size = New System.Drawing.Size(376, 96)
        Me.panelInfoRegValue.TabIndex = 10
        '
        'txtRegValueValueName
        '
        Me.txtRegValueValueName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegValueValueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueValueName.Location = New System.Drawing.Point(216, 80)
        Me.txtRegValueValueName.Name = "txtRegValueValueName"
        Me.txtRegValueValueName.ReadOnly = True
        Me.txtRegValueValueName.Size = New System.Drawing.Size(160, 21)
        Me.txtRegValueValueName.TabIndex = 25
        Me.txtRegValueValueName.Text = ""
        '
        'txtRegValueHive
        '
        Me.txtRegValueHive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegValueHive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueHive.Location = New System.Drawing.Point(216, 32)
        Me.txtRegValueHive.Name = "txtRegValueHive"
        Me.txtRegValueHive.ReadOnly = True
        Me.txtRegValueHive.Size = New System.Drawing.Size(160, 21)
        Me.txtRegValueHive.TabIndex = 24
        Me.txtRegValueHive.Text = ""
        '
        'lblRegValueHive
        '
        Me.lblRegValueHive.Location = New System.Drawing.Point(0, 32)
        Me.lblRegValueHive.Name = "lblRegValueHive"
        Me.lblRegValueHive.Size = New System.Drawing.Size(208, 16)
        Me.lblRegValueHive.TabIndex = 23
        Me.lblRegValueHive.Text = CType(configurationAppSettings.GetValue("lblRegValueHive.Text", GetType(System.String)), String)
        '
        'lblRegValueValueName
        '
        Me.lblRegValueValueName.Location = New System.Drawing.Point(0, 80)
        Me.lblRegValueValueName.Name = "lblRegValueValueName"
        Me.lblRegValueValueName.Size = New System.Drawing.Size(208, 16)
        Me.lblRegValueValueName.TabIndex = 22
        Me.lblRegValueValueName.Text = CType(configurationAppSettings.GetValue("lblRegValueValueName.Text", GetType(System.String)), String)
        '
        'txtRegValuePath
        '
        Me.txtRegValuePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegValuePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValuePath.Location = New System.Drawing.Point(216, 56)
        Me.txtRegValuePath.Name = "txtRegValuePath"
        Me.txtRegValuePath.ReadOnly = True
        Me.txtRegValuePath.Size = New System.Drawing.Size(160, 21)
        Me.txtRegValuePath.TabIndex = 21
        Me.txtRegValuePath.Text = ""
        '
        'lblRegValuePath
        '
        Me.lblRegValuePath.Location = New System.Drawing.Point(0, 56)
        Me.lblRegValuePath.Name = "lblRegValuePath"
        Me.lblRegValuePath.Size = New System.Drawing.Size(208, 16)
        Me.lblRegValuePath.TabIndex = 20
        Me.lblRegValuePath.Text = CType(configurationAppSettings.GetValue("lblRegValuePath.Text", GetType(System.String)), String)
        '
        'txtRegValueName
        '
        Me.txtRegValueName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegValueName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegValueName.Location = New System.Drawing.Point(216, 8)
        Me.txtRegValueName.Name = "txtRegValueName"
        Me.txtRegValueName.ReadOnly = True
        Me.txtRegValueName.Size = New System.Drawing.Size(160, 21)
        Me.txtRegValueName.TabIndex = 19
        Me.txtRegValueName.Text = ""
        '
        'lblRegValueName
        '
        Me.lblRegValueName.Location = New System.Drawing.Point(0, 8)
        Me.lblRegValueName.Name = "lblRegValueName"
        Me.lblRegValueName.Size = New System.Drawing.Size(208, 16)
        Me.lblRegValueName.TabIndex = 18
        Me.lblRegValueName.Text = CType(configurationAppSettings.GetValue("lblRegValueName.Text", GetType(System.String)), String)
        '
        'panelInfoRegKey
        '
        Me.panelInfoRegKey.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtRegKeyHive, Me.lblRegKeyHive, Me.chkRegKeyRecursive, Me.lblRegKeyRecursive, Me.txtRegKeyPath, Me.lblRegKeyPath, Me.txtRegKeyName, Me.lblRegKeyName})
        Me.panelInfoRegKey.Location = New System.Drawing.Point(192, 104)
        Me.panelInfoRegKey.Name = "panelInfoRegKey"
        Me.panelInfoRegKey.Size = New System.Drawing.Size(288, 88)
        Me.panelInfoRegKey.TabIndex = 9
        '
        'txtRegKeyHive
        '
        Me.txtRegKeyHive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegKeyHive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyHive.Location = New System.Drawing.Point(216, 32)
        Me.txtRegKeyHive.Name = "txtRegKeyHive"
        Me.txtRegKeyHive.ReadOnly = True
        Me.txtRegKeyHive.Size = New System.Drawing.Size(72, 21)
        Me.txtRegKeyHive.TabIndex = 17
        Me.txtRegKeyHive.Text = ""
        '
        'lblRegKeyHive
        '
        Me.lblRegKeyHive.Location = New System.Drawing.Point(0, 32)
        Me.lblRegKeyHive.Name = "lblRegKeyHive"
        Me.lblRegKeyHive.Size = New System.Drawing.Size(208, 16)
        Me.lblRegKeyHive.TabIndex = 16
        Me.lblRegKeyHive.Text = CType(configurationAppSettings.GetValue("lblRegKeyHive.Text", GetType(System.String)), String)
        '
        'chkRegKeyRecursive
        '
        Me.chkRegKeyRecursive.Enabled = False
        Me.chkRegKeyRecursive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkRegKeyRecursive.Location = New System.Drawing.Point(216, 80)
        Me.chkRegKeyRecursive.Name = "chkRegKeyRecursive"
        Me.chkRegKeyRecursive.Size = New System.Drawing.Size(16, 16)
        Me.chkRegKeyRecursive.TabIndex = 15
        '
        'lblRegKeyRecursive
        '
        Me.lblRegKeyRecursive.Location = New System.Drawing.Point(0, 80)
        Me.lblRegKeyRecursive.Name = "lblRegKeyRecursive"
        Me.lblRegKeyRecursive.Size = New System.Drawing.Size(208, 16)
        Me.lblRegKeyRecursive.TabIndex = 14
        Me.lblRegKeyRecursive.Text = CType(configurationAppSettings.GetValue("chkRegKeyRecursive.Text", GetType(System.String)), String)
        '
        'txtRegKeyPath
        '
        Me.txtRegKeyPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegKeyPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyPath.Location = New System.Drawing.Point(216, 56)
        Me.txtRegKeyPath.Name = "txtRegKeyPath"
        Me.txtRegKeyPath.ReadOnly = True
        Me.txtRegKeyPath.Size = New System.Drawing.Size(72, 21)
        Me.txtRegKeyPath.TabIndex = 13
        Me.txtRegKeyPath.Text = ""
        '
        'lblRegKeyPath
        '
        Me.lblRegKeyPath.Location = New System.Drawing.Point(0, 56)
        Me.lblRegKeyPath.Name = "lblRegKeyPath"
        Me.lblRegKeyPath.Size = New System.Drawing.Size(208, 16)
        Me.lblRegKeyPath.TabIndex = 12
        Me.lblRegKeyPath.Text = CType(configurationAppSettings.GetValue("lblRegKeyPath.Text", GetType(System.String)), String)
        '
        'txtRegKeyName
        '
        Me.txtRegKeyName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegKeyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRegKeyName.Location = New System.Drawing.Point(216, 8)
        Me.txtRegKeyName.Name = "txtRegKeyName"
        Me.txtRegKeyName.ReadOnly = True
        Me.txtRegKeyName.Size = New System.Drawing.Size(72, 21)
        Me.txtRegKeyName.TabIndex = 11
        Me.txtRegKeyName.Text = ""
        '
        'lblRegKeyName
        '
        Me.lblRegKeyName.Location = New System.Drawing.Point(0, 8)
        Me.lblRegKeyName.Name = "lblRegKeyName"
        Me.lblRegKeyName.Size = New System.Drawing.Size(208, 16)
        Me.lblRegKeyName.TabIndex = 10
        Me.lblRegKeyName.Text = CType(configurationAppSettings.GetValue("lblRegKeyName.Text", GetType(System.String)), String)
        '
        'panelInfoFile
        '
        Me.panelInfoFile.Controls.AddRange(New System.Windows.Forms.Control() {Me.txtFilePath, Me.lblFilePath, Me.txtFileName, Me.lblFileName})
        Me.panelInfoFile.Location = New System.Drawing.Point(464, 16)
        Me.panelInfoFile.Name = "panelInfoFile"
        Me.panelInfoFile.Size = New System.Drawing.Size(272, 56)
        Me.panelInfoFile.TabIndex = 8
        '
        'txtFilePath
        '
        Me.txtFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFilePath.Location = New System.Drawing.Point(216, 32)
        Me.txtFilePath.Name = "txtFilePath"
        Me.txtFilePath.ReadOnly = True
        Me.txtFilePath.Size = New System.Drawing.Size(56, 21)
        Me.txtFilePath.TabIndex = 3
        Me.txtFilePath.Text = ""
        '
        'lblFilePath
        '
        Me.lblFilePath.Location = New System.Drawing.Point(0, 32)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(208, 16)
        Me.lblFilePath.TabIndex = 2
        Me.lblFilePath.Text = CType(configurationAppSettings.GetValue("lblFilePath.Text", GetType(System.String)), String)
        '
        'txtFileName
        '
        Me.txtFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFileName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFileName.Location = New System.Drawing.Point(216, 8)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.Size = New System.Drawing.Size(56, 21)
        Me.txtFileName.TabIndex = 1
        Me.txtFileName.Text = ""
        '
        'lblFileName
        '
        Me.lblFileName.Location = New System.Drawing.Point(0, 8)
        Me.lblFileName.Name = "lblFileName"
        Me.lblFileName.Size = New System.Drawing.Size(208, 16)
        Me.lblFileName.TabIndex = 0
        Me.lblFileName.Text = CType(configurationAppSettings.GetValue("lblFileName.Text", GetType(System.String)), String)
        '
        'panelInfoFolder
        '
        Me.panelInfoFolder.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFolderRecursive, Me.lblFolderRecursive, Me.txtFolderPath, Me.lblFolderPath, Me.txtFolderName, Me.lblFolderName})
        Me.panelInfoFolder.Location = New System.Drawing.Point(8, 16)
        Me.panelInfoFolder.Name = "panelInfoFolder"
        Me.panelInfoFolder.Size = New System.Drawing.Size(248, 72)
        Me.panelInfoFolder.TabIndex = 7
        '
        'chkFolderRecursive
        '
        Me.chkFolderRecursive.Enabled = False
        Me.chkFolderRecursive.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkFolderRecursive.Location = New System.Drawing.Point(216, 56)
        Me.chkFolderRecursive.Name = "chkFolderRecursive"
        Me.chkFolderRecursive.Size = New System.Drawing.Size(16, 16)
        Me.chkFolderRecursive.TabIndex = 9
        '
        'lblFolderRecursive
        '
        Me.lblFolderRecursive.Location = New System.Drawing.Point(0, 56)
        Me.lblFolderRecursive.Name = "lblFolderRecursive"
        Me.lblFolderRecursive.Size = New System.Drawing.Size(208, 16)
        Me.lblFolderRecursive.TabIndex = 8
        Me.lblFolderRecursive.Text = CType(configurationAppSettings.GetValue("chkFolderRecursive.Text", GetType(System.String)), String)
        '
        'txtFolderPath
        '
        Me.txtFolderPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderPath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolderPath.Location = New System.Drawing.Point(216, 32)
        Me.txtFolderPath.Name = "txtFolderPath"
        Me.txtFolderPath.ReadOnly = True
        Me.txtFolderPath.Size = New System.Drawing.Size(32, 21)
        Me.txtFolderPath.TabIndex = 7
        Me.txtFolderPath.Text = ""
        '
        'lblFolderPath
        '
        Me.lblFolderPath.Location = New System.Drawing.Point(0, 32)
        Me.lblFolderPath.Name = "lblFolderPath"
        Me.lblFolderPath.Size = New System.Drawing.Size(208, 16)
        Me.lblFolderPath.TabIndex = 6
        Me.lblFolderPath.Text = CType(configurationAppSettings.GetValue("lblFolderPath.Text", GetType(System.String)), String)
        '
        'txtFolderName
        '
        Me.txtFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolderName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtFolderName.Location = New System.Drawing.Point(216, 8)
        Me.txtFolderName.Name = "txtFolderName"
        Me.txtFolderName.ReadOnly = True
        Me.txtFolderName.Size = New System.Drawing.Size(32, 21)
        Me.txtFolderName.TabIndex = 5
        Me.txtFolderName.Text = ""
        '
        'lblFolderName
        '
        Me.lblFolderName.Location = New System.Drawing.Point(0, 8)
        Me.lblFolderName.Name = "lblFolderName"
        Me.lblFolderName.Size = New System.Drawing.Size(208, 16)
        Me.lblFolderName.TabIndex = 4
        Me.lblFolderName.Text = CType(configurationAppSettings.GetValue("lblFolderName.Text", GetType(System.String)), String)
        '
        'panelSize
        '
        Me.panelSize.Controls.AddRange(New System.Windows.Forms.Control() {Me.picUpDown})
        Me.panelSize.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSize.Name = "panelSize"
        Me.panelSize.Size = New System.Drawing.Size(512, 8)
        Me.panelSize.TabIndex = 6
        '
        'picUpDown
        '
        Me.picUpDown.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.picUpDown.Image = CType(resources.GetObject("picUpDown.Image"), System.Drawing.Bitmap)
        Me.picUpDown.Location = New System.Drawing.Point(236, 0)
        Me.picUpDown.Name = "picUpDown"
        Me.picUpDown.Size = New System.Drawing.Size(40, 8)
        Me.picUpDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picUpDown.TabIndex = 0
        Me.picUpDown.TabStop = False
        '
        'tvMain
        '
        Me.tvMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvMain.CheckBoxes = True
        Me.tvMain.HideSelection = False
        Me.tvMain.ImageList = Me.imgIcons
        Me.tvMain.Name = "tvMain"
        Me.tvMain.Size = New System.Drawing.Size(512, 152)
        Me.tvMain.TabIndex = 14
        '
        'imgIcons
        '
        Me.imgIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'mainDialogOpen
        '
        '
        'panelFile
        '
        Me.panelFile.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblCfgFile, Me.cmdFileBrowse, Me.txtConfigFilePath})
        Me.panelFile.Location = New System.Drawing.Point(8, 280)
        Me.panelFile.Name = "panelFile"
        Me.panelFile.Size = New System.Drawing.Size(512, 40)
        Me.panelFile.TabIndex = 19
        Me.panelFile.Visible = False
        '
        'lblCfgFile
        '
        Me.lblCfgFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCfgFile.Name = "lblCfgFile"
        Me.lblCfgFile.Size = New System.Drawing.Size(512, 16)
        Me.lblCfgFile.TabIndex = 16
        Me.lblCfgFile.Text = CType(configurationAppSettings.GetValue("lblFileName.Text", GetType(System.String)), String)
        '
        'cmdFileBrowse
        '
        Me.cmdFileBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFileBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdFileBrowse.Location = New System.Drawing.Point(488, 16)
        Me.cmdFileBrowse.Name = "cmdFileBrowse"
        Me.cmdFileBrowse.Size = New System.Drawing.Size(24, 21)
        Me.cmdFileBrowse.TabIndex = 15
        Me.cmdFileBrowse.Text = "..."
        '
        'txtConfigFilePath
        '
        Me.txtConfigFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtConfigFilePath.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtConfigFilePath.Location = New System.Drawing.Point(0, 16)
        Me.txtConfigFilePath.Name = "txtConfigFilePath"
        Me.txtConfigFilePath.Size = New System.Drawing.Size(480, 21)
        Me.txtConfigFilePath.TabIndex = 14
        Me.txtConfigFilePath.Text = ""
        '
        'mainDialogSave
        '
        Me.mainDialogSave.FileName = "doc1"
        '
        'ilistUpDown
        '
        Me.ilistUpDown.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilistUpDown.ImageSize = New System.Drawing.Size(40, 8)
        Me.ilistUpDown.ImageStream = CType(resources.GetObject("ilistUpDown.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilistUpDown.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmExim
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(528, 381)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelFile, Me.panelCfg, Me.panelButtons})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.MinimumSize = New System.Drawing.Size(536, 408)
        Me.Name = "frmExim"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmExim"
        Me.panelButtons.ResumeLayout(False)
        Me.panelCfg.ResumeLayout(False)
        Me.panelInfo.ResumeLayout(False)
        Me.panelInfoNothing.ResumeLayout(False)
        Me.panelInfoRegValue.ResumeLayout(False)
        Me.panelInfoRegKey.ResumeLayout(False)
        Me.panelInfoFile.ResumeLayout(False)
        Me.panelInfoFolder.ResumeLayout(False)
        Me.panelSize.ResumeLayout(False)
        Me.panelFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ilistUpDown As System.Windows.Forms.ImageList
    Friend WithEvents picUpDown As System.Windows.Forms.PictureBox
    Friend WithEvents lblSelectPlease As System.Windows.Forms.Label
    Friend WithEvents panelInfoNothing As System.Windows.Forms.Panel
    Friend WithEvents panelInfoRegValue As System.Windows.Forms.Panel
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents panelInfoFolder As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents panelFile As System.Windows.Forms.Panel
    Friend WithEvents panelInfoFile As System.Windows.Forms.Panel
    Friend WithEvents cmdFileBrowse As System.Windows.Forms.Button
    Friend WithEvents txtFilePath As System.Windows.Forms.TextBox
    Friend WithEvents panelInfoRegKey As System.Windows.Forms.Panel
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
    Friend WithEvents txtFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblFileName As System.Windows.Forms.Label
    Friend WithEvents panelInfo As System.Windows.Forms.Panel
    Friend WithEvents txtFolderPath As System.Windows.Forms.TextBox
    Friend WithEvents txtFolderName As System.Windows.Forms.TextBox
    Friend WithEvents lblFolderRecursive As System.Windows.Forms.Label
    Friend WithEvents chkFolderRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents lblFolderPath As System.Windows.Forms.Label
    Friend WithEvents lblRegKeyRecursive As System.Windows.Forms.Label
    Friend WithEvents lblFolderName As System.Windows.Forms.Label
    Friend WithEvents chkRegKeyRecursive As System.Windows.Forms.CheckBox
    Friend WithEvents panelSize As System.Windows.Forms.Panel
    Friend WithEvents txtRegKeyPath As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKeyPath As System.Windows.Forms.Label
    Friend WithEvents txtRegKeyName As System.Windows.Forms.TextBox
    Friend WithEvents tvMain As System.Windows.Forms.TreeView
    Friend WithEvents lblRegKeyName As System.Windows.Forms.Label
    Friend WithEvents txtRegKeyHive As System.Windows.Forms.TextBox
    Friend WithEvents lblRegKeyHive As System.Windows.Forms.Label
    Friend WithEvents lblCfgFile As System.Windows.Forms.Label
    Friend WithEvents txtRegValueValueName As System.Windows.Forms.TextBox
    Friend WithEvents lblRegValueValueName As System.Windows.Forms.Label
    Friend WithEvents txtRegValueHive As System.Windows.Forms.TextBox
    Friend WithEvents txtConfigFilePath As System.Windows.Forms.TextBox
    Friend WithEvents lblRegValueHive As System.Windows.Forms.Label
    Friend WithEvents txtRegValuePath As System.Windows.Forms.TextBox
    Friend WithEvents lblRegValuePath As System.Windows.Forms.Label
    Friend WithEvents mainDialogSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtRegValueName As System.Windows.Forms.TextBox
    Friend WithEvents lblRegValueName As System.Windows.Forms.Label
    Friend WithEvents mainDialogOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents panelCfg As System.Windows.Forms.Panel
End Class
