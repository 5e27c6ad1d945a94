Option Explicit On

Imports Microsoft.Win32
Imports System.Security.Permissions

Public Class frmSelectReg
   Inherits System.Windows.Forms.Form

   ' Under Mono the TreeView forgets its SelectedNode once the modal form has closed, so cmdOk_Click
   ' keeps the node here.
   Private objSelectedNode As TreeNode

   Public Sub New()
      MyBase.New()

      'This call is required by the Windows Form Designer.
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call

   End Sub

#Region " Заполнение списка ключей реестра "
   Public Function SelectReg( _
       ByRef objHive As RegistryHive, _
       ByRef objReturnKey As RegistryKey, _
       Optional ByVal objAlreadySelected As RegistryKey = Nothing) As DialogResult

      ' Сперва заполняем список ключей реестра.
      ' Каждая подветка (hive) - корневая нода с ImageIndex=0
      FillLv(objHive)

      ' Затем ищем объект, совпадающий с пришедшей root-принадлежностью
      ' значения
      If Not objAlreadySelected Is Nothing Then

         ' Создаём массив компонентов пути
         Dim strRegPath() As String = Split(objAlreadySelected.Name, "\")

         ' Раскручиваем дерево вниз
         Dim objColLv As TreeNodeCollection = Me.tvMain.Nodes()
         Dim objNodeLv As TreeNode

         ' A name like "HKEY_CURRENT_USER\Software\X" splits into three parts; the first must
         ' equal a root node's text, which FillLv sets to the hive key's Name.
         For Each strNextPath As String In strRegPath
            For Each objNodeLv In objColLv
               If objNodeLv.Text = strNextPath Then
                  If objNodeLv.Nodes.Count > 0 Then
                     objNodeLv.Expand()
                     ' The handler only loads children while DUMMY_NODE is the sole child, so
                     ' calling it after Expand() never loads a branch twice, and it still loads
                     ' when Expand() raised no event.
                     Me.tvMain_BeforeExpand(Me.tvMain, New TreeViewCancelEventArgs(objNodeLv, False, TreeViewAction.Expand))
                     ' Each matched level is selected, so the last one, the key itself, stays selected.
                     Me.tvMain.SelectedNode = objNodeLv
                     objColLv = objNodeLv.Nodes
                     Exit For
                  Else
                     objNodeLv.EnsureVisible()
                     Me.tvMain.SelectedNode = objNodeLv
                  End If
               End If
            Next
         Next

      End If
      SelectReg = Me.ShowDialog
      If SelectReg = Windows.Forms.DialogResult.OK Then
         ' The Tag is the hive root or a key opened in tvMain_BeforeExpand; for a key that could
         ' not be opened it is Nothing even on OK.
         objReturnKey = CType(objSelectedNode.Tag, RegistryKey)
      Else
         objReturnKey = Nothing
      End If
      CloseKeys(Me.tvMain.Nodes, objReturnKey)
   End Function


   ' Closes the keys that the nodes hold, all but the one handed back to the caller.
   Private Sub CloseKeys(ByVal objNodes As TreeNodeCollection, ByVal objKeep As RegistryKey)
      For Each objNode As TreeNode In objNodes
         If Not objNode.Tag Is Nothing AndAlso Not objNode.Tag Is objKeep Then CType(objNode.Tag, RegistryKey).Close()
         CloseKeys(objNode.Nodes, objKeep)
      Next
   End Sub


   Public Sub FillLv(ByVal objHive As RegistryHive)
      ' Каждая подветка (hive) - корневая нода с ImageIndex=0
      Dim objTempKey As RegistryKey

      Select Case objHive
         Case RegistryHive.ClassesRoot
            objTempKey = Registry.ClassesRoot
         Case RegistryHive.CurrentConfig
            objTempKey = Registry.CurrentConfig
         Case RegistryHive.CurrentUser
            objTempKey = Registry.CurrentUser
         Case RegistryHive.DynData
            objTempKey = Registry.DynData
         Case RegistryHive.LocalMachine
            objTempKey = Registry.LocalMachine
         Case RegistryHive.PerformanceData
            objTempKey = Registry.PerformanceData
         Case RegistryHive.Users
            objTempKey = Registry.Users
      End Select

      ' Each call adds one more root node.
      Dim objTempNode As TreeNode = Me.tvMain.Nodes.Add(objTempKey.Name)
      objTempNode.Tag = objTempKey
      ' Добавляем dummy-ноду (свойство Text = строке "DUMMY_NODE")
      ' для отображения знака плюсика (+)
      objTempNode.Nodes.Add("DUMMY_NODE")
      objTempNode.ImageIndex = 0
   End Sub


   Private Sub tvMain_BeforeExpand(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
                                   Handles tvMain.BeforeExpand

      Dim permReg As New RegistryPermission(RegistryPermissionAccess.Read, "")
      Dim objTempNode As TreeNode
      Dim objTempKey As Microsoft.Win32.RegistryKey = CType(e.Node.Tag, RegistryKey)
      Dim blnAccessDenied As Boolean

      ' Удаляется ветка "DUMMY_NODE", затем добавляются реальные подветки
      ' Мы делаем это, когда пользователь первый раз развернул узел.
      If e.Node.Nodes.Count = 1 And _
         e.Node.Nodes(0).Text = "DUMMY_NODE" Then
         e.Node.Nodes.Clear()
         objTempKey = OpenRegKey(objTempKey.Name)
         ' Сначала обзовём узлы точно так же, как и подключи выбранного ключа
         For Each strNextKeyName As String In objTempKey.GetSubKeyNames
            objTempNode = New TreeNode(strNextKeyName)
            ' А затем насадим на эти узлы объекты RegistryKey
            Try
               ' Иногда бывает, что конкретный пользователь не может открыть ключ реестра
               objTempNode.Tag = objTempKey.OpenSubKey(strNextKeyName, False)
               ' The flag is declared outside the loop, so both branches set it for each subkey.
               blnAccessDenied = False
            Catch ex As Exception
               ' When opening fails the Tag stays Nothing and no dummy child is added, so the node
               ' is listed but shows no plus sign.
               objTempNode.Nodes.Clear()
               blnAccessDenied = True
            Finally
               ' Subkeys use images 1 and 2; the root uses 0.
               objTempNode.ImageIndex = 1
               objTempNode.SelectedImageIndex = 2
               ' Выясняем, есть ли у доступного ключа подключи,
               ' чтобы показать знак плюса рядом с таким ключом.
               If Not blnAccessDenied AndAlso objTempNode.Tag.SubKeyCount > 0 Then
                  objTempNode.Nodes.Add("DUMMY_NODE")
               End If
               e.Node.Nodes.Add(objTempNode)
            End Try
         Next
         objTempKey.Close()
      End If
   End Sub


   Private Sub tvMain_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles tvMain.Click
      ' При клике мышью нужно имитировать Selected-состояние узла.
      Me.tvMain.SelectedNode = Me.tvMain.GetNodeAt(Me.tvMain.PointToClient _
         (Control.MousePosition))
   End Sub
#End Region


   Private Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                           Handles cmdOk.Click
      ' cmdOk has no DialogResult of its own, so only this line closes the dialog with OK.
      If Me.tvMain.SelectedNode Is Nothing Then
         MsgBox(objLocal.strRegNoValueSelected)
      Else
         objSelectedNode = Me.tvMain.SelectedNode
         Me.DialogResult = Windows.Forms.DialogResult.OK
      End If
   End Sub


#Region " Контекстные действия с реестром "
   Private Sub mnuContext_Popup(ByVal sender As Object, ByVal e As System.EventArgs) _
                                Handles mnuContext.Popup
      ' The count includes a not yet loaded DUMMY_NODE. A click on no node leaves no selection.
      If Not Me.tvMain.SelectedNode Is Nothing AndAlso Me.tvMain.SelectedNode.Nodes.Count > 0 Then
         Me.mnuContextExpand.Enabled = Not Me.tvMain.SelectedNode.IsExpanded
         Me.mnuContextCollapse.Enabled = Me.tvMain.SelectedNode.IsExpanded
         Me.mnuContextRefresh.Enabled = True
      Else
         Me.mnuContextExpand.Enabled = False
         Me.mnuContextCollapse.Enabled = False
         Me.mnuContextRefresh.Enabled = False
      End If
   End Sub


   Private Sub mnuContextExpand_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                      Handles mnuContextExpand.Click
      Me.tvMain.SelectedNode.Expand()
   End Sub


   Private Sub mnuContextCollapse_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                       Handles mnuContextCollapse.Click
      Me.tvMain.SelectedNode.Collapse()
   End Sub


   Private Sub mnuContextRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
                                       Handles mnuContextRefresh.Click
      CloseKeys(Me.tvMain.SelectedNode.Nodes, Nothing)
      Me.tvMain.SelectedNode.Nodes.Clear()
      Me.tvMain.SelectedNode.Nodes.Add("DUMMY_NODE")
      If Me.tvMain.SelectedNode.IsExpanded Then Me.tvMain.SelectedNode.Expand()
      ' Resetting to a lone DUMMY_NODE and calling the handler reloads the children from the
      ' registry, expanded or not.
      Me.tvMain_BeforeExpand(Me.tvMain, New System.Windows.Forms.TreeViewCancelEventArgs( _
         Me.tvMain.SelectedNode, False, TreeViewAction.Expand))
   End Sub
#End Region


   Private Sub frmSelectReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
                                 Handles MyBase.Load
   End Sub

   Private Sub tvMain_AfterSelect(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.TreeViewEventArgs) _
                                  Handles tvMain.AfterSelect
   End Sub

End Class
