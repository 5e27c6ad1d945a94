Partial Public Class frmSelect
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
    Friend WithEvents lvMain As System.Windows.Forms.ListView
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ilistValue As System.Windows.Forms.ImageList
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents ilistReg As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim appSettings As System.Configuration.AppSettingsReader = New System.Configuration.AppSettingsReader
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSelect))
        Me.lvMain = New System.Windows.Forms.ListView
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.lblType = New System.Windows.Forms.Label
        Me.ilistReg = New System.Windows.Forms.ImageList(Me.components)
        Me.ilistValue = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'lvMain
        '
        Me.lvMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvMain.Enabled = False
        Me.lvMain.Location = New System.Drawing.Point(8, 32)
        Me.lvMain.MultiSelect = False
        Me.lvMain.Name = "lvMain"
        Me.lvMain.Size = New System.Drawing.Size(280, 248)
        Me.lvMain.TabIndex = 0
        Me.lvMain.View = System.Windows.Forms.View.List
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(152, 288)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(136, 24)
        Me.cmdCancel.TabIndex = 10
        Me.cmdCancel.Text = CType(appSettings.GetValue("cmdCancel.Text", GetType(System.String)), String)
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Location = New System.Drawing.Point(8, 288)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(136, 24)
        Me.cmdOk.TabIndex = 9
        Me.cmdOk.Text = CType(appSettings.GetValue("cmdOk.Text", GetType(System.String)), String)
        '
        'lblType
        '
        Me.lblType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblType.Location = New System.Drawing.Point(8, 8)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(280, 24)
        Me.lblType.TabIndex = 11
        Me.lblType.Text = "Label1"
        '
        'ilistReg
        '
        Me.ilistReg.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilistReg.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilistReg.ImageStream = CType(resources.GetObject("ilistReg.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilistReg.TransparentColor = System.Drawing.Color.Transparent
        '
        'ilistValue
        '
        Me.ilistValue.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ilistValue.ImageSize = New System.Drawing.Size(16, 16)
        Me.ilistValue.ImageStream = CType(resources.GetObject("ilistValue.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilistValue.TransparentColor = System.Drawing.Color.Transparent
        '
        'frmSelect
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(296, 317)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblType, Me.cmdCancel, Me.cmdOk, Me.lvMain})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.MinimumSize = New System.Drawing.Size(304, 344)
        Me.Name = "frmSelect"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = CType(appSettings.GetValue("frmSelect.Text", GetType(System.String)), String)
        Me.ResumeLayout(False)

    End Sub

End Class
