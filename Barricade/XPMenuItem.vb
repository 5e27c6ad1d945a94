Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D

''' <summary>
''' Owner-drawn menu item. Drop-down items get a 24-pixel side bar holding a 16x16 icon, text
''' starting 32 pixels in, and the shortcut right-aligned. Items placed directly in a MainMenu are
''' drawn without the side bar or icon.
''' </summary>
Public Class XPMenuItem
    Inherits MenuItem

    Public Sub New()
        Me.New("", Nothing, Nothing, System.Windows.Forms.Shortcut.None)
    End Sub

    Public Sub New(ByVal MenuItemText As String, ByVal MenuItemImage As Image, ByVal onClick As EventHandler, ByVal objShortcut As Shortcut)
        MyBase.New(MenuItemText, onClick, objShortcut)
        ' Without OwnerDraw, OnMeasureItem and OnDrawItem below are never called.
        Me.OwnerDraw = True
        Me.Image = MenuItemImage
        ' Defaults to the system menu font. Measuring uses this Font, so change it before the menu
        ' is shown.
        Me.Font = SystemInformation.MenuFont
    End Sub

    ' ShowShortcut property
    '
    ' Đã có sẵn rồi
    '
    '' Image property
    <Category("Appearance"), _
    Description("Иконка для боковой части меню."), _
    DefaultValue(GetType(Image), "None")> _
    Public Property Image() As Image
        Get
            Return objImage
        End Get

        Set(ByVal Value As Image)
            objImage = Value
        End Set
    End Property
    Private objImage As Image

    ' Font property
    <Description("Шрифт элемента меню."), Category("Appearance")> _
    Public Property Font() As Font
        Get
            Return objFont
        End Get
        Set(ByVal Value As Font)
            objFont = Value
        End Set
    End Property
    Private objFont As Font

    ' WindowMenu property
    Private ReadOnly Property WindowMenu() As Boolean
        Get
            ' True only when the direct parent is a MainMenu, meaning a top-level menu bar item.
            Return TypeOf (Me.Parent) Is MainMenu
        End Get
    End Property

    ' Width property
    Public ReadOnly Property Width() As Integer
        Get
            ' Width and Height hold the last measured size and stay 0 until OnMeasureItem has run.
            Return intWidth
        End Get
    End Property
    Private intWidth As Integer

    ' Height property
    Public ReadOnly Property Height() As Integer
        Get
            Return intHeight
        End Get
    End Property
    Private intHeight As Integer

    ' Tag property
    <Description("Дополнительная информация."), Category("Misc")> _
    Public Property Tag() As Object
        Get
            Return objTag
        End Get
        Set(ByVal Value As Object)
            objTag = Value
        End Set
    End Property
    Private objTag As Object

    ' OnMeasureItem event
    Protected Overrides Sub OnMeasureItem(ByVal e As System.Windows.Forms.MeasureItemEventArgs)
        ' Tạo định dạng chuỗi
        Dim format As New StringFormat()
        format.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Hide
        ' Tạo chuỗi thông tin
        Dim sText As String = Me.JoinItemText.Replace(ChrW(2), "  ")
        Select Case sText
            ' Vẽ dấu phân cách
            Case "-"
                ' Separator rows are 3 pixels tall, and their line is drawn at Y + 1.
                e.ItemHeight = 3
                ' Vẽ một menu bình thường
            Case Else
                ' Tính toán kích thước menu
                e.ItemHeight = CInt(e.Graphics.MeasureString(sText, Font, _
                  New SizeF(), format).Height)
                ' A minimum of 22 pixels leaves room for the 16-pixel icon with margins.
                If e.ItemHeight < 22 Then e.ItemHeight = 22
                e.ItemWidth = CInt(e.Graphics.MeasureString(sText, Font, _
                  New SizeF(), format).Width) + 2
                ' Drop-down items add 44 pixels for the side bar and text indent; menu-bar items
                ' have neither.
                If Not Me.WindowMenu Then e.ItemWidth += 44
        End Select
        Me.intHeight = e.ItemHeight
        Me.intWidth = e.ItemWidth
        format.Dispose()
    End Sub

    ' OnDrawItem event
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawItemEventArgs)
        MyBase.OnDrawItem(e)
        ' Pencil for grey divider line
        Dim linePen As Pen = SystemPens.GrayText
        ' Clear our menu background
        Me.ClearBackGround(e)
        ' Draw a standard menu
        If Me.WindowMenu Then
            Me.DrawHiLite(e)
            Me.DrawText(e)
        Else
            ' Text "-" marks a separator row: the side bar plus a gray line starting at X + 32,
            ' past the icon column.
            Select Case Me.Text
                ' Draw a divider line
                Case "-"
                    Me.DrawSideBar(e)
                    e.Graphics.DrawLine(linePen, e.Bounds.X + 32, e.Bounds.Y + 1, e.Bounds.Right, e.Bounds.Y + 1)
                    ' Draw a standard menu
                Case Else
                    ' Draw sidebar
                    Me.DrawSideBar(e)
                    ' Draw the HiLite bar and frame
                    Me.DrawHiLite(e)
                    ' Draw text
                    Me.DrawText(e)
                    ' Draw the image
                    If Not Me.Image Is Nothing Then
                        ' Draws a 16x16 copy of the image with Aqua pixels made transparent, so
                        ' icons should use Aqua as their background. The copy is disposed below,
                        ' and Image itself is not changed.
                        Dim bmp As New Bitmap(Me.Image, 16, 16)
                        Dim trans As Color = Color.Aqua
                        bmp.MakeTransparent(trans)
                        If e.State And DrawItemState.Disabled Then
                            ' Centres the 16-pixel icon vertically with top = Y + Height \ 2 - 8.
                            ' For example, a 22-pixel row at Y = 0 gives a top of 3.
                            ControlPaint.DrawImageDisabled(e.Graphics, bmp, e.Bounds.X + 4, e.Bounds.Y + e.Bounds.Height \ 2 - 8, SystemColors.GrayText)
                        Else
                            If e.State And DrawItemState.Selected Then
                                ' A selected icon is drawn raised: a ControlDark shadow one pixel
                                ' right and down of the normal spot, then the icon one pixel up
                                ' and left.
                                Dim cBmp As New Bitmap(bmp)
                                Dim x As Integer
                                Dim y As Integer
                                ' The bounds 0 to 15 depend on bmp being exactly 16x16.
                                For x = 0 To 15
                                    For y = 0 To 15
                                        Dim cTest As Color = cBmp.GetPixel(x, y)
                                        ' Pixels with alpha 0, including the former Aqua ones,
                                        ' stay transparent in the shadow.
                                        If cTest.A <> 0 Then
                                            cBmp.SetPixel(x, y, SystemColors.ControlDark)
                                        End If
                                    Next
                                Next
                                ' The shadow must be drawn first so the icon covers it.
                                e.Graphics.DrawImage(cBmp, New Rectangle(e.Bounds.X + 5, e.Bounds.Y + e.Bounds.Height \ 2 - 7, 16, 16), 0, 0, 16, 16, GraphicsUnit.Pixel)
                                e.Graphics.DrawImage(bmp, New Rectangle(e.Bounds.X + 3, e.Bounds.Y + e.Bounds.Height \ 2 - 9, 16, 16), 0, 0, 16, 16, GraphicsUnit.Pixel)
                                cBmp.Dispose()
                            Else
                                e.Graphics.DrawImage(bmp, New Rectangle(e.Bounds.X + 4, e.Bounds.Y + e.Bounds.Height \ 2 - 8, 16, 16), 0, 0, 16, 16, GraphicsUnit.Pixel)
                            End If
                        End If
                        bmp.Dispose()
                    End If
            End Select
        End If
    End Sub

    ' Очищает задний фон
    Private Sub ClearBackGround(ByVal e As DrawItemEventArgs)
        ' Кисть для закрашивания заднего фона
        Dim clearBrush As New SolidBrush(Color.White)
        ' Прямоугольник для закрашивания заднего фона
        Dim clearRect As New Rectangle(e.Bounds.X + 24, e.Bounds.Y, _
          e.Bounds.Width - 24, e.Bounds.Height)
        ' В случае вызова подменю от главного меню, кисть
        ' и прямоугольник имеют другие параметры
        If Me.WindowMenu Then
            ' Top-level items fill the full width with the Control colour. Drop-down items leave
            ' the left 24 pixels for DrawSideBar.
            clearBrush.Dispose()
            clearBrush = CType(SystemBrushes.Control, SolidBrush)
            clearRect.X -= 24
            clearRect.Width += 24
        End If
        e.Graphics.FillRectangle(clearBrush, clearRect)
        ' The system brush is shared and stays; only the brush made here is disposed.
        If Not Me.WindowMenu Then clearBrush.Dispose()
    End Sub

    ' Рисует боковую полосу меню
    Private Sub DrawSideBar(ByVal e As DrawItemEventArgs)
        ' Цвет полосы
        Dim sideBrush As New SolidBrush(Color.FromArgb(255, 219, 216, 209))
        ' The 24-pixel width matches the strip that ClearBackGround leaves unpainted.
        e.Graphics.FillRectangle(sideBrush, _
           New Rectangle(e.Bounds.X, e.Bounds.Y, 24, e.Bounds.Height))
        sideBrush.Dispose()
    End Sub

    ' Рисует выделенный элемент меню
    Private Sub DrawHiLite(ByVal e As DrawItemEventArgs)
        ' Кисть для закраски подсвеченного пункта меню
        Dim hiliteBrush As Brush = New SolidBrush(Color.FromArgb(255, 182, 189, 210))
        ' Карандаш для обводки рамкой выделенного пункта меню
        Dim hilitePen As Pen = New Pen(Color.FromArgb(255, 10, 36, 106), 1)
        ' Проверяем при помощи побитового И и ИЛИ три вида подсветки
        If (e.State And DrawItemState.Disabled) = 0 AndAlso _
           ((e.State And DrawItemState.Selected) <> 0 Or _
           (e.State And DrawItemState.HotLight) <> 0) Then
            ' Закрашивание выделенного пункта меню
            e.Graphics.FillRectangle(hiliteBrush, New Rectangle(e.Bounds.X, _
               e.Bounds.Y, e.Bounds.Width, e.Bounds.Height))
            ' Рисуем рамку
            e.Graphics.DrawRectangle(hilitePen, New Rectangle(e.Bounds.X, _
               e.Bounds.Y, e.Bounds.Width - 1, e.Bounds.Height - 1))
        End If
        hiliteBrush.Dispose()
        hilitePen.Dispose()
    End Sub

    ' Рисует текст меню
    Private Sub DrawText(ByVal e As DrawItemEventArgs)
        ' Прямоугольник вывода текста
        Dim rect As RectangleF = New RectangleF(e.Bounds.X + 32, e.Bounds.Top, e.Bounds.Width - 48, e.Bounds.Height)
        ' Кисть для рисования текста
        Dim textBrush As Brush = SystemBrushes.ControlText
        ' Добавляем дополнительную информацию
        Dim menuStrings() As String = Split(Me.JoinItemText, ChrW(2))
        ' Формат строк
        Dim strFormat As StringFormat = _
           New StringFormat(StringFormatFlags.NoWrap)
        strFormat.LineAlignment = StringAlignment.Center
        ' Show underlines the character after "&". Measuring used Hide, so the ampersand is not
        ' counted in the width.
        strFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
        ' Рисуем строку меню выделенным текстом
        If Me.WindowMenu Then
            ' Menu-bar items start their text 8 pixels in, since they have no side bar.
            rect = New RectangleF(e.Bounds.X + 8, _
            e.Bounds.Y, e.Bounds.Width - 8, e.Bounds.Height)
        End If
        ' Рисуем текст заголовка
        If (e.State And DrawItemState.Selected Or _
           e.State And DrawItemState.HotLight) Then
            textBrush = SystemBrushes.WindowText
        End If
        ' Проверяем, чтобы текст был светло-серым в случае неактивного меню
        If e.State And DrawItemState.Disabled Then
            ' This check comes after the highlight check, so a disabled item stays light even when
            ' selected.
            textBrush = SystemBrushes.FromSystemColor( _
               SystemColors.ControlLight)
        End If
        ' menuStrings(0) is the item text. menuStrings(1), when present, is the shortcut, drawn
        ' right-aligned in the same rectangle.
        e.Graphics.DrawString(menuStrings(0), Me.Font, textBrush, rect, strFormat)
        ' В случае если задана горячая клавиша меню
        ' или ярлык для запуска - рисуем его
        If UBound(menuStrings) = 1 Then
            ' Вывод строки сочетаний клавиш выравниваем по правой сторон
            strFormat.Alignment = StringAlignment.Far
            e.Graphics.DrawString(menuStrings(1), Me.Font, textBrush, rect, strFormat)
        End If
        ' Освобождаем ресурсы
        strFormat.Dispose()
        menuStrings = Nothing
    End Sub

    ' Собираем строку текста меню
    Private Function JoinItemText() As String
        ' Текст меню
        Dim strText As String = Me.Text
        ' Сочетание клавиш
        If Me.ShowShortcut And (Not Me.Shortcut = System.Windows.Forms.Shortcut.None) Then
            ' Shortcut values map onto Keys, so the Keys converter gives the display text, such as
            ' "Ctrl+O".
            Dim key As Keys = CType(Me.Shortcut, Keys)
            ' ChrW(2) must not appear in the menu text itself. Otherwise DrawText splits it into
            ' more than two parts and the shortcut is not drawn.
            strText = String.Join(ChrW(2), New String() {strText, _
              TypeDescriptor.GetConverter(GetType(Keys)).ConvertToString(key)})
        End If
        Return strText
    End Function

End Class
