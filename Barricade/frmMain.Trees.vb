' Manages the two category trees on the main form, tvObj for configured items and tvChanges for
' detected changes, plus the option buttons that switch between the form's four panels. Each tree
' has four roots in a fixed order: 0 files, 1 folders, 2 registry values and 3 registry keys. That
' index also serves as each node's image index. Change reports go through ShowChanges onto the
' form's thread, then AddToTv or RemoveFromTv, which use ItemsEq to find matching nodes.
' HaveChanges then drives the alert, and the balloon timer builds its text with GetChangesString.
' FillList reloads tvObj from Config and only appends, so callers clear the roots first.
Imports Barricade.mdlMain

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Structure CommandLineInfo
        Public Autorun As Boolean
        Public Ro As Boolean
        Public ConfigFile As String
        Public ImportFile As String
    End Structure

    ''' <summary>
    ''' Matches the signature of TreeNodeCollection.Add(TreeNode), which returns the new index, so
    ''' AddToTv can pass a root's Add method through Invoke.
    ''' </summary>
    Public Delegate Function NodesAddDelegate(ByVal node As TreeNode) As Integer

    ''' <summary>
    ''' Walks the four roots of tvChanges in category order and writes one line per node: the
    ''' localized category label, then the tagged item's Name, which is resolved late because Tag is
    ''' an Object. For example, a changed file named a.txt with nothing else changed gives the
    ''' header, a blank line, then one line with the file label, ": a.txt" and a line break.
    ''' </summary>
    Public Function GetChangesString()
        Dim objNode As TreeNode
        Dim strResult As String = objLocal.strChangesFound & vbCrLf & vbCrLf

        ' The Count checks only skip empty roots, because a For Each over an empty collection
        ' would add nothing anyway.
        If Me.tvChanges.Nodes(0).Nodes.Count > 0 Then
            For Each objNode In Me.tvChanges.Nodes(0).Nodes
                strResult += objLocal.strFile & ": " & objNode.Tag.Name & vbCrLf
            Next
        End If

        If Me.tvChanges.Nodes(1).Nodes.Count > 0 Then
            For Each objNode In Me.tvChanges.Nodes(1).Nodes
                strResult += objLocal.strFolder & ": " & objNode.Tag.Name & vbCrLf
            Next
        End If

        If Me.tvChanges.Nodes(2).Nodes.Count > 0 Then
            For Each objNode In Me.tvChanges.Nodes(2).Nodes
                strResult += objLocal.strRegValue & ": " & objNode.Tag.Name & vbCrLf
            Next
        End If

        If Me.tvChanges.Nodes(3).Nodes.Count > 0 Then
            For Each objNode In Me.tvChanges.Nodes(3).Nodes
                strResult += objLocal.strRegKey & ": " & objNode.Tag.Name & vbCrLf
            Next
        End If

        Return strResult
    End Function

    ''' <summary>
    ''' The index of the item's category root, in the same 0 to 3 order that FillList uses.
    ''' </summary>
    Private Function CategoryIndex(ByVal objItem As Object) As Integer
        If TypeOf (objItem) Is BarricadeItemFile Then
            Return 0
        ElseIf TypeOf (objItem) Is BarricadeItemFolder Then
            Return 1
        ElseIf TypeOf (objItem) Is BarricadeItemRegValue Then
            Return 2
        ElseIf TypeOf (objItem) Is BarricadeItemRegKey Then
            Return 3
        End If
    End Function

    ''' <summary>
    ''' Only the first matching node is removed.
    ''' </summary>
    Public Sub RemoveFromTv(ByVal objTv As TreeView, ByVal objItem As Object)
        Dim intIndex As Integer = CategoryIndex(objItem)

        Dim objNode As TreeNode
        ' Matching uses ItemsEq, so names and paths compare without regard to case. Exit For also
        ' stops the enumeration right after Remove changes the collection being walked.
        For Each objNode In objTv.Nodes(intIndex).Nodes
            If ItemsEq(objNode.Tag, objItem) Then
                objNode.Remove()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the item under its category root unless an equal node is already there. The add is
    ''' handed to the tree's own thread.
    ''' </summary>
    Public Sub AddToTv(ByVal objTv As TreeView, ByVal objItem As Object)
        Dim intIndex As Integer = CategoryIndex(objItem)

        Dim objNode As TreeNode
        ' Uses the same equality as RemoveFromTv, so a repeated report of the same change leaves a
        ' single node.
        For Each objNode In objTv.Nodes(intIndex).Nodes
            If ItemsEq(objNode.Tag, objItem) Then Exit Sub
        Next

        ' The image index equals the root index, so the image list order must follow the root
        ' order.
        objNode = New TreeNode(objItem.Name)
        objNode.ImageIndex = intIndex
        objNode.SelectedImageIndex = intIndex
        objNode.Tag = objItem

        ' Invoke runs the bound Nodes.Add on the tree's thread and waits for it to finish, and the
        ' returned index is dropped. ShowChanges has already moved onto that thread, so its calls
        ' run straight through.
        objTv.Invoke(New NodesAddDelegate(AddressOf objTv.Nodes(intIndex).Nodes.Add), New Object() {objNode})
    End Sub

