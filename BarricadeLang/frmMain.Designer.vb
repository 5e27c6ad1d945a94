<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents lblNewLanguage As System.Windows.Forms.Label
    Friend WithEvents lblLangInfo As System.Windows.Forms.Label
    Friend WithEvents lblCurrentLanguage As System.Windows.Forms.Label
    Friend WithEvents panelButtons As System.Windows.Forms.Panel
    Friend WithEvents cboNewLang As System.Windows.Forms.ComboBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents txtLang As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.panelButtons = New System.Windows.Forms.Panel
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOk = New System.Windows.Forms.Button
        Me.lblCurrentLanguage = New System.Windows.Forms.Label
        Me.txtLang = New System.Windows.Forms.TextBox
        Me.lblNewLanguage = New System.Windows.Forms.Label
        Me.cboNewLang = New System.Windows.Forms.ComboBox
        Me.lblLangInfo = New System.Windows.Forms.Label
        Me.panelButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelButtons
        '
        Me.panelButtons.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelButtons.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdCancel, Me.cmdOk})
        Me.panelButtons.Location = New System.Drawing.Point(8, 160)
        Me.panelButtons.Name = "panelButtons"
        Me.panelButtons.Size = New System.Drawing.Size(264, 24)
        Me.panelButtons.TabIndex = 16
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancel.Location = New System.Drawing.Point(136, 0)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(128, 24)
        Me.cmdCancel.TabIndex = 16
        Me.cmdCancel.Text = "Отмена"
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdOk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(128, 24)
        Me.cmdOk.TabIndex = 15
        Me.cmdOk.Text = "OK"
        '
        'lblCurrentLanguage
        '
        Me.lblCurrentLanguage.Location = New System.Drawing.Point(8, 8)
        Me.lblCurrentLanguage.Name = "lblCurrentLanguage"
        Me.lblCurrentLanguage.Size = New System.Drawing.Size(264, 16)
        Me.lblCurrentLanguage.TabIndex = 17
        Me.lblCurrentLanguage.Text = "Выбранный язык:"
        '
        'txtLang
        '
        Me.txtLang.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLang.Location = New System.Drawing.Point(8, 24)
        Me.txtLang.Name = "txtLang"
        Me.txtLang.ReadOnly = True
        Me.txtLang.Size = New System.Drawing.Size(264, 21)
        Me.txtLang.TabIndex = 18
        Me.txtLang.Text = ""
        '
        'lblNewLanguage
        '
        Me.lblNewLanguage.Location = New System.Drawing.Point(8, 56)
        Me.lblNewLanguage.Name = "lblNewLanguage"
        Me.lblNewLanguage.Size = New System.Drawing.Size(264, 32)
        Me.lblNewLanguage.TabIndex = 19
        Me.lblNewLanguage.Text = "Выберите новый язык из списка:"
        '
        'cboNewLang
        '
        Me.cboNewLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewLang.Location = New System.Drawing.Point(8, 88)
        Me.cboNewLang.Name = "cboNewLang"
        Me.cboNewLang.Size = New System.Drawing.Size(264, 21)
        Me.cboNewLang.TabIndex = 20
        '
        'lblLangInfo
        '
        Me.lblLangInfo.Location = New System.Drawing.Point(8, 120)
        Me.lblLangInfo.Name = "lblLangInfo"
        Me.lblLangInfo.Size = New System.Drawing.Size(264, 32)
        Me.lblLangInfo.TabIndex = 21
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(280, 189)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblLangInfo, Me.cboNewLang, Me.lblNewLanguage, Me.txtLang, Me.lblCurrentLanguage, Me.panelButtons})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Выбор языка Barricade"
        Me.panelButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
