Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Threading
Imports System.Management

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Main must run on a single-threaded apartment thread, as Windows Forms needs for COM-based
    ''' features such as the clipboard, drag and drop and the file dialogs that import and export
    ''' use. Application.Run pumps messages until this form closes, and the process ends when Main
    ''' returns, so closing frmMain ends the watchdog.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmMain)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Config = New clsCfg
        objLocal = New BarricadeLocalize(Nothing)
        CurrentProcess = Process.GetCurrentProcess
        ' Just below the option buttons, with the same 8-pixel margins as the designer's panelAbout.
        objPanelPosition = New Point(8, 80)
        strConfigFile = Application.StartupPath & "\Barricade.cfg"
    End Sub

    ''' <summary>
    ''' disposing is True only on an explicit Dispose call. Owned components are released only then,
    ''' because from a finalizer they may already have been finalized.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when the form owns no container components, and this check
            ' prevents a null reference.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs whether or not disposing is set, so the form's window handle and
        ' child controls are always released.
        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