#Region "Handlers"
    Private Sub tvObj_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles tvObj.Click, tvChanges.Click
        Dim ctlTv As TreeView

        ctlTv = sender

        ' Turns the screen mouse position into tree coordinates and selects the node under it. On
        ' empty space GetNodeAt gives Nothing, which clears the selection, so later handlers that
        ' read SelectedNode see what was actually clicked.
        ctlTv.SelectedNode = ctlTv.GetNodeAt(ctlTv.PointToClient(Control.MousePosition))
    End Sub

    ''' <summary>
    ''' Each option handler calls this first, so only the panel of a checked option is shown again.
    ''' </summary>
    Private Sub HidePanels()
        Me.panelObjects.Visible = False
        Me.panelChanges.Visible = False
        Me.panelConfig.Visible = False
        Me.panelAbout.Visible = False
    End Sub

    Private Sub optObjects_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optObjects.CheckedChanged
        Dim ctlRadioButton As RadioButton = sender

        HidePanels()
        If ctlRadioButton.Checked Then
            ' The panel fills the client area less 16 pixels of width and less the option row plus
            ' 24 pixels of height. For example, a 600 by 400 client area with 24-pixel option
            ' buttons gives 584 by 352. All four handlers measure with optObjects.Height, so the
            ' panels come out the same size at the shared objPanelPosition.
            Me.panelObjects.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (24 + Me.optObjects.Height))
            Me.panelObjects.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right

            Me.panelObjects.Location = objPanelPosition

            Me.panelObjects.Visible = True
            ' The checked option gets the lighter back colour, and the option losing its check
            ' goes back to the normal control colour.
            ctlRadioButton.BackColor = SystemColors.ControlLightLight
        Else
            ctlRadioButton.BackColor = SystemColors.Control
        End If

        Me.tvObj.Focus()
    End Sub

    Private Sub optCfg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optCfg.CheckedChanged
        Dim ctlRadioButton As RadioButton = sender

        HidePanels()
        If ctlRadioButton.Checked Then
            ' This handler sets no Anchor, so the config panel keeps whatever anchoring it already
            ' has.
            Me.panelConfig.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (24 + Me.optObjects.Height))
            Me.panelConfig.Location = objPanelPosition
            Me.panelConfig.Visible = True
            ctlRadioButton.BackColor = SystemColors.ControlLightLight
        Else
            ctlRadioButton.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub optChangedFiles_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optChangedFiles.CheckedChanged
        Dim ctlRadioButton As RadioButton = sender

        HidePanels()
        If ctlRadioButton.Checked Then
            Me.panelChanges.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (24 + Me.optObjects.Height))
            Me.panelChanges.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            Me.panelChanges.Location = objPanelPosition
            Me.panelChanges.Visible = True
            ctlRadioButton.BackColor = SystemColors.ControlLightLight
        Else
            ctlRadioButton.BackColor = SystemColors.Control
        End If
        Me.tvChanges.Focus()
    End Sub

    Private Sub optAbout_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optAbout.CheckedChanged
        Dim ctlRadioButton As RadioButton = sender

        HidePanels()
        If ctlRadioButton.Checked Then
            Me.panelAbout.Size = New Size(ClientSize.Width - 16, ClientSize.Height - (24 + Me.optObjects.Height))
            Me.panelAbout.Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            Me.panelAbout.Location = objPanelPosition
            Me.panelAbout.Visible = True
            ctlRadioButton.BackColor = SystemColors.ControlLightLight
        Else
            ctlRadioButton.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub panelConfig_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles panelConfig.VisibleChanged
    End Sub

    ''' <summary>
    ''' Colours each of the three check boxes green when checked and red when not, on every change
    ''' of state.
    ''' </summary>
    Public Sub ColorCheckBoxHandler(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles chkScanFiles.CheckedChanged, chkScanFolders.CheckedChanged, chkMonitorAll.CheckedChanged
        Dim chkBox As CheckBox

        chkBox = sender

        If chkBox.Checked Then
            chkBox.BackColor = Color.Green
        Else
            chkBox.BackColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' True as soon as any root of tvChanges has a child node.
    ''' </summary>
    Public Function HaveChanges() As Boolean
        Dim nodeNode As TreeNode

        For Each nodeNode In Me.tvChanges.Nodes
            ' The Integer Count converts to Boolean, so any nonzero count counts as True.
            If nodeNode.Nodes.Count Then
                Return True
            End If
        Next

        Return False
    End Function

