''' <summary>
''' Lets the user switch the program's interface language by replacing the active config file with
''' one of the language files from the "lng" folder. On load, the form translates its own captions
''' from the current config, shows the current language, and lists each language file that names
''' both a title and an author. Confirming backs up the current config, copies the chosen file over
''' it, restores the backup if the config is then missing, and ends the process. Cancelling ends the
''' process without touching any file.
''' </summary>
Public Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Информация о языке
    Private Structure LangFileInfo
        Dim strLanguage As String
        Dim strAuthor As String
        Dim strFile As String
    End Structure

    ''' <summary>
    ''' Folder searched for "*.config" language files; when it does not exist, the list stays empty
    ''' and the form disables its choice controls.
    ''' </summary>
    Private strLangDir As String = Application.StartupPath & "\lng"
    ''' <summary>
    ''' The active config file, which is read for captions and overwritten on confirm.
    ''' </summary>
    Private strCurrent As String = Application.StartupPath & "\Barricade.exe.config"

    ''' <summary>
    ''' Holds LangFileInfo values in the same order as the combo box items, so a combo box index
    ''' also indexes this list; both are filled together only for valid files.
    ''' </summary>
    Private objLangs As New ArrayList

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadStrings()

        ' A missing or unreadable current config yields empty fields, so "..." is shown instead of
        ' a language name.
        Dim objInfo As LangFileInfo = GetLangInfo(strCurrent)

        If Not objInfo.strAuthor Is Nothing And Not objInfo.strLanguage Is Nothing Then
            txtLang.Text = objInfo.strLanguage
        Else
            txtLang.Text = "..."
        End If

        Dim strFile As String

        If IO.Directory.Exists(strLangDir) Then
            For Each strFile In IO.Directory.GetFiles(strLangDir, "*.config")
                objInfo = GetLangInfo(strFile)

                If Not objInfo.strAuthor Is Nothing And Not objInfo.strLanguage Is Nothing Then
                    cboNewLang.Items.Add(objInfo.strLanguage)
                    objLangs.Add(objInfo)
                End If
            Next
        End If

        ' Если список языков пуст, то дальше идти не стоит
        If cboNewLang.Items.Count = 0 Then
            cboNewLang.Enabled = False
            cmdOk.Enabled = False
        Else
            ' Selecting the first item raises SelectedIndexChanged, which fills the author label.
            cboNewLang.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns a value whose fields are all Nothing on any failure, such as a load error or a
    ''' missing TranslateTitle or TranslateAuthor entry (SelectSingleNode then returns Nothing and
    ''' .Attributes throws); callers test the fields for Nothing to reject the file.
    ''' </summary>
    Private Function GetLangInfo(ByVal strFile As String) As LangFileInfo
        Dim objInfo As LangFileInfo

        Dim objDoc As New Xml.XmlDocument

        Try
            objDoc.Load(strFile)

            objInfo.strLanguage = objDoc.SelectSingleNode("configuration/appSettings/add[@key='TranslateTitle']").Attributes("value").Value
            objInfo.strAuthor = objDoc.SelectSingleNode("configuration/appSettings/add[@key='TranslateAuthor']").Attributes("value").Value
            objInfo.strFile = strFile
        Catch objEx As Exception
            Return New LangFileInfo
        End Try

        Return objInfo
    End Function

    ' Замена строк в главном окне
    Private Sub LoadStrings()
        Dim objDoc As New Xml.XmlDocument
        Dim objNode As Xml.XmlNode

        Try
            objDoc.Load(strCurrent)
        Catch
            Exit Sub
        End Try

        ' The [@value!=''] filter skips entries whose value is empty or absent, so those controls
        ' keep their designer text.
        objNode = objDoc.SelectSingleNode("configuration/appSettings/add[@key='cmdOk.Text'][@value!='']")
        If Not objNode Is Nothing Then
            cmdOk.Text = objNode.Attributes("value").Value
        End If

        objNode = objDoc.SelectSingleNode("configuration/appSettings/add[@key='cmdCancel.Text'][@value!='']")
        If Not objNode Is Nothing Then
            cmdCancel.Text = objNode.Attributes("value").Value
        End If

        objNode = objDoc.SelectSingleNode("configuration/appSettings/add[@key='frmSelectLang.Text'][@value!='']")
        If Not objNode Is Nothing Then
            Text = objNode.Attributes("value").Value
        End If

        objNode = objDoc.SelectSingleNode("configuration/appSettings/add[@key='lblCurrentLanguage.Text'][@value!='']")
        If Not objNode Is Nothing Then
            lblCurrentLanguage.Text = objNode.Attributes("value").Value
        End If

        objNode = objDoc.SelectSingleNode("configuration/appSettings/add[@key='lblNewLanguage.Text'][@value!='']")
        If Not objNode Is Nothing Then
            lblNewLanguage.Text = objNode.Attributes("value").Value
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Выходим без изменений
        End
    End Sub

    Private Sub cboNewLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNewLang.SelectedIndexChanged
        ' Выводим информацию о переводчике
        lblLangInfo.Text = objLangs.Item(cboNewLang.SelectedIndex).strAuthor
    End Sub


    ' Заменяем конфигурационный файл на новый
    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Dim strBackup As String = strCurrent & ".bak"
        ' Valid because cmdOk is enabled only when the list has entries and one is selected.
        Dim strNewLang As String = objLangs.Item(cboNewLang.SelectedIndex).strFile

        Try
            ' Делаем резервную копию текущего файла
            IO.File.Copy(strCurrent, strBackup, True)
        Catch
            ' Невозможно сделать резервную копию, продолжаем.
        End Try

        Try
            ' Заменяем новым
            If IO.File.Exists(strNewLang) Then
                ' Overwrites the active config; if this throws, the message is shown and the
                ' restore check below still runs.
                IO.File.Copy(strNewLang, strCurrent, True)
            End If
        Catch objEx As Exception
            ' A failed copy is reported before the program ends.
            MsgBox(objEx.Message, MsgBoxStyle.Critical)
        End Try

        ' Restores from the backup only when the config is gone; otherwise the ".bak" copy is left
        ' on disk.
        If Not IO.File.Exists(strCurrent) Then
            ' Вернуть назад
            Try
                IO.File.Copy(strBackup, strCurrent)
                IO.File.Delete(strBackup)
            Catch
                ' Приехали
            End Try
        End If

        ' Выходим, сохранив изменения :)
        End
    End Sub

End Class
