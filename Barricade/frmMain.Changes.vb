' Handles the two context-menu actions on the changes tree: deleting watched items, or accepting
' their current state by storing fresh checksums. Each handler branches on the selected node. A
' category root has a Tag of Nothing, and its Index picks files, folders, registry values or
' registry keys. A leaf's Tag holds the item object itself. Every edit is wrapped by clearing the
' matching Config.System scanning flag and setting it back to True, and both handlers end by
' passing HaveChanges() to ShowAlert.
Imports System.Management
Imports System.Timers
Imports System.Security.Principal
Imports System.Security.Cryptography

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Changes"

    ''' <summary>
    ''' Deletes watched items from Config and from both trees after confirmation. A root node
    ''' removes its whole category; a leaf removes just its item. Items are read through node Tags
    ''' with late binding, so each item type must expose the Name, Path, Value or Checksum members
    ''' used here, or the call fails at run time.
    ''' </summary>
    Private Sub mnuContextChangesDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextChangesDel.Click
        ' A Tag of Nothing marks a category root in tvChanges; leaves carry their BarricadeItem
        ' object.
        If tvChanges.SelectedNode.Tag Is Nothing Then
            ' A Yes/No box with No as the default button, so pressing Enter declines. No on the
            ' first box ends the action.
            Dim intMsgBox1 As MsgBoxResult = MsgBox(objLocal.strDeleteAll & " [1]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intMsgBox1 = MsgBoxResult.No Then Exit Sub
            ' A second identical prompt, labelled [2], means a bulk delete needs two separate Yes
            ' answers.
            Dim intMsgBox2 As MsgBoxResult = MsgBox(objLocal.strDeleteAll & " [2]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            ' A No on the first box has already exited, so only the second answer decides here.
            If intMsgBox1 = vbYes And intMsgBox2 = vbYes Then
                ' The root's position among the top-level nodes selects the collection: 0 files, 1
                ' folders, 2 registry values, 3 registry keys. The roots must therefore be added
                ' to the tree in that order.
                Select Case tvChanges.SelectedNode.Index
                    Case 0
                        ' Scanning for this kind is switched off while its collection is edited
                        ' and switched on afterwards, so the flag ends True whatever its earlier
                        ' value was.
                        Config.System.FileScanning = False
                        ' Only Config and tvObj change inside the loop, so the live child
                        ' collection is not altered while it is iterated; the children are cleared
                        ' in one step afterwards.
                        For Each nodChange As TreeNode In tvChanges.SelectedNode.Nodes
                            Config.Files.Remove(nodChange.Tag)
                            RemoveFromTv(tvObj, nodChange.Tag)
                        Next
                        tvChanges.SelectedNode.Nodes.Clear()
                        Config.System.FileScanning = True
                    Case 1
                        Config.System.FolderScanning = False
                        For Each nodChange As TreeNode In tvChanges.SelectedNode.Nodes
                            Config.Folders.Remove(nodChange.Tag)
                            RemoveFromTv(tvObj, nodChange.Tag)
                        Next
                        tvChanges.SelectedNode.Nodes.Clear()
                        Config.System.FolderScanning = True
                    Case 2
                        Config.System.RegValueScanning = False
                        For Each nodChange As TreeNode In tvChanges.SelectedNode.Nodes
                            Config.RegValues.Remove(nodChange.Tag)
                            RemoveFromTv(tvObj, nodChange.Tag)
                        Next
                        tvChanges.SelectedNode.Nodes.Clear()
                        Config.System.RegValueScanning = True
                    Case 3
                        Config.System.RegKeyScanning = False
                        For Each nodChange As TreeNode In tvChanges.SelectedNode.Nodes
                            Config.RegKeys.Remove(nodChange.Tag)
                            RemoveFromTv(tvObj, nodChange.Tag)
                        Next
                        tvChanges.SelectedNode.Nodes.Clear()
                        Config.System.RegKeyScanning = True
                End Select
                ' Recomputes the alert once, after the whole category has been removed.
                ShowAlert(HaveChanges())
            End If
        Else
            ' Keeps the selected leaf so its Tag stays reachable through the removal steps below.
            Dim nodItem As TreeNode = tvChanges.SelectedNode
            Dim strMessage As String = objLocal.strSureToDel & vbNewLine
            ' Labels the prompt with the item's kind and its Name; a Tag of any other type leaves
            ' just the question.
            If TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFile Then
                strMessage += objLocal.strFile & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFolder Then
                strMessage += objLocal.strFolder & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegKey Then
                strMessage += objLocal.strRegKey & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegValue Then
                strMessage += objLocal.strRegValue & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            End If
            Dim intMsgBox As MsgBoxResult = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intMsgBox = vbYes Then
                ' The item leaves its Config collection and both trees, so it is no longer watched
                ' or listed anywhere.
                If TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFile Then
                    Config.System.FileScanning = False
                    Config.Files.Remove(CType(nodItem.Tag, BarricadeItemFile))
                    RemoveFromTv(tvObj, nodItem.Tag)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.FileScanning = True
                ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFolder Then
                    Config.System.FolderScanning = False
                    Config.Folders.Remove(CType(nodItem.Tag, BarricadeItemFolder))
                    RemoveFromTv(tvObj, nodItem.Tag)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.FolderScanning = True
                ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegValue Then
                    Config.System.RegValueScanning = False
                    Config.RegValues.Remove(CType(nodItem.Tag, BarricadeItemRegValue))
                    RemoveFromTv(tvObj, nodItem.Tag)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.RegValueScanning = True
                ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegKey Then
                    Config.System.RegKeyScanning = False
                    Config.RegKeys.Remove(CType(nodItem.Tag, BarricadeItemRegKey))
                    RemoveFromTv(tvObj, nodItem.Tag)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.RegKeyScanning = True
                End If
                ShowAlert(HaveChanges())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Accepts the current state: it recomputes each item's Checksum as a new baseline and drops
    ''' the item from tvChanges. The item stays in Config and in tvObj. Root and leaf nodes are told
    ''' apart as in the delete handler, with the same double confirmation for a whole category.
    ''' </summary>
    Private Sub mnuContextChangesRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContextChangesRefresh.Click
        If tvChanges.SelectedNode.Tag Is Nothing Then
            Dim intMsgBox1 As MsgBoxResult = MsgBox(objLocal.strRefreshAll & " [1]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intMsgBox1 = MsgBoxResult.No Then Exit Sub
            Dim intMsgBox2 As MsgBoxResult = MsgBox(objLocal.strRefreshAll & " [2]", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intMsgBox1 = vbYes And intMsgBox2 = vbYes Then
                Select Case tvChanges.SelectedNode.Index
                    Case 0
                        Config.System.FileScanning = False
                        ' RemoveFromTv below removes nodes from this very collection, so the loop
                        ' walks a copy held in an ArrayList; the live collection would change
                        ' under the loop as it shrinks.
                        For Each nodChange As TreeNode In New ArrayList(tvChanges.SelectedNode.Nodes)
                            ' A path with wildcards matches several files, so each file's MD5
                            ' string is appended in the order GetFiles returns them and the joined
                            ' text is hashed again. For two matched files with sums S1 and S2,
                            ' strSum becomes S1 & S2 and the stored Checksum is MD5CheckSum(S1 &
                            ' S2). A change to any file, or to which files match, therefore yields
                            ' a different value.
                            If HasWildcards(nodChange.Tag.Path) Then
                                Dim arrFiles As ArrayList = GetFiles(nodChange.Tag.Path)
                                Dim strFile, strSum As String
                                strSum = Nothing
                                For Each strFile In arrFiles
                                    strSum += MD5CheckSumFile(strFile)
                                Next
                                nodChange.Tag.Checksum = MD5CheckSum(strSum)
                            Else
                                ' A plain path is hashed directly with MD5CheckSumFile.
                                nodChange.Tag.Checksum = MD5CheckSumFile(nodChange.Tag.Path)
                            End If
                            RemoveFromTv(tvChanges, nodChange.Tag)
                        Next
                        Config.System.FileScanning = True
                    Case 1
                        Config.System.FolderScanning = False
                        For Each nodChange As TreeNode In New ArrayList(tvChanges.SelectedNode.Nodes)
                            ' Folders and registry entries take their new baseline from the item's
                            ' Value property; nothing is re-read from disk or the registry at this
                            ' point.
                            nodChange.Tag.Checksum = MD5CheckSum(nodChange.Tag.Value)
                            RemoveFromTv(tvChanges, nodChange.Tag)
                        Next
                        Config.System.FolderScanning = True
                    Case 2
                        Config.System.RegValueScanning = False
                        For Each nodChange As TreeNode In New ArrayList(tvChanges.SelectedNode.Nodes)
                            nodChange.Tag.Checksum = MD5CheckSum(nodChange.Tag.Value)
                            RemoveFromTv(tvChanges, nodChange.Tag)
                        Next
                        Config.System.RegValueScanning = True
                    Case 3
                        Config.System.RegKeyScanning = False
                        For Each nodChange As TreeNode In New ArrayList(tvChanges.SelectedNode.Nodes)
                            nodChange.Tag.Checksum = MD5CheckSum(nodChange.Tag.Value)
                            RemoveFromTv(tvChanges, nodChange.Tag)
                        Next
                        Config.System.RegKeyScanning = True
                End Select
                ' Refreshes the alert after every entry of the category has been accepted.
                ShowAlert(HaveChanges())
            End If
        Else
            Dim nodItem As TreeNode = tvChanges.SelectedNode
            Dim strMessage As String = objLocal.strSureToRefresh & vbNewLine
            If TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFile Then
                strMessage += objLocal.strFile & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemFolder Then
                strMessage += objLocal.strFolder & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegKey Then
                strMessage += objLocal.strRegKey & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            ElseIf TypeOf tvChanges.SelectedNode.Tag Is BarricadeItemRegValue Then
                strMessage += objLocal.strRegValue & ": " & tvChanges.SelectedNode.Tag.Name & vbNewLine
            End If
            Dim intMsgBox As MsgBoxResult = MsgBox(strMessage, MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2)
            If intMsgBox = vbYes Then
                ' The type tests use nodItem, the node captured above, so the branch matches the
                ' item the prompt named.
                If TypeOf nodItem.Tag Is BarricadeItemFile Then
                    Config.System.FileScanning = False
                    If HasWildcards(nodItem.Tag.Path) Then
                        Dim arrFiles As ArrayList = GetFiles(nodItem.Tag.Path)
                        ' strSum is a new local here, so it starts as Nothing, just as the bulk
                        ' branch resets it explicitly.
                        Dim strFile, strSum As String
                        For Each strFile In arrFiles
                            strSum += MD5CheckSumFile(strFile)
                        Next
                        nodItem.Tag.Checksum = MD5CheckSum(strSum)
                    Else
                        nodItem.Tag.Checksum = MD5CheckSumFile(nodItem.Tag.Path)
                    End If
                    ' Only tvChanges loses the node; the item keeps its place in Config and tvObj
                    ' with the updated Checksum.
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.FileScanning = True
                ElseIf TypeOf nodItem.Tag Is BarricadeItemFolder Then
                    Config.System.FolderScanning = False
                    nodItem.Tag.Checksum = MD5CheckSum(nodItem.Tag.Value)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.FolderScanning = True
                ElseIf TypeOf nodItem.Tag Is BarricadeItemRegValue Then
                    Config.System.RegValueScanning = False
                    nodItem.Tag.Checksum = MD5CheckSum(nodItem.Tag.Value)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.RegValueScanning = True
                ElseIf TypeOf nodItem.Tag Is BarricadeItemRegKey Then
                    Config.System.RegKeyScanning = False
                    nodItem.Tag.Checksum = MD5CheckSum(nodItem.Tag.Value)
                    RemoveFromTv(tvChanges, nodItem.Tag)
                    Config.System.RegKeyScanning = True
                End If
                ' Recomputes the alert after the single item has been accepted.
                ShowAlert(HaveChanges())
            End If
        End If
    End Sub
#End Region
End Class
