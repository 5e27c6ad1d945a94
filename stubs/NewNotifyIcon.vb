' Stand-in for the outside tray icon component with balloon tips, which no file and no registry
' holds. Only the members that Barricade calls are here, and each hands its work on to
' System.Windows.Forms.NotifyIcon.
Imports System.ComponentModel

Namespace Maniaque.Windows.Forms

    Public Class NewNotifyIcon
        Inherits Component

        Public Enum EBalloonIcon
            Info
            [Error]
        End Enum

        Private WithEvents objIcon As New NotifyIcon
        Private strText As String = ""

        Public Event DoubleClick As EventHandler
        Public Event MouseDown As MouseEventHandler

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Icon() As Icon
            Get
                Return objIcon.Icon
            End Get
            Set(ByVal Value As Icon)
                objIcon.Icon = Value
            End Set
        End Property

        ''' <summary>
        ''' Keeps the whole text that was set, while the tooltip shows as much of it as
        ''' NotifyIcon takes (63 characters).
        ''' </summary>
        Public Property Text() As String
            Get
                Return strText
            End Get
            Set(ByVal Value As String)
                strText = Value
                objIcon.Text = Left(Value, 63)
            End Set
        End Property

        Public Property ContextMenu() As ContextMenu
            Get
                Return objIcon.ContextMenu
            End Get
            Set(ByVal Value As ContextMenu)
                objIcon.ContextMenu = Value
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return objIcon.Visible
            End Get
            Set(ByVal Value As Boolean)
                objIcon.Visible = Value
            End Set
        End Property

        Public Sub ShowBalloon(ByVal objIconType As EBalloonIcon, ByVal strBalloonText As String, ByVal strTitle As String, ByVal intTimeout As Integer)
            If objIconType = EBalloonIcon.Error Then
                objIcon.ShowBalloonTip(intTimeout, strTitle, strBalloonText, ToolTipIcon.Error)
            Else
                objIcon.ShowBalloonTip(intTimeout, strTitle, strBalloonText, ToolTipIcon.Info)
            End If
        End Sub

        Private Sub objIcon_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles objIcon.DoubleClick
            RaiseEvent DoubleClick(Me, e)
        End Sub

        Private Sub objIcon_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles objIcon.MouseDown
            RaiseEvent MouseDown(Me, e)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then objIcon.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
