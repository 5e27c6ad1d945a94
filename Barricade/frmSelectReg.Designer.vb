Partial Class frmSelectReg

   'Form overrides dispose to clean up the component list.
   Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
      If disposing Then
         If Not (components Is Nothing) Then
            components.Dispose()
         End If
      End If
      MyBase.Dispose(disposing)
   End Sub

   Friend WithEvents imgList As System.Windows.Forms.ImageList
   Friend WithEvents mnuContextRefresh As XPMenuItem

   'Required by the Windows Form Designer
   Private components As System.ComponentModel.IContainer

   Friend WithEvents mnuContext As System.Windows.Forms.ContextMenu
   Friend WithEvents panelButtons As System.Windows.Forms.Panel
   Friend WithEvents mnuContextExpand As XPMenuItem
   Friend WithEvents mnuContextCollapse As XPMenuItem
   Friend WithEvents tvMain As System.Windows.Forms.TreeView

   'NOTE: The following procedure is required by the Windows Form Designer
   'It can be modified using the Windows Form Designer.  
   'Do not modify it using the code editor.
   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container
      Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelectReg))
      Dim appReader As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
      Me.panelButtons = New System.Windows.Forms.Panel
      Me.cmdCancel = New System.Windows.Forms.Button
      Me.cmdOk = New System.Windows.Forms.Button
      Me.tvMain = New System.Windows.Forms.TreeView
      Me.mnuContext = New System.Windows.Forms.ContextMenu
      Me.mnuContextExpand = New XPMenuItem
      Me.mnuContextCollapse = New XPMenuItem
      Me.mnuContextLine1 = New XPMenuItem
      Me.mnuContextRefresh = New XPMenuItem
      Me.imgList = New System.Windows.Forms.ImageList(Me.components)
      Me.panelButtons.SuspendLayout()
      Me.SuspendLayout()
      '
      'panelButtons
      '
      Me.panelButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOk})
      Me.panelButtons.Location = New System.Drawing.Point(8, 360)
      Me.panelButtons.Name = "panelButtons"
      Me.panelButtons.Size = New System.Drawing.Size(360, 24)
      Me.panelButtons.TabIndex = 16
      '
      'cmdCancel
      '
      Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdCancel.Location = New System.Drawing.Point(184, 0)
      Me.cmdCancel.Name = "cmdCancel"
      Me.cmdCancel.Size = New System.Drawing.Size(128, 24)
      Me.cmdCancel.TabIndex = 16
      Me.cmdCancel.Text = "Отмена"
      '
      'cmdOk
      '
      Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
      Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.cmdOk.Location = New System.Drawing.Point(48, 0)
      Me.cmdOk.Name = "cmdOk"
      Me.cmdOk.Size = New System.Drawing.Size(128, 24)
      Me.cmdOk.TabIndex = 15
      Me.cmdOk.Text = "OK"
      '
      'tvMain
      '
      Me.tvMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                  Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
      Me.tvMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
      Me.tvMain.ContextMenu = Me.mnuContext
      Me.tvMain.HideSelection = False
      Me.tvMain.ImageList = Me.imgList
      Me.tvMain.Location = New System.Drawing.Point(8, 8)
      Me.tvMain.Name = "tvMain"
      Me.tvMain.Size = New System.Drawing.Size(360, 344)
      Me.tvMain.TabIndex = 17
      '
      'mnuContext
      '
      Me.mnuContext.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuContextExpand, Me.mnuContextCollapse, Me.mnuContextLine1, Me.mnuContextRefresh})
      '
      'mnuContextExpand
      '
      Me.mnuContextExpand.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
      Me.mnuContextExpand.Image = CType(resources.GetObject("mnuContextExpand.Image"), System.Drawing.Bitmap)
      Me.mnuContextExpand.Index = 0
      Me.mnuContextExpand.OwnerDraw = True
      Me.mnuContextExpand.Tag = Nothing
      Me.mnuContextExpand.Text = "Развернуть"
      '
      'mnuContextCollapse
      '
      Me.mnuContextCollapse.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
      Me.mnuContextCollapse.Image = CType(resources.GetObject("mnuContextCollapse.Image"), System.Drawing.Bitmap)
      Me.mnuContextCollapse.Index = 1
      Me.mnuContextCollapse.OwnerDraw = True
      Me.mnuContextCollapse.Tag = Nothing
      Me.mnuContextCollapse.Text = "Свернуть"
      '
      'mnuContextLine1
      '
      Me.mnuContextLine1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
      Me.mnuContextLine1.Index = 2
      Me.mnuContextLine1.OwnerDraw = True
      Me.mnuContextLine1.Tag = Nothing
      Me.mnuContextLine1.Text = "-"
      '
      'mnuContextRefresh
      '
      Me.mnuContextRefresh.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
      Me.mnuContextRefresh.Image = CType(resources.GetObject("mnuContextRefresh.Image"), System.Drawing.Bitmap)
      Me.mnuContextRefresh.Index = 3
      Me.mnuContextRefresh.OwnerDraw = True
      Me.mnuContextRefresh.Tag = Nothing
      Me.mnuContextRefresh.Text = "Обновить"
      '
      'imgList
      '
      Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
      Me.imgList.ImageSize = New System.Drawing.Size(16, 16)
      Me.imgList.ImageStream = CType(resources.GetObject("imgList.ImageStream"), System.Windows.Forms.ImageListStreamer)
      Me.imgList.TransparentColor = System.Drawing.Color.Transparent
      '
      'frmSelectReg
      '
      Me.AcceptButton = Me.cmdOk
      Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
      Me.CancelButton = Me.cmdCancel
      Me.ClientSize = New System.Drawing.Size(376, 389)
      Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.tvMain, Me.panelButtons})
      Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
      Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
      Me.MinimumSize = New System.Drawing.Size(384, 416)
      Me.Name = "frmSelectReg"
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = CType(appReader.GetValue("frmSelectReg.Text", GetType(System.String)), String)
      Me.panelButtons.ResumeLayout(False)
      Me.ResumeLayout(False)

   End Sub

   Friend WithEvents cmdOk As System.Windows.Forms.Button
   Friend WithEvents mnuContextLine1 As XPMenuItem
   Friend WithEvents cmdCancel As System.Windows.Forms.Button

End Class
