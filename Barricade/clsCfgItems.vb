' Defines the monitored item types: a shared base with name, path and checksums, and subclasses
' for a file, a folder and a registry value. Name, Path, Checksum and the subclass settings are
' stored as XML attributes, while LocalCheckSum and Changed are excluded from serialization and
' exist only at run time. Each subclass's Value property builds a text snapshot of the current
' state on every read: file content, a concatenated folder listing, or concatenated registry value
' text. Paths for which HasWildcards is true are first expanded through GetFolders, GetRegKeys or
' GetRegValues, and Compare defines equality as trimmed, case-insensitive matching of identifying
' fields.
Imports System.Xml.Serialization

#Region "Base"
<Serializable()> Public Class BarricadeItemBase
#Region "Structures"
    ''' <summary>
    ''' Pairs a result text with the exception that prevented it.
    ''' </summary>
    Public Structure ReturnInfo
        Dim Ex As Exception
        Dim Value As String
    End Structure
#End Region

#Region "Fields"
    Private _name As String
    Private _path As String
    Private _checksum As String
    Private _localchecksum As String
    Private _changed As Boolean
#End Region

#Region "Properties"
    <XmlAttribute("name")> Public Property Name() As String
        Get
            Return _name
        End Get
        Set(ByVal Value As String)
            _name = Value
        End Set
    End Property

    <XmlAttribute("path")> Public Property Path() As String
        Get
            Return _path
        End Get
        Set(ByVal Value As String)
            _path = Value
        End Set
    End Property

    <XmlAttribute("checksum")> Public Property Checksum() As String
        Get
            Return _checksum
        End Get
        Set(ByVal Value As String)
            _checksum = Value
        End Set
    End Property

    ''' <summary>
    ''' Not serialized: only Checksum survives a Save and Load, so after loading this starts as
    ''' Nothing and Changed as False.
    ''' </summary>
    <XmlIgnore()> Public Property LocalCheckSum() As String
        Get
            Return _localchecksum
        End Get
        Set(ByVal Value As String)
            _localchecksum = Value
        End Set
    End Property

    <XmlIgnore()> Public Property Changed() As Boolean
        Get
            Return _changed
        End Get
        Set(ByVal Value As Boolean)
            _changed = Value
        End Set
    End Property
#End Region
End Class
#End Region

#Region "File"
<Serializable()> Public Class BarricadeItemFile
    Inherits BarricadeItemBase

#Region "Fields"
    Private myStreamReader As System.IO.StreamReader
#End Region

#Region "Contructors"
    ''' <summary>
    ''' Parameterless constructor, which XmlSerializer needs to create items while deserializing.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Path As String)
        MyBase.New()
        Me.Name = Name
        Me.Path = Path
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Re-reads the whole file on every access; nothing is cached.
    ''' </summary>
    Public ReadOnly Property Value() As String
        Get
            Return ReadFile(Path)
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns the file's full text as decoded by File.OpenText, which reads UTF-8 and honours a
    ''' byte-order mark. Any exception is swallowed and the function then returns Nothing, so a
    ''' missing file, a locked file and a read error all look the same to callers.
    ''' </summary>
    Private Function ReadFile(ByVal strPath As String) As String
        ' Lowers the priority of whichever thread reads Value, and the change stays in effect
        ' after this method returns.
        Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Lowest
        Dim strDir As String = IO.Path.GetDirectoryName(strPath)
        Try
            myStreamReader = IO.File.OpenText(strPath)
            Return myStreamReader.ReadToEnd
        Catch ex As Exception
        Finally
            ' Runs on success and failure; on success it runs after ReadToEnd has already produced
            ' the return value.
            If Not myStreamReader Is Nothing Then
                myStreamReader.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Equal when Name and Path match after trimming and lowercasing; both items need non-Nothing
    ''' Name and Path or Trim throws. And evaluates both sides, so both comparisons always run.
    ''' </summary>
    Public Function Compare(ByVal objFile As BarricadeItemFile) As Boolean
        Dim Name As Boolean = Me.Name.Trim().ToLower = objFile.Name.Trim().ToLower
        Dim Path As Boolean = Me.Path.Trim().ToLower = objFile.Path.Trim().ToLower
        Return Name And Path
    End Function
#End Region
End Class
#End Region

#Region "Folder"
<Serializable()> Public Class BarricadeItemFolder
    Inherits BarricadeItemBase

#Region "Fields"
    Private _recursive As Boolean
#End Region

#Region "Contructors"
    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Path As String)
        MyBase.New()
        Me.Name = Name
        Me.Path = Path
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Serialized as the "recursive" attribute; decides whether ReadFolder descends into subfolders
    ''' or only lists their paths.
    ''' </summary>
    <XmlAttribute("recursive")> Public Property Recursive() As Boolean
        Get
            Return _recursive
        End Get
        Set(ByVal Value As Boolean)
            _recursive = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the listing afresh on every read.
    ''' </summary>
    <XmlIgnore()> Public ReadOnly Property Value() As String
        Get
            Return ReadFolder(Path, Recursive)
        End Get
    End Property

    <XmlIgnore()> Public ReadOnly Property Value2() As ReturnInfo
        Get
        End Get
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Produces one string describing a folder's contents, so that two readings can be compared.
    ''' The wildcard test uses the item's Path, not strPath: in a recursive call strPath is a
    ''' subfolder while Path is unchanged, so the branch is chosen by the item's own path. Any
    ''' exception, such as a missing folder or denied access, is caught and the call returns
    ''' Nothing.
    ''' </summary>
    Private Function ReadFolder(ByVal strPath As String, ByVal blnRecursive As Boolean) As String
        Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Lowest
        Try
            If HasWildcards(Path) Then
                Dim strFolder As String
                Dim strreturn As String = Nothing
                ' Each folder from GetFolders is read through a temporary item whose Path is that
                ' folder and which carries over Recursive; results are concatenated in order, and
                ' with no matches strreturn stays Nothing and is returned as such.
                Dim colRoots As ArrayList = GetFolders(strPath)
                For Each strFolder In colRoots
                    Dim objFolder As New BarricadeItemFolder("-", strFolder)
                    objFolder.Recursive = blnRecursive
                    strreturn += objFolder.Value
                Next
                Return strreturn
            Else
                Dim strFiles() As String = IO.Directory.GetFiles(strPath)
                Dim strFolders() As String = IO.Directory.GetDirectories(strPath)
                Dim strFile As String
                Dim strFolder As String
                ' Example, non-recursive, for C:\Data holding folder Sub and file A.txt: "C:\Data"
                ' & "c:\data\sub" & "c:\data\a.txt" gives "C:\Datac:\data\subc:\data\a.txt".
                ' Entries are joined without separators, subfolders come before files, and the
                ' leading path keeps its original case while entries are lowercased.
                Dim strReturn As String = strPath

                For Each strFolder In strFolders
                    If blnRecursive Then
                        ' A recursive subfolder contributes its whole listing, which starts with
                        ' its path as GetDirectories returned it, not lowercased; if that
                        ' subfolder cannot be read, the inner call returns Nothing, &= appends
                        ' nothing and the rest of the listing continues.
                        strReturn &= ReadFolder(strFolder, blnRecursive)
                    Else
                        strReturn &= LCase(strFolder)
                    End If

                Next

                ' The result follows the order in which GetFiles and GetDirectories return
                ' entries, so a change in that order changes the string.
                For Each strFile In strFiles
                    strReturn &= LCase(strFile)
                Next

                Return strReturn
            End If
        Catch
        End Try
    End Function

    ''' <summary>
    ''' Same rule as the file Compare: trimmed, lowercased Name and Path must both match. Recursive
    ''' is not compared, so items that differ only in it count as equal.
    ''' </summary>
    Public Function Compare(ByVal objFile As BarricadeItemFolder) As Boolean
        Dim Name As Boolean = Me.Name.Trim().ToLower = objFile.Name.Trim().ToLower
        Dim Path As Boolean = Me.Path.Trim().ToLower = objFile.Path.Trim().ToLower
        Return Name And Path
    End Function
#End Region
End Class
#End Region

#Region "RegValue"
<Serializable()> Public Class BarricadeItemRegValue
    Inherits BarricadeItemBase

#Region "Fields"
    Private _reghive As Microsoft.Win32.RegistryHive
    Private _valuename As String
#End Region

#Region "Contructors"
    Public Sub New()
    End Sub
    Public Sub New(ByVal Name As String, ByVal Path As String, ByVal Hive As Microsoft.Win32.RegistryHive, ByVal ValueName As String)
        MyBase.New()
        Me.Name = Name
        Me.Path = Path
        Me.RegHive = Hive
        Me.ValueName = ValueName
    End Sub
#End Region

#Region "Properties"
    <XmlIgnore()> Public ReadOnly Property Value() As String
        Get
            Return ReadRegValue(RegHive, Path, ValueName)
        End Get
    End Property

    <XmlIgnore()> Public ReadOnly Property Value2() As String
        Get
        End Get
    End Property

    ''' <summary>
    ''' Serialized as the enum member name, e.g. reghive="LocalMachine".
    ''' </summary>
    <XmlAttribute("reghive")> Public Property RegHive() As Microsoft.Win32.RegistryHive
        Get
            Return _reghive
        End Get
        Set(ByVal Value As Microsoft.Win32.RegistryHive)
            _reghive = Value
        End Set
    End Property

    <XmlAttribute("valuename")> Public Property ValueName() As String
        Get
            Return _valuename
        End Get
        Set(ByVal Value As String)
            _valuename = Value
        End Set
    End Property
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns the concatenated text of the matching values, or Nothing when nothing non-blank was
    ''' read. Key path and value name may each contain wildcards: a wildcard key path is expanded
    ''' through GetRegKeys into several open keys, otherwise a single key is opened read-only under
    ''' the hive's root. There is no Catch here, so exceptions from opening or reading keys reach
    ''' the caller.
    ''' </summary>
    Public Function ReadRegValue(ByVal objHive As Microsoft.Win32.RegistryHive, ByVal strKeyPath As String, ByVal strValueName As String) As String
        'Define variable's
        Dim colRoots As New ArrayList
        Dim objKey As Microsoft.Win32.RegistryKey
        Dim strReturn As String = Nothing
        Dim objRoot As Microsoft.Win32.RegistryKey

        'Check for wildcards
        If HasWildcards(strKeyPath) Then
            'Generate list of matching regkeys
            colRoots = GetRegKeys(objHive, strKeyPath)
        Else
            'Open one regkey
            Select Case objHive
                ' A hive without a Case leaves objRoot at Nothing, as does OpenSubKey when the
                ' subkey does not exist; False opens the key without write access.
                Case Microsoft.Win32.RegistryHive.ClassesRoot : objRoot = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.CurrentConfig : objRoot = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.CurrentUser : objRoot = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.DynData : objRoot = Microsoft.Win32.Registry.DynData.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.LocalMachine : objRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.PerformanceData : objRoot = Microsoft.Win32.Registry.PerformanceData.OpenSubKey(strKeyPath, False)
                Case Microsoft.Win32.RegistryHive.Users : objRoot = Microsoft.Win32.Registry.Users.OpenSubKey(strKeyPath, False)
            End Select
            ' A Nothing entry may be added here; neither value-name branch reads it, so a missing key adds nothing.
            colRoots.Add(objRoot)
        End If

        'Open values
        Dim intindex As Integer
        Dim objReturn As RegItem
        Dim colReturn As ArrayList
        Dim strSubKeyPath As String
        For Each objKey In colRoots
            If HasWildcards(strValueName) AndAlso Not objKey Is Nothing Then
                'Calculate subkey path
                intindex = objKey.Name.IndexOf("\") + 1
                strSubKeyPath = objKey.Name.Substring(intindex, objKey.Name.Length - intindex)
                ' Removes a single leading backslash if one remains after the cut, so GetRegValues
                ' gets a path that starts with a key name.
                If strSubKeyPath.StartsWith("\") Then
                    strSubKeyPath = Replace(strSubKeyPath, "\", "", 1, 1)
                End If

                'Generate list of matching regvalues
                colReturn = GetRegValues(objHive, strSubKeyPath, strValueName)
                ' All matched values are read before any of their keys is closed; each RegItem
                ' carries the open key it was found in.
                For Each objReturn In colReturn
                    strReturn &= ValueText(objReturn.objKey.GetValue(objReturn.strValue))
                Next
                For Each objReturn In colReturn
                    objReturn.objKey.Close()
                Next
            Else
                'Open one regvalue
                If Not objKey Is Nothing Then
                    strReturn &= ValueText(objKey.GetValue(strValueName))
                End If
            End If
            ' Closes the colRoots key in both branches, including keys that GetRegKeys opened.
            If Not objKey Is Nothing Then objKey.Close()
        Next

        ' Whitespace-only text counts as no value, so a missing, empty or blank value all return
        ' Nothing. Example: values "a" and "" concatenate to "a", which is returned.
        If strReturn Is Nothing OrElse strReturn.Trim.Length = 0 Then
            Return Nothing
        Else
            Return strReturn
        End If
    End Function

    ''' <summary>
    ''' A binary or multi-string value is an array, which CStr cannot convert, so its items are
    ''' joined with spaces.
    ''' </summary>
    Private Function ValueText(ByVal objValue As Object) As String
        ' CStr renders each item, so a binary value with bytes 1 and 255 becomes "1 255" and a
        ' multi-string {"x","y"} becomes "x y"; a non-array value such as a DWORD becomes its
        ' decimal text, and a missing value gives Nothing, which adds nothing to the caller's
        ' string.
        If TypeOf objValue Is Array Then Return Join(CType(objValue, IEnumerable).Cast(Of Object).Select(Function(o) CStr(o)).ToArray)
        Return CStr(objValue)
    End Function

    Public Function ReadRegValue2(ByVal objHive As Microsoft.Win32.RegistryHive, ByVal strKeyPath As String, ByVal strValueName As String, ByRef strReturn As String) As ReturnInfo
    End Function

    ''' <summary>
    ''' Equal when Name, Path and ValueName match after trimming and lowercasing and RegHive is the
    ''' same enum value; e.g. " Run " under LocalMachine matches "run" under LocalMachine but not
    ''' under CurrentUser. Name, Path and ValueName must be non-Nothing on both items.
    ''' </summary>
    Public Function Compare(ByVal objRegValue As BarricadeItemRegValue) As Boolean
        Dim Name As Boolean = Me.Name.Trim().ToLower = objRegValue.Name.Trim().ToLower
        Dim Path As Boolean = Me.Path.Trim().ToLower = objRegValue.Path.Trim().ToLower
        Dim Hive As Boolean = Me.RegHive = objRegValue.RegHive
        Dim ValueName As Boolean = Me.ValueName.Trim().ToLower = objRegValue.ValueName.Trim().ToLower
        Return Name And Path And Hive And ValueName
    End Function
#End Region
End Class
#End Region
