' Shows a modal picker and returns what the user chose. SelectRegItems and SelectValues fill
' lvMain with one row per entry, keeping the entry itself in Tag, then block on ShowDialog. They
' return objReturn only if the dialog closed with OK, and Nothing otherwise. cmdOk_Click builds
' objReturn from the checked rows when check boxes are on, or from the selected rows when they are
' off. Double-clicking a row in single-select mode goes through the same handler.
Partial Public Class frmSelect
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private x As Integer
    ''' <summary>
    ''' Filled by cmdOk_Click and read by the two Select functions once ShowDialog returns. It is
    ''' reset to Nothing on every OK click.
    ''' </summary>
    Private objReturn As ArrayList
    Public Enum sOptions
        soSingle
        soMulti
    End Enum
    Public Function SelectRegItems(ByVal objSelect As ArrayList, ByVal objOpt As sOptions) As ArrayList
        'Reset Selections
        lvMain.Items.Clear()
        lvMain.CheckBoxes = False
        lvMain.SmallImageList = ilistReg
        lblType.Text = "Выберите раздел реестра"
        'Add items to the list view
        If Not objSelect Is Nothing AndAlso objSelect.Count > 0 Then
            lvMain.Enabled = True
            Dim valSel As Object
            Dim objListItem As System.Windows.Forms.ListViewItem
            For Each valSel In objSelect
                ' Reads Name through late binding, so each entry must have a Name member that
                ' converts to String, or this line fails at run time.
                objListItem = New System.Windows.Forms.ListViewItem(CType(valSel.Name, String))
                objListItem.ImageIndex = 0
                objListItem.Tag = valSel
                lvMain.Items.Add(objListItem)
            Next
        End If
        ' Blocks until cmdOk_Click sets DialogResult or the form is closed another way.
        ShowDialog()
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Return objReturn
        Else
            Return Nothing
        End If
    End Function
    Public Function SelectValues(ByVal objSelect As ArrayList, ByVal objOpt As sOptions) As ArrayList
        'Reset Selections
        lvMain.Items.Clear()
        lvMain.CheckBoxes = False
        lvMain.SmallImageList = ilistValue
        lblType.Text = "Вы можете выбрать один элемент"
        'Add items to the list view
        If Not objSelect Is Nothing AndAlso objSelect.Count > 0 Then
            lvMain.Enabled = True
            Dim valSel As Object
            Dim objListItem As System.Windows.Forms.ListViewItem
            For Each valSel In objSelect
                ' Each entry must convert to String for its label, while Tag keeps the original
                ' object for the result.
                objListItem = New System.Windows.Forms.ListViewItem(CType(valSel, String))
                objListItem.ImageIndex = 0
                objListItem.Tag = valSel
                lvMain.Items.Add(objListItem)
            Next
        End If
        ShowDialog()
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            Return objReturn
        Else
            Return Nothing
        End If
    End Function

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        objReturn = Nothing
        ' With an empty list, OK closes the dialog but leaves objReturn as Nothing, so callers get
        ' Nothing just as they would on cancel.
        If lvMain.Items.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Leaves DialogResult unset, so the dialog stays open until something is picked.
            If lvMain.SelectedItems.Count = 0 And lvMain.CheckedItems.Count = 0 Then
                MsgBox(objLocal.strNothingSelected)
            Else
                Dim objSel As System.Windows.Forms.ListViewItem
                objReturn = New ArrayList
                ' For example, with check boxes on, two checked rows give a two-element result no
                ' matter which row is highlighted.
                If lvMain.CheckBoxes Then
                    For Each objSel In lvMain.CheckedItems
                        objReturn.Add(objSel.Tag)
                    Next
                Else
                    For Each objSel In lvMain.SelectedItems
                        objReturn.Add(objSel.Tag)
                    Next
                End If
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        End If
    End Sub

    Private Sub lvMain_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvMain.DoubleClick
        If lvMain.SelectedItems.Count = 0 Then Exit Sub
        ' In multi-select mode a double-click does not commit, so the user has to press OK.
        If lvMain.MultiSelect = True Then Exit Sub
        cmdOk_Click(New Object, New EventArgs())
    End Sub

    Private Sub frmSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub lvMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvMain.SelectedIndexChanged

    End Sub
End Class
