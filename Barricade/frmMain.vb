' Declares the main window's fields: the controls, menus, tray icons and timer built by the
' Windows Forms designer, and the state the form keeps between events. Every control field is
' WithEvents, so any method of this partial class may subscribe to its events with a Handles
' clause, and renaming a field breaks those clauses. The thread fields, configuration path,
' read-only flag, panel position, process and command-line constants are private, so only this
' class can reach them. Importing Microsoft.Win32.Registry brings the Registry class's shared
' members, such as CurrentUser and LocalMachine, into scope without qualification.
Imports Microsoft.Win32.Registry
Imports System.IO
Imports System.Threading
Imports Barricade.Monitor

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend scope lets other code in the same assembly reach these controls directly; the
    ''' designer rewrites this region, so hand edits here may be lost when the form is reopened in
    ''' the designer.
    ''' </summary>
    Friend WithEvents mnuContextImport As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextExport As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesCategory As Global.Barricade.XPMenuItem
    Friend WithEvents imgIcons As System.Windows.Forms.ImageList
    Friend WithEvents mnuContextChangesLine1 As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesLine2 As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesFile As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesFiles As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextLine1 As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesFolder As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesFolders As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesRegKey As Global.Barricade.XPMenuItem
    Friend WithEvents txtBugsFeats As System.Windows.Forms.TextBox
    Friend WithEvents mnuContextChangesRegKeys As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesRegValue As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesRegValues As Global.Barricade.XPMenuItem
    Friend WithEvents lblVerCaption As System.Windows.Forms.Label
    Friend WithEvents lnkWww As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuContextAdd As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextAddFile As Global.Barricade.XPMenuItem
    Friend WithEvents lblLngCaption As System.Windows.Forms.Label
    Friend WithEvents mnuContextAddFolder As Global.Barricade.XPMenuItem
    Friend WithEvents lblLngAuthor As System.Windows.Forms.Label
    Friend WithEvents mnuContextAddRegKey As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextAddRegValue As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextEdit As Global.Barricade.XPMenuItem
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents mnuContextDelete As Global.Barricade.XPMenuItem
    Friend WithEvents optObjects As System.Windows.Forms.RadioButton
    Friend WithEvents optCfg As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents panelObjects As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents panelConfig As System.Windows.Forms.Panel
    Friend WithEvents mnuTray As System.Windows.Forms.ContextMenu
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mainIconIdle As Barricade.Maniaque.Windows.Forms.NewNotifyIcon
    Friend WithEvents mainIconAlarm As Barricade.Maniaque.Windows.Forms.NewNotifyIcon
    Friend WithEvents mainIcon As Barricade.Maniaque.Windows.Forms.NewNotifyIcon
    Friend WithEvents line1 As System.Windows.Forms.Label
    Friend WithEvents mnuTrayLine1 As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayExit As Global.Barricade.XPMenuItem
    Friend WithEvents optChangedFiles As System.Windows.Forms.RadioButton
    Friend WithEvents panelOptions As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tvObj As System.Windows.Forms.TreeView
    Friend WithEvents tvChanges As System.Windows.Forms.TreeView
    Friend WithEvents panelChanges As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuTrayObj As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMon As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayLine2 As Global.Barricade.XPMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mnuTrayCfg As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMonStopAll As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMonStartAll As Global.Barricade.XPMenuItem
    Friend WithEvents lnkMail As System.Windows.Forms.LinkLabel
    Friend WithEvents mnuTrayMonLine1 As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMonFiles As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMonFolders As Global.Barricade.XPMenuItem
    Friend WithEvents panelAbout As System.Windows.Forms.Panel
    Friend WithEvents mnuTrayMonRegValues As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayMonRegKeys As Global.Barricade.XPMenuItem
    Friend WithEvents mnuTrayChanges As Global.Barricade.XPMenuItem
    Friend WithEvents optAbout As System.Windows.Forms.RadioButton
    Friend WithEvents mnuContextObj As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuContextChanges As System.Windows.Forms.ContextMenu
    Friend WithEvents chkScanFiles As System.Windows.Forms.CheckBox
    Friend WithEvents picCheck As System.Windows.Forms.PictureBox
    Friend WithEvents lblFileDelay As System.Windows.Forms.Label
    Friend WithEvents mnuContextChangesDel As Global.Barricade.XPMenuItem
    Friend WithEvents mnuContextChangesRefresh As Global.Barricade.XPMenuItem
    ''' <summary>
    ''' As a Windows Forms timer, tmrBaloon raises Tick on the UI thread, so a handler may touch
    ''' controls without marshaling; it does not fire until Enabled is set or Start is called.
    ''' </summary>
    Friend WithEvents tmrBaloon As System.Windows.Forms.Timer
    Friend WithEvents lblFilePriority As System.Windows.Forms.Label
    ''' <summary>
    ''' The delay boxes accept any text, so their value reaches code as a string that may be empty
    ''' or non-numeric and must be parsed before it is used as a number.
    ''' </summary>
    Friend WithEvents txtFileDelay As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A DomainUpDown offers a fixed list of items and exposes the choice as Text and SelectedItem;
    ''' SelectedIndex is -1 while nothing is chosen.
    ''' </summary>
    Friend WithEvents lstFilePriority As System.Windows.Forms.DomainUpDown
    Friend WithEvents mnuContextRefresh As Global.Barricade.XPMenuItem
    Friend WithEvents panelFiles As System.Windows.Forms.Panel
    Friend WithEvents chkFileAuto As System.Windows.Forms.CheckBox
    Friend WithEvents panelFolders As System.Windows.Forms.Panel
    Friend WithEvents cmdStopAll As System.Windows.Forms.Button
    Friend WithEvents cmdStartAll As System.Windows.Forms.Button
    Friend WithEvents chkMonitorAll As System.Windows.Forms.CheckBox
    Friend WithEvents chkFolderAuto As System.Windows.Forms.CheckBox
    Friend WithEvents lstFolderPriority As System.Windows.Forms.DomainUpDown
    Friend WithEvents lblFolderDelay As System.Windows.Forms.Label
    Friend WithEvents txtFolderDelay As System.Windows.Forms.TextBox
    Friend WithEvents chkScanFolders As System.Windows.Forms.CheckBox
    Friend WithEvents lblFolderPriority As System.Windows.Forms.Label
    Friend WithEvents mnuContextLine2 As Global.Barricade.XPMenuItem
#End Region

#Region " Variables "

    ''' <summary>
    ''' Each Thread field is Nothing until assigned; code running on these threads must not touch
    ''' the form's controls directly and has to go through Invoke or BeginInvoke, because Windows
    ''' Forms controls belong to the thread that created them.
    ''' </summary>
    Private objFileThread As Thread
    Private objFolderThread As Thread
    Private objRegValueThread As Thread
    Private objRegKeyThread As Thread
    ''' <summary>
    ''' strConfigFile starts as Nothing and blnCfgReadOnly as False until code assigns them.
    ''' </summary>
    Private strConfigFile As String
    Private blnCfgReadOnly As Boolean
    ''' <summary>
    ''' Point is a structure, so assigning it copies the X and Y values rather than sharing them;
    ''' its default is (0, 0).
    ''' </summary>
    Private objPanelPosition As Point
    ''' <summary>
    ''' Holds Nothing until assigned, so any use must come after that assignment.
    ''' </summary>
    Private CurrentProcess As Process

    ''' <summary>
    ''' All four constants begin with an asterisk; these first two have no trailing colon and stand
    ''' as whole flags.
    ''' </summary>
    Private Const CMD_AUTO As String = "*auto"
    Private Const CMD_RO As String = "*ro"
    ''' <summary>
    ''' These two end in a colon and can serve as prefixes: in an argument made of "*file:" followed
    ''' by text, that text starts at index 6, and after "*import:" it starts at index 8, the lengths
    ''' of the constants.
    ''' </summary>
    Private Const CMD_FILE As String = "*file:"
    Private Const CMD_IMPORT As String = "*import:"
    Private objCmd As CommandLineInfo

#End Region

End Class