#End Region

    ''' <summary>
    ''' Picks the comparison from the first item's type and casts the second item to that same type.
    ''' If the types differ, or a compared string is Nothing, the exception is caught and the result
    ''' is False. Strings compare lowercased, while hives compare exactly. Registry values also
    ''' compare ValueName, so two values under the same key stay distinct. A first item of none of
    ''' the four types returns the default, False.
    ''' </summary>
    Private Function ItemsEq(ByVal objItem1 As Object, ByVal objItem2 As Object) As Boolean
        Try
            If TypeOf (objItem1) Is BarricadeItemFile Then
                Dim objFile1 As BarricadeItemFile = objItem1
                Dim objFile2 As BarricadeItemFile = objItem2
                Dim blnName As Boolean = objFile1.Name.ToLower = objFile2.Name.ToLower
                Dim blnPath As Boolean = objFile1.Path.ToLower = objFile2.Path.ToLower
                Return (blnName And blnPath)
            ElseIf TypeOf (objItem1) Is BarricadeItemFolder Then
                Dim objFolder1 As BarricadeItemFolder = objItem1
                Dim objFolder2 As BarricadeItemFolder = objItem2
                Dim blnName As Boolean = objFolder1.Name.ToLower = objFolder2.Name.ToLower
                Dim blnPath As Boolean = objFolder1.Path.ToLower = objFolder2.Path.ToLower
                Return (blnName And blnPath)

            ElseIf TypeOf (objItem1) Is BarricadeItemRegValue Then
                Dim objRegValue1 As BarricadeItemRegValue = objItem1
                Dim objRegValue2 As BarricadeItemRegValue = objItem2
                Dim blnName As Boolean = objRegValue1.Name.ToLower = objRegValue2.Name.ToLower
                Dim blnPath As Boolean = objRegValue1.Path.ToLower = objRegValue2.Path.ToLower
                Dim blnValueName As Boolean = objRegValue1.ValueName.ToLower = objRegValue2.ValueName.ToLower
                Dim blnRegHive As Boolean = objRegValue1.RegHive = objRegValue2.RegHive
                Return (blnName And blnPath And blnValueName And blnRegHive)
            ElseIf TypeOf (objItem1) Is BarricadeItemRegKey Then
                Dim objRegKey1 As BarricadeItemRegKey = objItem1
                Dim objRegKey2 As BarricadeItemRegKey = objItem2
                Dim blnName As Boolean = objRegKey1.Name.ToLower = objRegKey2.Name.ToLower
                Dim blnPath As Boolean = objRegKey1.Path.ToLower = objRegKey2.Path.ToLower
                Dim blnRegHive As Boolean = objRegKey1.RegHive = objRegKey2.RegHive
                Return (blnName And blnPath And blnRegHive)
            End If
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds one node per item in Config's four collections under the tvObj root for that category.
    ''' It never clears the roots, so calling it twice without clearing duplicates every node.
    ''' </summary>
    Public Function FillList()
        Dim objFile As BarricadeItemFile
        Dim objFolder As BarricadeItemFolder
        Dim objRegKey As BarricadeItemRegKey
        Dim objRegValue As BarricadeItemRegValue
        Dim tvNode As TreeNode
        Dim tvNodeFolder As TreeNode
        Dim tvNodeRegKey As TreeNode
        Dim tvNodeRegValue As TreeNode

        For Each objFile In Config.Files
            tvNode = New TreeNode(objFile.Name)
            tvNode.ImageIndex = 0
            tvNode.SelectedImageIndex = 0

            tvNode.Tag = objFile

            ' The root is chosen through the node's own ImageIndex, which keeps the icon and the
            ' category in step.
            tvObj.Nodes(tvNode.ImageIndex).Nodes.Add(tvNode)
        Next

        For Each objFolder In Config.Folders
            tvNodeFolder = New TreeNode(objFolder.Name)
            tvNodeFolder.ImageIndex = 1
            tvNodeFolder.SelectedImageIndex = 1

            tvNodeFolder.Tag = objFolder

            tvObj.Nodes(tvNodeFolder.ImageIndex).Nodes.Add(tvNodeFolder)
        Next

        For Each objRegValue In Config.RegValues
            tvNodeRegValue = New TreeNode(objRegValue.Name)
            tvNodeRegValue.ImageIndex = 2
            tvNodeRegValue.SelectedImageIndex = 2

            tvNodeRegValue.Tag = objRegValue

            tvObj.Nodes(tvNodeRegValue.ImageIndex).Nodes.Add(tvNodeRegValue)
        Next

        For Each objRegKey In Config.RegKeys
            tvNodeRegKey = New TreeNode(objRegKey.Name)
            tvNodeRegKey.ImageIndex = 3
            tvNodeRegKey.SelectedImageIndex = 3

            tvNodeRegKey.Tag = objRegKey

            tvObj.Nodes(tvNodeRegKey.ImageIndex).Nodes.Add(tvNodeRegKey)
        Next
    End Function

    Private Sub ShowChanges(ByVal objObject As Object, ByVal blnChanged As Boolean)
        ' The watcher threads call this, while the trees, the tray icon and the balloon timer
        ' belong to the form's thread, so the work is handed to that thread.
        If InvokeRequired Then
            Invoke(New Action(Of Object, Boolean)(AddressOf ShowChanges), objObject, blnChanged)
            Exit Sub
        End If
        ' A report with blnChanged False removes the item's entry, so an item that has been put
        ' back drops out of the list.
        If blnChanged Then
            AddToTv(tvChanges, objObject)
        Else
            RemoveFromTv(tvChanges, objObject)
        End If

        ' Runs after every add or remove, so the alert turns off once the last change node is
        ' gone.
        ShowAlert(HaveChanges)
    End Sub

    Private Sub tmrBaloon_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBaloon.Tick
        ' Shows a balloon for 15000 milliseconds with the error icon and the full change list, but
        ' only while changes remain. The timer therefore keeps repeating the warning until
        ' tvChanges is empty.
        If HaveChanges() Then
            mainIcon.ShowBalloon(Barricade.Maniaque.Windows.Forms.NewNotifyIcon.EBalloonIcon.Error, GetChangesString, _
            objLocal.strWarning, 15000)
        End If
    End Sub

    Private Sub lnkWww_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWww.LinkClicked
        ' Process.Start hands the link to the shell, which opens it with the default handler.
        System.Diagnostics.Process.Start("http://www.vendor.example/barricade")
    End Sub

    Private Sub lnkMail_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMail.LinkClicked
        System.Diagnostics.Process.Start("mailto:barricade@vendor.example")
    End Sub

    Private Sub tvObj_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvObj.DoubleClick
        ' Only a node carrying a Tag opens the editor, which reuses the edit menu handler with a
        ' placeholder sender and empty event arguments.
        If Not Me.tvObj.SelectedNode Is Nothing AndAlso Not Me.tvObj.SelectedNode.Tag Is Nothing Then
            mnuContextEdit_Click(New Object, New EventArgs)
        End If
    End Sub

    Private Sub mainIcon_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mainIcon.MouseDown
    End Sub

    Private Sub mnuContextExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContextExport.Click
        Dim ctlExim As New frmExim

        ' The export dialog's tree gets its base nodes before ShowExport runs.
        BaseNodes(ctlExim.tvMain)
        ctlExim.ShowExport()
    End Sub

    Private Sub mnuContextImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContextImport.Click
        Dim blnSaved As Boolean
        Dim ctlExim As New frmExim

        BaseNodes(ctlExim.tvMain)
        ctlExim.ShowImport(blnSaved, Nothing)

        ' The object tree is rebuilt only when blnSaved comes back True after ShowImport.
        If blnSaved Then
            ' All four roots are cleared first because FillList only appends, and skipping this
            ' would list every existing item twice.
            Me.tvObj.Nodes(0).Nodes.Clear()
            Me.tvObj.Nodes(1).Nodes.Clear()
            Me.tvObj.Nodes(2).Nodes.Clear()
            Me.tvObj.Nodes(3).Nodes.Clear()

            FillList()
        End If
    End Sub
End Class
