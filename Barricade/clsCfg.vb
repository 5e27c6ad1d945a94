' Holds the configuration of monitored items in four typed lists plus a BarricadeSystem block, and
' maps it to and from XML with XmlSerializer. Load and Save report failure by returning the caught
' Exception and return Nothing on success, so callers must test the result instead of catching.
' Load deserializes into a temporary object first and then refills the existing lists, so list
' instances handed out earlier keep working. ObjectExist uses the per-type Compare methods to tell
' whether an equal item is already in the matching list. BarricadeLocalize gathers user-facing
' texts from the application's appSettings.
Imports System.Xml.Serialization
Public Class clsCfg
#Region "Fields"
    <XmlArray("files"), XmlArrayItem("file")> Public Files As New BarricadeItemFileList
    <XmlArray("folders"), XmlArrayItem("folder")> Public Folders As New BarricadeItemFolderList
    <XmlArray("regvalues"), XmlArrayItem("regvalue")> Public RegValues As New BarricadeItemRegValueList
    <XmlArray("regkeys"), XmlArrayItem("regkey")> Public RegKeys As New BarricadeItemRegKeyList
    ''' <summary>
    ''' Written as a single &lt;system&gt; element whose children are the four flags; Load replaces
    ''' this object by reference instead of copying into it.
    ''' </summary>
    <XmlElement("system")> Public System As New BarricadeSystem
#End Region

#Region "Function's"
    ''' <summary>
    ''' Reads the XML file at strPath and replaces the current contents with it. On any failure
    ''' (missing file, malformed XML, unexpected shape) the exception is returned, and because the
    ''' lists are cleared only after Deserialize has succeeded, the previous contents stay in place.
    ''' </summary>
    Public Function Load(ByVal strPath As String) As Exception
        Dim fs As IO.FileStream
        Try
            Dim objCfg As clsCfg
            ' The serializer is built from Config's runtime type, not from Me, so the file must
            ' have that type's XML shape for Deserialize to succeed.
            Dim x As New XmlSerializer(Config.GetType)

            ' Opened read-only; FileMode.Open throws when the file does not exist, and that
            ' exception becomes the return value.
            fs = New IO.FileStream(strPath, IO.FileMode.Open, IO.FileAccess.Read)

            Dim xfs As New Xml.XmlTextReader(fs)
            ' With no resolver the reader fetches no external DTDs or entities referenced by the
            ' document.
            xfs.XmlResolver = Nothing

            objCfg = x.Deserialize(xfs)

            ' Clear and copy rather than assign: Files, Folders, RegKeys and RegValues stay the
            ' same list instances, so any code holding a reference to them sees the loaded items.
            Files.Clear()
            For Each f As BarricadeItemFile In objCfg.Files
                Files.Add(f)
            Next

            Folders.Clear()
            For Each d As BarricadeItemFolder In objCfg.Folders
                Folders.Add(d)
            Next

            RegKeys.Clear()
            For Each k As BarricadeItemRegKey In objCfg.RegKeys
                RegKeys.Add(k)
            Next

            RegValues.Clear()
            For Each v As BarricadeItemRegValue In objCfg.RegValues
                RegValues.Add(v)
            Next
            ' Unlike the lists, the system block is swapped for the deserialized instance, so a
            ' reference taken to the old BarricadeSystem no longer reflects the configuration.
            Me.System = objCfg.System

            fs.Close()
        Catch ex As Exception
            If Not fs Is Nothing Then
                fs.Close()
            End If

            Return ex
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Serializes this instance to strPath, creating or overwriting the file, and returns the
    ''' exception instead of throwing; Nothing means success.
    ''' </summary>
    Public Function Save(ByVal strPath As String) As Exception
        Dim xTw As Xml.XmlTextWriter
        Try
            Dim x As New XmlSerializer(Me.GetType)
            ' Text.Encoding.Default is the system's ANSI code page, so the file is written in that
            ' encoding rather than UTF-8.
            xTw = New Xml.XmlTextWriter(strPath, Text.Encoding.Default)
            x.Serialize(xTw, Me)
            xTw.Close()
        Catch ex As Exception
            ' The writer is closed when writing failed after it had opened the file.
            If Not xTw Is Nothing Then xTw.Close()
            Return ex
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Reports whether an item equal to objItem, by that type's Compare, is already in the list for
    ''' its type. Dispatch is by runtime type; any other type, or Nothing, matches no branch and the
    ''' function falls through to the Boolean default, False.
    ''' </summary>
    Public Function ObjectExist(ByVal objItem As Object) As Boolean
        ' Example: a file item named " Hosts " with path "C:\X" matches a stored item named
        ' "hosts" with path "c:\x", since Compare trims and lowercases both fields.
        If TypeOf objItem Is BarricadeItemFile Then
            Dim objBI As BarricadeItemFile = objItem
            For Each i As BarricadeItemFile In Files
                If i.Compare(objBI) Then Return True
            Next
            Return False
        ElseIf TypeOf objItem Is BarricadeItemFolder Then
            Dim objBI As BarricadeItemFolder = objItem
            For Each i As BarricadeItemFolder In Folders
                If i.Compare(objBI) Then Return True
            Next
            Return False
        ElseIf TypeOf objItem Is BarricadeItemRegKey Then
            Dim objBI As BarricadeItemRegKey = objItem
            For Each i As BarricadeItemRegKey In RegKeys
                If i.Compare(objBI) Then Return True
            Next
            Return False
        ElseIf TypeOf objItem Is BarricadeItemRegValue Then
            Dim objBI As BarricadeItemRegValue = objItem
            For Each i As BarricadeItemRegValue In RegValues
                If i.Compare(objBI) Then Return True
            Next
            Return False
        End If
    End Function
