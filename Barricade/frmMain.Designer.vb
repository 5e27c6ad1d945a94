Partial Public Class frmMain : Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim appSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.optObjects = New System.Windows.Forms.RadioButton
        Me.optCfg = New System.Windows.Forms.RadioButton
        Me.panelOptions = New System.Windows.Forms.Panel
        Me.optAbout = New System.Windows.Forms.RadioButton
        Me.optChangedFiles = New System.Windows.Forms.RadioButton
        Me.panelObjects = New System.Windows.Forms.Panel
        Me.tvObj = New System.Windows.Forms.TreeView
        Me.mnuContextObj = New System.Windows.Forms.ContextMenu
        Me.mnuContextLine1 = New Barricade.XPMenuItem
        Me.mnuContextAdd = New Barricade.XPMenuItem
        Me.mnuContextAddFile = New Barricade.XPMenuItem
        Me.mnuContextAddFolder = New Barricade.XPMenuItem
        Me.mnuContextAddRegValue = New Barricade.XPMenuItem
        Me.mnuContextAddRegKey = New Barricade.XPMenuItem
        Me.mnuContextEdit = New Barricade.XPMenuItem
        Me.mnuContextRefresh = New Barricade.XPMenuItem
        Me.mnuContextDelete = New Barricade.XPMenuItem
        Me.mnuContextLine2 = New Barricade.XPMenuItem
        Me.mnuContextExport = New Barricade.XPMenuItem
        Me.mnuContextImport = New Barricade.XPMenuItem
        Me.imgIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.mainIconIdle = New Barricade.Maniaque.Windows.Forms.NewNotifyIcon(Me.components)
        Me.mnuTray = New System.Windows.Forms.ContextMenu
        Me.mnuTrayMon = New Barricade.XPMenuItem
        Me.mnuTrayMonStartAll = New Barricade.XPMenuItem
        Me.mnuTrayMonStopAll = New Barricade.XPMenuItem
        Me.mnuTrayMonLine1 = New Barricade.XPMenuItem
        Me.mnuTrayMonFiles = New Barricade.XPMenuItem
        Me.mnuTrayMonFolders = New Barricade.XPMenuItem
        Me.mnuTrayMonRegValues = New Barricade.XPMenuItem
        Me.mnuTrayMonRegKeys = New Barricade.XPMenuItem
        Me.mnuTrayLine2 = New Barricade.XPMenuItem
        Me.mnuTrayObj = New Barricade.XPMenuItem
        Me.mnuTrayChanges = New Barricade.XPMenuItem
        Me.mnuTrayCfg = New Barricade.XPMenuItem
        Me.mnuTrayLine1 = New Barricade.XPMenuItem
        Me.mnuTrayExit = New Barricade.XPMenuItem
        Me.panelConfig = New System.Windows.Forms.Panel
        Me.panelFolders = New System.Windows.Forms.Panel
        Me.chkFolderAuto = New System.Windows.Forms.CheckBox
        Me.chkScanFolders = New System.Windows.Forms.CheckBox
        Me.lblFolderPriority = New System.Windows.Forms.Label
        Me.txtFolderDelay = New System.Windows.Forms.TextBox
        Me.lblFolderDelay = New System.Windows.Forms.Label
        Me.lstFolderPriority = New System.Windows.Forms.DomainUpDown
        Me.cmdStartAll = New System.Windows.Forms.Button
        Me.cmdStopAll = New System.Windows.Forms.Button
        Me.chkMonitorAll = New System.Windows.Forms.CheckBox
        Me.panelFiles = New System.Windows.Forms.Panel
        Me.chkFileAuto = New System.Windows.Forms.CheckBox
        Me.chkScanFiles = New System.Windows.Forms.CheckBox
        Me.lblFilePriority = New System.Windows.Forms.Label
        Me.txtFileDelay = New System.Windows.Forms.TextBox
        Me.lblFileDelay = New System.Windows.Forms.Label
        Me.lstFilePriority = New System.Windows.Forms.DomainUpDown
        Me.mainIconAlarm = New Barricade.Maniaque.Windows.Forms.NewNotifyIcon(Me.components)
        Me.mainIcon = New Barricade.Maniaque.Windows.Forms.NewNotifyIcon(Me.components)
        Me.panelChanges = New System.Windows.Forms.Panel
        Me.tvChanges = New System.Windows.Forms.TreeView
        Me.mnuContextChanges = New System.Windows.Forms.ContextMenu
        Me.mnuContextChangesCategory = New Barricade.XPMenuItem
        Me.mnuContextChangesLine1 = New Barricade.XPMenuItem
        Me.mnuContextChangesRefresh = New Barricade.XPMenuItem
        Me.mnuContextChangesDel = New Barricade.XPMenuItem
        Me.mnuContextChangesLine2 = New Barricade.XPMenuItem
        Me.mnuContextChangesFile = New Barricade.XPMenuItem
        Me.mnuContextChangesFiles = New Barricade.XPMenuItem
        Me.mnuContextChangesFolder = New Barricade.XPMenuItem
        Me.mnuContextChangesFolders = New Barricade.XPMenuItem
        Me.mnuContextChangesRegKey = New Barricade.XPMenuItem
        Me.mnuContextChangesRegKeys = New Barricade.XPMenuItem
        Me.mnuContextChangesRegValue = New Barricade.XPMenuItem
        Me.mnuContextChangesRegValues = New Barricade.XPMenuItem
        Me.tmrBaloon = New System.Windows.Forms.Timer(Me.components)
        Me.picCheck = New System.Windows.Forms.PictureBox
        Me.panelAbout = New System.Windows.Forms.Panel
        Me.lnkWww = New System.Windows.Forms.LinkLabel
        Me.txtBugsFeats = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblVersion = New System.Windows.Forms.Label
        Me.lblLngAuthor = New System.Windows.Forms.Label
        Me.lblLngCaption = New System.Windows.Forms.Label
        Me.lnkMail = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblVerCaption = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.line1 = New System.Windows.Forms.Label
        Me.panelOptions.SuspendLayout()
        Me.panelObjects.SuspendLayout()
        Me.panelConfig.SuspendLayout()
        Me.panelFolders.SuspendLayout()
        Me.panelFiles.SuspendLayout()
        Me.panelChanges.SuspendLayout()
        Me.panelAbout.SuspendLayout()
        Me.SuspendLayout()
        '
        'optObjects
        '
        Me.optObjects.Appearance = System.Windows.Forms.Appearance.Button
        Me.optObjects.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optObjects.Name = "optObjects"
        Me.optObjects.Size = New System.Drawing.Size(160, 64)
        Me.optObjects.TabIndex = 0
        Me.optObjects.Text = CType(appSettings.GetValue("optObjects.Text", GetType(System.String)), String)
        Me.optObjects.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optCfg
        '
        Me.optCfg.Appearance = System.Windows.Forms.Appearance.Button
        Me.optCfg.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optCfg.Location = New System.Drawing.Point(328, 8)
        Me.optCfg.Name = "optCfg"
        Me.optCfg.Size = New System.Drawing.Size(8, 32)
        Me.optCfg.TabIndex = 1
        Me.optCfg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.optCfg.Visible = False
        '
        'panelOptions
        '
        Me.panelOptions.Controls.AddRange(New System.Windows.Forms.Control() {Me.optAbout, Me.optChangedFiles, Me.optCfg, Me.optObjects})
        Me.panelOptions.Location = New System.Drawing.Point(8, 8)
        Me.panelOptions.Name = "panelOptions"
        Me.panelOptions.Size = New System.Drawing.Size(496, 64)
        Me.panelOptions.TabIndex = 2
        '
        'optAbout
        '
        Me.optAbout.Appearance = System.Windows.Forms.Appearance.Button
        Me.optAbout.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optAbout.Location = New System.Drawing.Point(336, 0)
        Me.optAbout.Name = "optAbout"
        Me.optAbout.Size = New System.Drawing.Size(160, 64)
        Me.optAbout.TabIndex = 3
        Me.optAbout.Text = CType(appSettings.GetValue("optAbout.Text", GetType(System.String)), String)
        Me.optAbout.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'optChangedFiles
        '
        Me.optChangedFiles.Appearance = System.Windows.Forms.Appearance.Button
        Me.optChangedFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.optChangedFiles.Location = New System.Drawing.Point(168, 0)
        Me.optChangedFiles.Name = "optChangedFiles"
        Me.optChangedFiles.Size = New System.Drawing.Size(160, 64)
        Me.optChangedFiles.TabIndex = 2
        Me.optChangedFiles.Text = CType(appSettings.GetValue("optChangedFiles.Text", GetType(System.String)), String)
        Me.optChangedFiles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelObjects
        '
        Me.panelObjects.Controls.AddRange(New System.Windows.Forms.Control() {Me.tvObj})
        Me.panelObjects.Location = New System.Drawing.Point(512, 8)
        Me.panelObjects.Name = "panelObjects"
        Me.panelObjects.Size = New System.Drawing.Size(16, 16)
        Me.panelObjects.TabIndex = 3
        '
        'tvObj
        '
        Me.tvObj.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvObj.ContextMenu = Me.mnuContextObj
        Me.tvObj.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvObj.HideSelection = False
        Me.tvObj.ImageList = Me.imgIcons
        Me.tvObj.Name = "tvObj"
        Me.tvObj.Size = New System.Drawing.Size(16, 16)
        Me.tvObj.TabIndex = 0
        '
        'mnuContextObj
        '
        Me.mnuContextObj.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextLine1, Me.mnuContextAdd, Me.mnuContextEdit, Me.mnuContextRefresh, Me.mnuContextDelete, Me.mnuContextLine2, Me.mnuContextExport, Me.mnuContextImport})
        '
        'mnuContextLine1
        '
        Me.mnuContextLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextLine1.Index = 0
        Me.mnuContextLine1.OwnerDraw = True
        Me.mnuContextLine1.Tag = Nothing
        Me.mnuContextLine1.Text = "-"
        '
        'mnuContextAdd
        '
        Me.mnuContextAdd.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextAdd.Image = CType(resources.GetObject("mnuContextAdd.Image"), System.Drawing.Bitmap)
        Me.mnuContextAdd.Index = 1
        Me.mnuContextAdd.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextAddFile, Me.mnuContextAddFolder, Me.mnuContextAddRegValue, Me.mnuContextAddRegKey})
        Me.mnuContextAdd.OwnerDraw = True
        Me.mnuContextAdd.Tag = Nothing
        Me.mnuContextAdd.Text = CType(appSettings.GetValue("mnuContextAdd.Text", GetType(System.String)), String)
        '
        'mnuContextAddFile
        '
        Me.mnuContextAddFile.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextAddFile.Image = CType(resources.GetObject("mnuContextAddFile.Image"), System.Drawing.Bitmap)
        Me.mnuContextAddFile.Index = 0
        Me.mnuContextAddFile.OwnerDraw = True
        Me.mnuContextAddFile.Tag = Nothing
        Me.mnuContextAddFile.Text = CType(appSettings.GetValue("mnuContextAddFile.Text", GetType(System.String)), String)
        '
        'mnuContextAddFolder
        '
        Me.mnuContextAddFolder.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextAddFolder.Image = CType(resources.GetObject("mnuContextAddFolder.Image"), System.Drawing.Bitmap)
        Me.mnuContextAddFolder.Index = 1
        Me.mnuContextAddFolder.OwnerDraw = True
        Me.mnuContextAddFolder.Tag = Nothing
        Me.mnuContextAddFolder.Text = CType(appSettings.GetValue("mnuContextAddFolder.Text", GetType(System.String)), String)
        '
        'mnuContextAddRegValue
        '
        Me.mnuContextAddRegValue.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextAddRegValue.Image = CType(resources.GetObject("mnuContextAddRegValue.Image"), System.Drawing.Bitmap)
        Me.mnuContextAddRegValue.Index = 2
        Me.mnuContextAddRegValue.OwnerDraw = True
        Me.mnuContextAddRegValue.Tag = Nothing
        Me.mnuContextAddRegValue.Text = CType(appSettings.GetValue("mnuContextAddRegValue.Text", GetType(System.String)), String)
        '
        'mnuContextAddRegKey
        '
        Me.mnuContextAddRegKey.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextAddRegKey.Image = CType(resources.GetObject("mnuContextAddRegKey.Image"), System.Drawing.Bitmap)
        Me.mnuContextAddRegKey.Index = 3
        Me.mnuContextAddRegKey.OwnerDraw = True
        Me.mnuContextAddRegKey.Tag = Nothing
        Me.mnuContextAddRegKey.Text = CType(appSettings.GetValue("mnuContextAddRegKey.Text", GetType(System.String)), String)
        '
        'mnuContextEdit
        '
        Me.mnuContextEdit.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextEdit.Image = CType(resources.GetObject("mnuContextEdit.Image"), System.Drawing.Bitmap)
        Me.mnuContextEdit.Index = 2
        Me.mnuContextEdit.OwnerDraw = True
        Me.mnuContextEdit.Tag = Nothing
        Me.mnuContextEdit.Text = CType(appSettings.GetValue("mnuContextEdit.Text", GetType(System.String)), String)
        '
        'mnuContextRefresh
        '
        Me.mnuContextRefresh.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextRefresh.Image = CType(resources.GetObject("mnuContextRefresh.Image"), System.Drawing.Bitmap)
        Me.mnuContextRefresh.Index = 3
        Me.mnuContextRefresh.OwnerDraw = True
        Me.mnuContextRefresh.Tag = Nothing
        Me.mnuContextRefresh.Text = CType(appSettings.GetValue("mnuContextRefresh.Text", GetType(System.String)), String)
        '
        'mnuContextDelete
        '
        Me.mnuContextDelete.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextDelete.Image = CType(resources.GetObject("mnuContextDelete.Image"), System.Drawing.Bitmap)
        Me.mnuContextDelete.Index = 4
        Me.mnuContextDelete.OwnerDraw = True
        Me.mnuContextDelete.Tag = Nothing
        Me.mnuContextDelete.Text = CType(appSettings.GetValue("mnuContextDelete.Text", GetType(System.String)), String)
        '
        'mnuContextLine2
        '
        Me.mnuContextLine2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextLine2.Index = 5
        Me.mnuContextLine2.OwnerDraw = True
        Me.mnuContextLine2.Tag = Nothing
        Me.mnuContextLine2.Text = "-"
        '
        'mnuContextExport
        '
        Me.mnuContextExport.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextExport.Image = CType(resources.GetObject("mnuContextExport.Image"), System.Drawing.Bitmap)
        Me.mnuContextExport.Index = 6
        Me.mnuContextExport.OwnerDraw = True
        Me.mnuContextExport.Tag = Nothing
        Me.mnuContextExport.Text = CType(appSettings.GetValue("mnuContextExport.Text", GetType(System.String)), String)
        '
        'mnuContextImport
        '
        Me.mnuContextImport.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextImport.Image = CType(resources.GetObject("mnuContextImport.Image"), System.Drawing.Bitmap)
        Me.mnuContextImport.Index = 7
        Me.mnuContextImport.OwnerDraw = True
        Me.mnuContextImport.Tag = Nothing
        Me.mnuContextImport.Text = CType(appSettings.GetValue("mnuContextImport.Text", GetType(System.String)), String)
        '
        'imgIcons
        '
        Me.imgIcons.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgIcons.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgIcons.ImageStream = CType(resources.GetObject("imgIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgIcons.TransparentColor = System.Drawing.Color.Transparent
        '
        'mainIconIdle
        '
        Me.mainIconIdle.ContextMenu = Me.mnuTray
        Me.mainIconIdle.Icon = CType(resources.GetObject("mainIconIdle.Icon"), System.Drawing.Icon)
        Me.mainIconIdle.Text = CType(appSettings.GetValue("mainIconIdle.Text", GetType(System.String)), String)
        '
        'mnuTray
        '
        Me.mnuTray.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrayMon, Me.mnuTrayLine2, Me.mnuTrayObj, Me.mnuTrayChanges, Me.mnuTrayCfg, Me.mnuTrayLine1, Me.mnuTrayExit})
        '
        'mnuTrayMon
        '
        Me.mnuTrayMon.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMon.Image = CType(resources.GetObject("mnuTrayMon.Image"), System.Drawing.Bitmap)
        Me.mnuTrayMon.Index = 0
        Me.mnuTrayMon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuTrayMonStartAll, Me.mnuTrayMonStopAll, Me.mnuTrayMonLine1, Me.mnuTrayMonFiles, Me.mnuTrayMonFolders, Me.mnuTrayMonRegValues, Me.mnuTrayMonRegKeys})
        Me.mnuTrayMon.OwnerDraw = True
        Me.mnuTrayMon.Tag = Nothing
        Me.mnuTrayMon.Text = CType(appSettings.GetValue("mnuTrayMon.Text", GetType(System.String)), String)
        '
        'mnuTrayMonStartAll
        '
        Me.mnuTrayMonStartAll.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonStartAll.Index = 0
        Me.mnuTrayMonStartAll.OwnerDraw = True
        Me.mnuTrayMonStartAll.Tag = Nothing
        Me.mnuTrayMonStartAll.Text = CType(appSettings.GetValue("mnuTrayMonStartAll.Text", GetType(System.String)), String)
        '
        'mnuTrayMonStopAll
        '
        Me.mnuTrayMonStopAll.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonStopAll.Index = 1
        Me.mnuTrayMonStopAll.OwnerDraw = True
        Me.mnuTrayMonStopAll.Tag = Nothing
        Me.mnuTrayMonStopAll.Text = CType(appSettings.GetValue("mnuTrayMonStopAll.Text", GetType(System.String)), String)
        '
        'mnuTrayMonLine1
        '
        Me.mnuTrayMonLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonLine1.Index = 2
        Me.mnuTrayMonLine1.OwnerDraw = True
        Me.mnuTrayMonLine1.Tag = Nothing
        Me.mnuTrayMonLine1.Text = "-"
        '
        'mnuTrayMonFiles
        '
        Me.mnuTrayMonFiles.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonFiles.Index = 3
        Me.mnuTrayMonFiles.OwnerDraw = True
        Me.mnuTrayMonFiles.Tag = Nothing
        Me.mnuTrayMonFiles.Text = CType(appSettings.GetValue("mnuTrayMonFiles.Text", GetType(System.String)), String)
        '
        'mnuTrayMonFolders
        '
        Me.mnuTrayMonFolders.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonFolders.Index = 4
        Me.mnuTrayMonFolders.OwnerDraw = True
        Me.mnuTrayMonFolders.Tag = Nothing
        Me.mnuTrayMonFolders.Text = CType(appSettings.GetValue("mnuTrayMonFolders.Text", GetType(System.String)), String)
        '
        'mnuTrayMonRegValues
        '
        Me.mnuTrayMonRegValues.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonRegValues.Index = 5
        Me.mnuTrayMonRegValues.OwnerDraw = True
        Me.mnuTrayMonRegValues.Tag = Nothing
        Me.mnuTrayMonRegValues.Text = CType(appSettings.GetValue("mnuTrayMonRegValues.Text", GetType(System.String)), String)
        '
        'mnuTrayMonRegKeys
        '
        Me.mnuTrayMonRegKeys.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayMonRegKeys.Index = 6
        Me.mnuTrayMonRegKeys.OwnerDraw = True
        Me.mnuTrayMonRegKeys.Tag = Nothing
        Me.mnuTrayMonRegKeys.Text = CType(appSettings.GetValue("mnuTrayMonRegKeys.Text", GetType(System.String)), String)
        '
        'mnuTrayLine2
        '
        Me.mnuTrayLine2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayLine2.Index = 1
        Me.mnuTrayLine2.OwnerDraw = True
        Me.mnuTrayLine2.Tag = Nothing
        Me.mnuTrayLine2.Text = "-"
        '
        'mnuTrayObj
        '
        Me.mnuTrayObj.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayObj.Image = CType(resources.GetObject("mnuTrayObj.Image"), System.Drawing.Bitmap)
        Me.mnuTrayObj.Index = 2
        Me.mnuTrayObj.OwnerDraw = True
        Me.mnuTrayObj.Tag = Nothing
        Me.mnuTrayObj.Text = CType(appSettings.GetValue("mnuTrayObj.Text", GetType(System.String)), String)
        '
        'mnuTrayChanges
        '
        Me.mnuTrayChanges.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayChanges.Image = CType(resources.GetObject("mnuTrayChanges.Image"), System.Drawing.Bitmap)
        Me.mnuTrayChanges.Index = 3
        Me.mnuTrayChanges.OwnerDraw = True
        Me.mnuTrayChanges.Tag = Nothing
        Me.mnuTrayChanges.Text = CType(appSettings.GetValue("mnuTrayChanges.Text", GetType(System.String)), String)
        '
        'mnuTrayCfg
        '
        Me.mnuTrayCfg.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayCfg.Index = 4
        Me.mnuTrayCfg.OwnerDraw = True
        Me.mnuTrayCfg.Tag = Nothing
        Me.mnuTrayCfg.Text = ""
        Me.mnuTrayCfg.Visible = False
        '
        'mnuTrayLine1
        '
        Me.mnuTrayLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayLine1.Index = 5
        Me.mnuTrayLine1.OwnerDraw = True
        Me.mnuTrayLine1.Tag = Nothing
        Me.mnuTrayLine1.Text = "-"
        '
        'mnuTrayExit
        '
        Me.mnuTrayExit.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuTrayExit.Image = CType(resources.GetObject("mnuTrayExit.Image"), System.Drawing.Bitmap)
        Me.mnuTrayExit.Index = 6
        Me.mnuTrayExit.OwnerDraw = True
        Me.mnuTrayExit.Tag = Nothing
        Me.mnuTrayExit.Text = CType(appSettings.GetValue("mnuTrayExit.Text", GetType(System.String)), String)
        '
        'panelConfig
        '
        Me.panelConfig.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelFolders, Me.cmdStartAll, Me.cmdStopAll, Me.chkMonitorAll, Me.panelFiles})
        Me.panelConfig.Location = New System.Drawing.Point(472, 288)
        Me.panelConfig.Name = "panelConfig"
        Me.panelConfig.Size = New System.Drawing.Size(24, 24)
        Me.panelConfig.TabIndex = 7
        '
        'panelFolders
        '
        Me.panelFolders.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFolders.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFolderAuto, Me.chkScanFolders, Me.lblFolderPriority, Me.txtFolderDelay, Me.lblFolderDelay, Me.lstFolderPriority})
        Me.panelFolders.Location = New System.Drawing.Point(256, 64)
        Me.panelFolders.Name = "panelFolders"
        Me.panelFolders.Size = New System.Drawing.Size(240, 80)
        Me.panelFolders.TabIndex = 22
        '
        'chkFolderAuto
        '
        Me.chkFolderAuto.Location = New System.Drawing.Point(144, 32)
        Me.chkFolderAuto.Name = "chkFolderAuto"
        Me.chkFolderAuto.Size = New System.Drawing.Size(48, 16)
        Me.chkFolderAuto.TabIndex = 15
        Me.chkFolderAuto.Text = "Auto"
        '
        'chkScanFolders
        '
        Me.chkScanFolders.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkScanFolders.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkScanFolders.Image = CType(resources.GetObject("chkScanFolders.Image"), System.Drawing.Bitmap)
        Me.chkScanFolders.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkScanFolders.Location = New System.Drawing.Point(-1, -1)
        Me.chkScanFolders.Name = "chkScanFolders"
        Me.chkScanFolders.Size = New System.Drawing.Size(241, 21)
        Me.chkScanFolders.TabIndex = 14
        Me.chkScanFolders.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFolderPriority
        '
        Me.lblFolderPriority.Location = New System.Drawing.Point(8, 56)
        Me.lblFolderPriority.Name = "lblFolderPriority"
        Me.lblFolderPriority.Size = New System.Drawing.Size(64, 16)
        Me.lblFolderPriority.TabIndex = 12
        Me.lblFolderPriority.Text = "Приоритет:"
        Me.lblFolderPriority.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFolderDelay
        '
        Me.txtFolderDelay.Location = New System.Drawing.Point(80, 28)
        Me.txtFolderDelay.Name = "txtFolderDelay"
        Me.txtFolderDelay.Size = New System.Drawing.Size(56, 21)
        Me.txtFolderDelay.TabIndex = 11
        Me.txtFolderDelay.Text = "0"
        '
        'lblFolderDelay
        '
        Me.lblFolderDelay.Location = New System.Drawing.Point(8, 28)
        Me.lblFolderDelay.Name = "lblFolderDelay"
        Me.lblFolderDelay.Size = New System.Drawing.Size(64, 15)
        Me.lblFolderDelay.TabIndex = 10
        Me.lblFolderDelay.Text = "Задержка:"
        Me.lblFolderDelay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstFolderPriority
        '
        Me.lstFolderPriority.Location = New System.Drawing.Point(80, 56)
        Me.lstFolderPriority.Name = "lstFolderPriority"
        Me.lstFolderPriority.Size = New System.Drawing.Size(152, 21)
        Me.lstFolderPriority.TabIndex = 12
        Me.lstFolderPriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdStartAll
        '
        Me.cmdStartAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStartAll.Location = New System.Drawing.Point(256, 32)
        Me.cmdStartAll.Name = "cmdStartAll"
        Me.cmdStartAll.Size = New System.Drawing.Size(240, 24)
        Me.cmdStartAll.TabIndex = 21
        Me.cmdStartAll.Text = "Остановить все"
        '
        'cmdStopAll
        '
        Me.cmdStopAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdStopAll.Location = New System.Drawing.Point(0, 32)
        Me.cmdStopAll.Name = "cmdStopAll"
        Me.cmdStopAll.Size = New System.Drawing.Size(240, 24)
        Me.cmdStopAll.TabIndex = 20
        Me.cmdStopAll.Text = "Начать все"
        '
        'chkMonitorAll
        '
        Me.chkMonitorAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkMonitorAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkMonitorAll.Name = "chkMonitorAll"
        Me.chkMonitorAll.Size = New System.Drawing.Size(496, 24)
        Me.chkMonitorAll.TabIndex = 19
        Me.chkMonitorAll.Text = "Общий мониторинг"
        Me.chkMonitorAll.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panelFiles
        '
        Me.panelFiles.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFiles.Controls.AddRange(New System.Windows.Forms.Control() {Me.chkFileAuto, Me.chkScanFiles, Me.lblFilePriority, Me.txtFileDelay, Me.lblFileDelay, Me.lstFilePriority})
        Me.panelFiles.Location = New System.Drawing.Point(0, 64)
        Me.panelFiles.Name = "panelFiles"
        Me.panelFiles.Size = New System.Drawing.Size(240, 80)
        Me.panelFiles.TabIndex = 10
        '
        'chkFileAuto
        '
        Me.chkFileAuto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.chkFileAuto.Location = New System.Drawing.Point(80, 32)
        Me.chkFileAuto.Name = "chkFileAuto"
        Me.chkFileAuto.Size = New System.Drawing.Size(48, 16)
        Me.chkFileAuto.TabIndex = 15
        Me.chkFileAuto.Text = "Auto"
        '
        'chkScanFiles
        '
        Me.chkScanFiles.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkScanFiles.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkScanFiles.Image = CType(resources.GetObject("chkScanFiles.Image"), System.Drawing.Bitmap)
        Me.chkScanFiles.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkScanFiles.Location = New System.Drawing.Point(-1, -1)
        Me.chkScanFiles.Name = "chkScanFiles"
        Me.chkScanFiles.Size = New System.Drawing.Size(241, 21)
        Me.chkScanFiles.TabIndex = 14
        Me.chkScanFiles.Text = "Сканировать файлы"
        Me.chkScanFiles.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFilePriority
        '
        Me.lblFilePriority.Location = New System.Drawing.Point(8, 56)
        Me.lblFilePriority.Name = "lblFilePriority"
        Me.lblFilePriority.Size = New System.Drawing.Size(64, 16)
        Me.lblFilePriority.TabIndex = 12
        Me.lblFilePriority.Text = "Приоритет:"
        Me.lblFilePriority.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFileDelay
        '
        Me.txtFileDelay.Location = New System.Drawing.Point(152, 28)
        Me.txtFileDelay.Name = "txtFileDelay"
        Me.txtFileDelay.Size = New System.Drawing.Size(80, 21)
        Me.txtFileDelay.TabIndex = 11
        Me.txtFileDelay.Text = "0"
        '
        'lblFileDelay
        '
        Me.lblFileDelay.Location = New System.Drawing.Point(8, 28)
        Me.lblFileDelay.Name = "lblFileDelay"
        Me.lblFileDelay.Size = New System.Drawing.Size(64, 15)
        Me.lblFileDelay.TabIndex = 10
        Me.lblFileDelay.Text = "Задержка:"
        Me.lblFileDelay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lstFilePriority
        '
        Me.lstFilePriority.Location = New System.Drawing.Point(80, 56)
        Me.lstFilePriority.Name = "lstFilePriority"
        Me.lstFilePriority.Size = New System.Drawing.Size(152, 21)
        Me.lstFilePriority.TabIndex = 12
        Me.lstFilePriority.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mainIconAlarm
        '
        Me.mainIconAlarm.ContextMenu = Me.mnuTray
        Me.mainIconAlarm.Icon = CType(resources.GetObject("mainIconAlarm.Icon"), System.Drawing.Icon)
        Me.mainIconAlarm.Text = CType(appSettings.GetValue("mainIconAlarm.Text", GetType(System.String)), String)
        '
        'mainIcon
        '
        Me.mainIcon.ContextMenu = Me.mnuTray
        Me.mainIcon.Icon = CType(resources.GetObject("mainIcon.Icon"), System.Drawing.Icon)
        Me.mainIcon.Text = "NotifyIcon1"
        '
        'panelChanges
        '
        Me.panelChanges.Controls.AddRange(New System.Windows.Forms.Control() {Me.tvChanges})
        Me.panelChanges.Location = New System.Drawing.Point(512, 48)
        Me.panelChanges.Name = "panelChanges"
        Me.panelChanges.Size = New System.Drawing.Size(16, 16)
        Me.panelChanges.TabIndex = 9
        '
        'tvChanges
        '
        Me.tvChanges.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tvChanges.ContextMenu = Me.mnuContextChanges
        Me.tvChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvChanges.HideSelection = False
        Me.tvChanges.ImageList = Me.imgIcons
        Me.tvChanges.Name = "tvChanges"
        Me.tvChanges.Size = New System.Drawing.Size(16, 16)
        Me.tvChanges.TabIndex = 1
        '
        'mnuContextChanges
        '
        Me.mnuContextChanges.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextChangesCategory, Me.mnuContextChangesLine1, Me.mnuContextChangesRefresh, Me.mnuContextChangesDel, Me.mnuContextChangesLine2, Me.mnuContextChangesFile, Me.mnuContextChangesFiles, Me.mnuContextChangesFolder, Me.mnuContextChangesFolders, Me.mnuContextChangesRegKey, Me.mnuContextChangesRegKeys, Me.mnuContextChangesRegValue, Me.mnuContextChangesRegValues})
        '
        'mnuContextChangesCategory
        '
        Me.mnuContextChangesCategory.Enabled = False
        Me.mnuContextChangesCategory.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesCategory.Index = 0
        Me.mnuContextChangesCategory.OwnerDraw = True
        Me.mnuContextChangesCategory.Tag = Nothing
        Me.mnuContextChangesCategory.Text = "[cat]"
        '
        'mnuContextChangesLine1
        '
        Me.mnuContextChangesLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesLine1.Index = 1
        Me.mnuContextChangesLine1.OwnerDraw = True
        Me.mnuContextChangesLine1.Tag = Nothing
        Me.mnuContextChangesLine1.Text = "-"
        '
        'mnuContextChangesRefresh
        '
        Me.mnuContextChangesRefresh.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesRefresh.Image = CType(resources.GetObject("mnuContextChangesRefresh.Image"), System.Drawing.Bitmap)
        Me.mnuContextChangesRefresh.Index = 2
        Me.mnuContextChangesRefresh.OwnerDraw = True
        Me.mnuContextChangesRefresh.Tag = Nothing
        Me.mnuContextChangesRefresh.Text = CType(appSettings.GetValue("mnuContextChangesRefresh.Text", GetType(System.String)), String)
        '
        'mnuContextChangesDel
        '
        Me.mnuContextChangesDel.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesDel.Image = CType(resources.GetObject("mnuContextChangesDel.Image"), System.Drawing.Bitmap)
        Me.mnuContextChangesDel.Index = 3
        Me.mnuContextChangesDel.OwnerDraw = True
        Me.mnuContextChangesDel.Tag = Nothing
        Me.mnuContextChangesDel.Text = CType(appSettings.GetValue("mnuContextChangesDel.Text", GetType(System.String)), String)
        '
        'mnuContextChangesLine2
        '
        Me.mnuContextChangesLine2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesLine2.Index = 4
        Me.mnuContextChangesLine2.OwnerDraw = True
        Me.mnuContextChangesLine2.Tag = Nothing
        Me.mnuContextChangesLine2.Text = "-"
        Me.mnuContextChangesLine2.Visible = False
        '
        'mnuContextChangesFile
        '
        Me.mnuContextChangesFile.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesFile.Index = 5
        Me.mnuContextChangesFile.OwnerDraw = True
        Me.mnuContextChangesFile.Tag = Nothing
        Me.mnuContextChangesFile.Text = "File"
        Me.mnuContextChangesFile.Visible = False
        '
        'mnuContextChangesFiles
        '
        Me.mnuContextChangesFiles.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesFiles.Index = 6
        Me.mnuContextChangesFiles.OwnerDraw = True
        Me.mnuContextChangesFiles.Tag = Nothing
        Me.mnuContextChangesFiles.Text = "Files"
        Me.mnuContextChangesFiles.Visible = False
        '
        'mnuContextChangesFolder
        '
        Me.mnuContextChangesFolder.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesFolder.Index = 7
        Me.mnuContextChangesFolder.OwnerDraw = True
        Me.mnuContextChangesFolder.Tag = Nothing
        Me.mnuContextChangesFolder.Text = "Folder"
        Me.mnuContextChangesFolder.Visible = False
        '
        'mnuContextChangesFolders
        '
        Me.mnuContextChangesFolders.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesFolders.Index = 8
        Me.mnuContextChangesFolders.OwnerDraw = True
        Me.mnuContextChangesFolders.Tag = Nothing
        Me.mnuContextChangesFolders.Text = "Folders"
        Me.mnuContextChangesFolders.Visible = False
        '
        'mnuContextChangesRegKey
        '
        Me.mnuContextChangesRegKey.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesRegKey.Index = 9
        Me.mnuContextChangesRegKey.OwnerDraw = True
        Me.mnuContextChangesRegKey.Tag = Nothing
        Me.mnuContextChangesRegKey.Text = "Registry Key"
        Me.mnuContextChangesRegKey.Visible = False
        '
        'mnuContextChangesRegKeys
        '
        Me.mnuContextChangesRegKeys.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesRegKeys.Index = 10
        Me.mnuContextChangesRegKeys.OwnerDraw = True
        Me.mnuContextChangesRegKeys.Tag = Nothing
        Me.mnuContextChangesRegKeys.Text = "Registry Keys"
        Me.mnuContextChangesRegKeys.Visible = False
        '
        'mnuContextChangesRegValue
        '
        Me.mnuContextChangesRegValue.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesRegValue.Index = 11
        Me.mnuContextChangesRegValue.OwnerDraw = True
        Me.mnuContextChangesRegValue.Tag = Nothing
        Me.mnuContextChangesRegValue.Text = "Registry Value"
        Me.mnuContextChangesRegValue.Visible = False
        '
        'mnuContextChangesRegValues
        '
        Me.mnuContextChangesRegValues.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.mnuContextChangesRegValues.Index = 12
        Me.mnuContextChangesRegValues.OwnerDraw = True
        Me.mnuContextChangesRegValues.Tag = Nothing
        Me.mnuContextChangesRegValues.Text = "Registry Values"
        Me.mnuContextChangesRegValues.Visible = False
        '
        'tmrBaloon
        '
        Me.tmrBaloon.Enabled = True
        Me.tmrBaloon.Interval = 30000
        '
        'picCheck
        '
        Me.picCheck.Image = CType(resources.GetObject("picCheck.Image"), System.Drawing.Bitmap)
        Me.picCheck.Location = New System.Drawing.Point(528, 192)
        Me.picCheck.Name = "picCheck"
        Me.picCheck.Size = New System.Drawing.Size(16, 16)
        Me.picCheck.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picCheck.TabIndex = 10
        Me.picCheck.TabStop = False
        Me.picCheck.Visible = False
        '
        'panelAbout
        '
        Me.panelAbout.Controls.AddRange(New System.Windows.Forms.Control() {Me.lnkWww, Me.txtBugsFeats, Me.PictureBox1, Me.Label9, Me.Label8, Me.lblVersion, Me.lblLngAuthor, Me.lblLngCaption, Me.lnkMail, Me.Label5, Me.Label4, Me.lblVerCaption, Me.Label1, Me.line1})
        Me.panelAbout.Location = New System.Drawing.Point(8, 80)
        Me.panelAbout.Name = "panelAbout"
        Me.panelAbout.Size = New System.Drawing.Size(496, 232)
        Me.panelAbout.TabIndex = 11
        '
        'lnkWww
        '
        Me.lnkWww.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkWww.Location = New System.Drawing.Point(184, 216)
        Me.lnkWww.Name = "lnkWww"
        Me.lnkWww.Size = New System.Drawing.Size(144, 16)
        Me.lnkWww.TabIndex = 34
        Me.lnkWww.TabStop = True
        Me.lnkWww.Text = "http://software.example/barricade"
        '
        'txtBugsFeats
        '
        Me.txtBugsFeats.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBugsFeats.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBugsFeats.Location = New System.Drawing.Point(0, 88)
        Me.txtBugsFeats.Multiline = True
        Me.txtBugsFeats.Name = "txtBugsFeats"
        Me.txtBugsFeats.ReadOnly = True
        Me.txtBugsFeats.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBugsFeats.Size = New System.Drawing.Size(496, 112)
        Me.txtBugsFeats.TabIndex = 33
        Me.txtBugsFeats.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Bitmap)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(200, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(288, 16)
        Me.Label9.TabIndex = 31
        Me.Label9.Text = CType(appSettings.GetValue("TranslateAuthor", GetType(System.String)), String)
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(200, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(288, 16)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = CType(appSettings.GetValue("TranslateTitle", GetType(System.String)), String)
        '
        'lblVersion
        '
        Me.lblVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVersion.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(160, 24)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(184, 16)
        Me.lblVersion.TabIndex = 29
        Me.lblVersion.Text = "Версия:"
        '
        'lblLngAuthor
        '
        Me.lblLngAuthor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLngAuthor.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLngAuthor.Location = New System.Drawing.Point(104, 56)
        Me.lblLngAuthor.Name = "lblLngAuthor"
        Me.lblLngAuthor.Size = New System.Drawing.Size(96, 16)
        Me.lblLngAuthor.TabIndex = 28
        Me.lblLngAuthor.Text = CType(appSettings.GetValue("lblLngAuthor.Text", GetType(System.String)), String)
        '
        'lblLngCaption
        '
        Me.lblLngCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLngCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblLngCaption.Location = New System.Drawing.Point(104, 40)
        Me.lblLngCaption.Name = "lblLngCaption"
        Me.lblLngCaption.Size = New System.Drawing.Size(96, 16)
        Me.lblLngCaption.TabIndex = 27
        Me.lblLngCaption.Text = CType(appSettings.GetValue("lblLngCaption.Text", GetType(System.String)), String)
        '
        'lnkMail
        '
        Me.lnkMail.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkMail.Location = New System.Drawing.Point(368, 216)
        Me.lnkMail.Name = "lnkMail"
        Me.lnkMail.Size = New System.Drawing.Size(128, 16)
        Me.lnkMail.TabIndex = 26
        Me.lnkMail.TabStop = True
        Me.lnkMail.Text = "barricade@software.example"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(0, 216)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(184, 16)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "© Sample Software, 2004"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(0, 208)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(496, 1)
        Me.Label4.TabIndex = 24
        '
        'lblVerCaption
        '
        Me.lblVerCaption.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVerCaption.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblVerCaption.Location = New System.Drawing.Point(104, 24)
        Me.lblVerCaption.Name = "lblVerCaption"
        Me.lblVerCaption.Size = New System.Drawing.Size(48, 16)
        Me.lblVerCaption.TabIndex = 18
        Me.lblVerCaption.Text = CType(appSettings.GetValue("lblVerCaption.Text", GetType(System.String)), String)
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(392, 24)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Barricade"
        '
        'line1
        '
        Me.line1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.line1.BackColor = System.Drawing.Color.Black
        Me.line1.Location = New System.Drawing.Point(0, 80)
        Me.line1.Name = "line1"
        Me.line1.Size = New System.Drawing.Size(496, 1)
        Me.line1.TabIndex = 15
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(512, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.panelAbout, Me.picCheck, Me.panelChanges, Me.panelConfig, Me.panelObjects, Me.panelOptions})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(520, 344)
        Me.Name = "frmMain"
        Me.Text = "Barricade, ver. "
        Me.panelOptions.ResumeLayout(False)
        Me.panelObjects.ResumeLayout(False)
        Me.panelConfig.ResumeLayout(False)
        Me.panelFolders.ResumeLayout(False)
        Me.panelFiles.ResumeLayout(False)
        Me.panelChanges.ResumeLayout(False)
        Me.panelAbout.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
