' Describes a registry key to check, with its recursion flag and hive saved as XML attributes and
' its Name and Path taken from BarricadeItemBase. Reading Value runs ReadRegKey on the entry's own
' hive, path and flag, which builds one string of key paths and value names from the live
' registry. A path with wildcards is first expanded through mdlMain.GetRegKeys. Compare matches
' two entries by trimmed, case-insensitive name and path and by the same hive.
Imports System.Xml.Serialization
Imports Microsoft.Win32

<Serializable()> _
Public Class BarricadeItemRegKey
    Inherits BarricadeItemBase


    Private _recursive As Boolean
    Private _reghive As RegistryHive

    ''' <summary>
    ''' Parameterless constructor that XmlSerializer needs to rebuild entries.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String, ByVal Path As String, ByVal Hive As RegistryHive)
        Me.Name = Name
        Me.Path = Path
        RegHive = Hive
    End Sub

    <XmlAttributeAttribute("recursive")> _
    Property Recursive() As Boolean
        Get
            Return _recursive
        End Get
        Set(ByVal Value As Boolean)
            _recursive = Value
        End Set
    End Property
    ''' <summary>
    ''' Nothing is stored here; each read queries the registry again, and a key that cannot be
    ''' opened gives Nothing.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property Value() As String
        Get
            Return ReadRegKey(RegHive, Path, Recursive)
        End Get
    End Property

    <XmlIgnore()> _
    Public ReadOnly Property Value2() As ReturnInfo
        Get
            Dim objReturnInfo As ReturnInfo

            Return objReturnInfo
        End Get
    End Property

    <XmlAttributeAttribute("reghive")> _
    Property RegHive() As RegistryHive
        Get
            Return _reghive
        End Get
        Set(ByVal Value As RegistryHive)
            _reghive = Value
        End Set
    End Property


    Public Function Compare(ByVal objRegKey As BarricadeItemRegKey) As Boolean
        Dim blnName As Boolean
        Dim blnPath As Boolean
        Dim blnHive As Boolean


        ' Name and Path must be set on both entries, since Trim is called on them directly.
        blnName = (Name.Trim.ToLower = objRegKey.Name.Trim.ToLower)

        blnPath = (Path.Trim.ToLower = objRegKey.Path.Trim.ToLower)

        blnHive = (RegHive = objRegKey.RegHive)


        Return (blnName And blnPath And blnHive)
    End Function

    ''' <summary>
    ''' Worked example, with no wildcards and no recursion: path Software\App with subkey Opt and
    ''' value Ver yields Software\Appsoftware\app\optSoftware\App\ver, with no separators between
    ''' the parts.
    ''' </summary>
    Public Function ReadRegKey(ByVal objHive As Microsoft.Win32.RegistryHive, ByVal strKeyPath As String, ByVal blnRecursive As Boolean) As String
        ' The lowered priority stays on the calling thread after this method returns.
        Threading.Thread.CurrentThread.Priority = Threading.ThreadPriority.Lowest

        Dim regKey As Microsoft.Win32.RegistryKey
        Dim lstKeys As ArrayList
        Dim strText As String


        ' If the regkey has a wild card in it ...
        If mdlMain.HasWildcards(strKeyPath) = True Then
            ' Each element is used as an open RegistryKey and is closed at the end of its own
            ' pass.
            lstKeys = mdlMain.GetRegKeys(objHive, strKeyPath)
            'loop...

            For Each regKey In lstKeys
                ' Create the String
                Dim strSubKeys() As String
                Dim strData() As String
                Dim startPos As Integer
                Dim endpos As Integer
                Dim strName As String

                strSubKeys = regKey.GetSubKeyNames()
                strData = regKey.GetValueNames()
                ' VB strings have no escapes, so this searches for two literal backslashes; for a
                ' name A\\B\C the cut starts at index 3 and strName is B\C.
                startPos = regKey.Name.IndexOf("\\") + 2
                endpos = regKey.Name.Length
                strName = regKey.Name.Substring(startPos, endpos - startPos)
                strText = strText & strName & "\"

                Dim strSubKey As String
                Dim strValueName As String

                For Each strSubKey In strSubKeys
                    If blnRecursive Then
                        ' The recursive call passes this matched key's own path plus the subkey
                        ' name, so each subkey is read once, even when other matched keys have a
                        ' subkey of the same name.
                        strText = strText & ReadRegKey(objHive, strName & "\" & strSubKey, True)
                    Else
                        strText = strText & LCase(strName & "\" & strSubKey)
                    End If
                Next
                For Each strValueName In strData
                    ' Only the value name is lowercased; the key part keeps its case.
                    strText = strText & strName & "\" & LCase(strValueName)
                Next
                regKey.Close()
            Next


            ' If no keys matched, strText was never assigned and Nothing is returned.
            Return strText


            'If the regkey path doesn't have a wildcard in it
        Else

            ' The function name itself is the accumulator in this branch, seeded with the path as
            ' given.
            ReadRegKey = strKeyPath


            Dim strSubKeys() As String
            Dim strData() As String
            Dim strSubKey As String
            Dim strValueName As String

            ' Keys are opened read-only; a hive not listed here leaves regKey Nothing, which leads
            ' to the Nothing return below.
            Select Case objHive
                Case RegistryHive.ClassesRoot
                    regKey = Registry.ClassesRoot.OpenSubKey(strKeyPath, False)
                Case RegistryHive.CurrentConfig
                    regKey = Registry.CurrentConfig.OpenSubKey(strKeyPath, False)
                Case RegistryHive.CurrentUser
                    regKey = Registry.CurrentUser.OpenSubKey(strKeyPath, False)
                Case RegistryHive.DynData
                    regKey = Registry.DynData.OpenSubKey(strKeyPath, False)
                Case RegistryHive.LocalMachine
                    regKey = Registry.LocalMachine.OpenSubKey(strKeyPath, False)
                Case RegistryHive.PerformanceData
                    regKey = Registry.PerformanceData.OpenSubKey(strKeyPath, False)
                Case RegistryHive.Users
                    regKey = Registry.Users.OpenSubKey(strKeyPath, False)
            End Select

            If (regKey Is Nothing) = False Then
                strSubKeys = regKey.GetSubKeyNames()
                strData = regKey.GetValueNames()
                ' The names are copied and the key is closed before recursing, so no handle from
                ' this level stays open during recursion.
                regKey.Close()

                For Each strSubKey In strSubKeys
                    If blnRecursive Then
                        ' A subkey that disappears before the recursive call yields Nothing, which
                        ' & treats as an empty string.
                        ReadRegKey = ReadRegKey & ReadRegKey(objHive, strKeyPath & "\" & strSubKey, True)
                    Else
                        ReadRegKey = ReadRegKey & LCase(strKeyPath & "\" & strSubKey)
                    End If
                Next
                For Each strValueName In strData
                    ReadRegKey = ReadRegKey & strKeyPath & "\" & LCase(strValueName)
                Next
            Else
                Return Nothing
            End If

        End If

        Return ReadRegKey
    End Function
End Class