#End Region
End Class

''' <summary>
''' Four flags serialized as child elements of &lt;system&gt;; a flag absent from the XML
''' deserializes as False.
''' </summary>
<Serializable()> Public Class BarricadeSystem
    Public FileScanning As Boolean
    Public FolderScanning As Boolean
    Public RegValueScanning As Boolean
    Public RegKeyScanning As Boolean
End Class
''' <summary>
''' User-facing texts and a right-to-left flag, each read once from the application configuration's
''' appSettings when the structure is constructed.
''' </summary>
Public Structure BarricadeLocalize
    Dim configurationAppSettings As System.Configuration.AppSettingsReader
    Public strLoadingProblem As String
    Public strSavingProblem As String
    Public strDataLossProblem As String
    Public strCfgRo As String
    Public strThreadError As String
    Public strNothingSelected As String
    Public strBrowseFolder As String
    Public strRegNoValueSelected As String
    Public strRegNoKeySelected As String
    Public strRegNoHiveSelected As String
    Public strRegNoValues As String
    Public strRegOpenError As String
    Public strEditNoName As String
    Public strEditNoFile As String
    Public strEditNoFolder As String
    Public strEditNoRegKey As String
    Public strEditNoRegValue As String
    Public strEditAlreadyExist As String
    Public strEditErrorsInPath As String
    Public strAddFileCaption As String
    Public strEditFileCaption As String
    Public strAddFolderCaption As String
    Public strEditFolderCaption As String
    Public strAddRegKeyCaption As String
    Public strEditRegKeyCaption As String
    Public strAddRegValueCaption As String
    Public strEditRegValueCaption As String
    Public strExportCaption As String
    Public strImportCaption As String
    Public strExistReplace As String
    Public strSuccessExport As String
    Public strSuccessImport As String
    Public strNothingImport As String
    Public strShutdown As String
    Public strDeleteAll As String
    Public strRefreshAll As String
    Public strFile As String
    Public strFiles As String
    Public strFolder As String
    Public strFolders As String
    Public strRegKey As String
    Public strRegKeys As String
    Public strRegValue As String
    Public strRegValues As String
    Public strSureToDel As String
    Public strSureToRefresh As String
    Public strWarning As String
    Public strChangesFound As String
    Public strNoChangesFound As String
    Public blnRtl As Boolean
    ''' <summary>
    ''' The parameter is never used; it exists because a Structure cannot declare a parameterless
    ''' Sub New, and only this constructor fills the fields. AppSettingsReader.GetValue throws
    ''' InvalidOperationException when a key is absent, so every key read here must exist in
    ''' appSettings or construction fails.
    ''' </summary>
    Public Sub New(ByVal objDummy As Object)
        configurationAppSettings = New System.Configuration.AppSettingsReader()
        strLoadingProblem = CType(configurationAppSettings.GetValue("CfgLoadingProblem", GetType(System.String)), String)
        strSavingProblem = CType(configurationAppSettings.GetValue("CfgSavingProblem", GetType(System.String)), String)
        strDataLossProblem = CType(configurationAppSettings.GetValue("CfgDataLoss", GetType(System.String)), String)
        strCfgRo = CType(configurationAppSettings.GetValue("CfgRO", GetType(System.String)), String)
        strRegNoValueSelected = CType(configurationAppSettings.GetValue("RegNoValueSelected", GetType(System.String)), String)
        strRegNoKeySelected = CType(configurationAppSettings.GetValue("RegNoKeySelected", GetType(System.String)), String)
        strRegNoHiveSelected = CType(configurationAppSettings.GetValue("RegNoHiveSelected", GetType(System.String)), String)
        strRegNoValues = CType(configurationAppSettings.GetValue("RegNoValues", GetType(System.String)), String)
        strRegOpenError = CType(configurationAppSettings.GetValue("RegOpenError", GetType(System.String)), String)
        strNothingSelected = CType(configurationAppSettings.GetValue("NothingSelected", GetType(System.String)), String)
        strThreadError = CType(configurationAppSettings.GetValue("ThreadError", GetType(System.String)), String)
        strBrowseFolder = CType(configurationAppSettings.GetValue("BrowseFolder", GetType(System.String)), String)
        strEditNoName = CType(configurationAppSettings.GetValue("EditNoName", GetType(System.String)), String)
        strEditNoFile = CType(configurationAppSettings.GetValue("EditNoFile", GetType(System.String)), String)
        strEditNoFolder = CType(configurationAppSettings.GetValue("EditNoFolder", GetType(System.String)), String)
        strEditNoRegKey = CType(configurationAppSettings.GetValue("EditNoRegKey", GetType(System.String)), String)
        strEditNoRegValue = CType(configurationAppSettings.GetValue("EditNoRegValue", GetType(System.String)), String)
        strEditAlreadyExist = CType(configurationAppSettings.GetValue("EditAlreadyExist", GetType(System.String)), String)
        strEditErrorsInPath = CType(configurationAppSettings.GetValue("EditErrorsInPath", GetType(System.String)), String)
        strAddFileCaption = CType(configurationAppSettings.GetValue("AddFileCaption", GetType(System.String)), String)
        strEditFileCaption = CType(configurationAppSettings.GetValue("EditFileCaption", GetType(System.String)), String)
        strAddFolderCaption = CType(configurationAppSettings.GetValue("AddFolderCaption", GetType(System.String)), String)
        strEditFolderCaption = CType(configurationAppSettings.GetValue("EditFolderCaption", GetType(System.String)), String)
        strAddRegKeyCaption = CType(configurationAppSettings.GetValue("AddRegKeyCaption", GetType(System.String)), String)
        strEditRegKeyCaption = CType(configurationAppSettings.GetValue("EditRegKeyCaption", GetType(System.String)), String)
        strAddRegValueCaption = CType(configurationAppSettings.GetValue("AddRegValueCaption", GetType(System.String)), String)
        strEditRegValueCaption = CType(configurationAppSettings.GetValue("EditRegValueCaption", GetType(System.String)), String)
        strExportCaption = CType(configurationAppSettings.GetValue("ExportCaption", GetType(System.String)), String)
        strImportCaption = CType(configurationAppSettings.GetValue("ImportCaption", GetType(System.String)), String)
        strExistReplace = CType(configurationAppSettings.GetValue("ExistReplace", GetType(System.String)), String)
        strSuccessExport = CType(configurationAppSettings.GetValue("SuccessExport", GetType(System.String)), String)
        strSuccessImport = CType(configurationAppSettings.GetValue("SuccessImport", GetType(System.String)), String)
        strNothingImport = CType(configurationAppSettings.GetValue("NothingImport", GetType(System.String)), String)
        strShutdown = CType(configurationAppSettings.GetValue("Shutdown", GetType(System.String)), String)
        strDeleteAll = CType(configurationAppSettings.GetValue("DeleteAll", GetType(System.String)), String)
        strRefreshAll = CType(configurationAppSettings.GetValue("RefreshAll", GetType(System.String)), String)
        strFile = CType(configurationAppSettings.GetValue("File", GetType(System.String)), String)
        strFiles = CType(configurationAppSettings.GetValue("Files", GetType(System.String)), String)
        strFolder = CType(configurationAppSettings.GetValue("Folder", GetType(System.String)), String)
        strFolders = CType(configurationAppSettings.GetValue("Folders", GetType(System.String)), String)
        strRegKey = CType(configurationAppSettings.GetValue("RegKey", GetType(System.String)), String)
        strRegKeys = CType(configurationAppSettings.GetValue("RegKeys", GetType(System.String)), String)
        strRegValue = CType(configurationAppSettings.GetValue("RegValue", GetType(System.String)), String)
        strRegValues = CType(configurationAppSettings.GetValue("RegValues", GetType(System.String)), String)
        strSureToDel = CType(configurationAppSettings.GetValue("SureToDel", GetType(System.String)), String)
        strSureToRefresh = CType(configurationAppSettings.GetValue("SureToRefresh", GetType(System.String)), String)
        strWarning = CType(configurationAppSettings.GetValue("Warning", GetType(System.String)), String)
        strChangesFound = CType(configurationAppSettings.GetValue("ChangesFound", GetType(System.String)), String)
        strNoChangesFound = CType(configurationAppSettings.GetValue("NoChangesFound", GetType(System.String)), String)
        ' The setting is read as a string and then converted to Boolean: "True" or "False" in any
        ' letter case works, a numeric string gives False for 0 and True otherwise, and any other
        ' text throws InvalidCastException.
        blnRtl = CType(configurationAppSettings.GetValue("RightToLeft", GetType(System.String)), System.Boolean)
    End Sub
End Structure
