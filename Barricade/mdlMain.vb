' Shared helpers hold the global configuration and localization objects, write to the event log,
' fill a tree's four top nodes, take MD5 hashes of text and files, and test or expand file and
' registry paths. Folder, file, registry key and value paths may hold wildcards: GetFiles expands
' its folder part through GetFolders, and GetRegValues builds on GetRegKeys. Both walk one path
' segment per level, keeping the matches of one level as the parents of the next. Registry keys
' come back open, so the caller must close them. Hashing and expansion lower the calling thread's
' priority and do not restore it.
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.IO
Imports Microsoft.VisualBasic

Module mdlMain

    Public Config As clsCfg
    Public objFso As Object

    ''' <summary>
    ''' Gives the captions of the tree's top nodes, so it must be set before BaseNodes runs.
    ''' </summary>
    Public objLocal As BarricadeLocalize

    ''' <summary>
    ''' Identifies one registry value: the open key that holds it plus the value name. objHive
    ''' records which root the key came from; the caller closes the key once the value is read.
    ''' </summary>
    Public Structure RegItem
        Public objHive As RegistryHive
        Public objKey As RegistryKey
        Public strValue As String
    End Structure

    ''' <summary>
    ''' Writes only on Windows NT platforms; elsewhere the text is dropped. Each call makes a new
    ''' EventLog on the log "Barricade" with the source "Barricade.exe".
    ''' </summary>
    Public Sub LogEvent(ByVal strText As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            Dim EventLogger As EventLog
            EventLogger = New EventLog("Barricade")
            EventLogger.Source = "Barricade.exe"
            EventLogger.WriteEntry(strText)
        End If
    End Sub

    ''' <summary>
    ''' Adds four top nodes after any that are already there, without clearing them. Each node's
    ''' image index is the same as its place in this order (files 0, folders 1, registry values 2,
    ''' registry keys 3), so changing the order changes both.
    ''' </summary>
    Public Sub BaseNodes(ByVal objTv As TreeView)

        With objTv
            With .Nodes.Add(objLocal.strFiles)
                .ImageIndex = 0
                .SelectedImageIndex = 0
            End With
            With .Nodes.Add(objLocal.strFolders)
                .ImageIndex = 1
                .SelectedImageIndex = 1
            End With
            With .Nodes.Add(objLocal.strRegValues)
                .ImageIndex = 2
                .SelectedImageIndex = 2
            End With
            With .Nodes.Add(objLocal.strRegKeys)
                .ImageIndex = 3
                .SelectedImageIndex = 3
            End With
        End With

    End Sub

    ''' <summary>
    ''' The hash is MD5 in Base64: 16 bytes give a 24-character string. Nothing in
    ''' gives Nothing out.
    ''' </summary>
    Public Function MD5CheckSum(ByVal strText As String) As String
        Dim oMD5 As System.Security.Cryptography.HashAlgorithm
        Dim oEnc As System.Text.ASCIIEncoding

        Dim bToHash() As Byte
        Dim bMD5() As Byte

        ' The calling thread stays at the lowest priority after this returns, and so do callers of
        ' the other helpers below that do the same.
        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        oMD5 = System.Security.Cryptography.MD5.Create()
        oEnc = New System.Text.ASCIIEncoding

        ' ASCIIEncoding turns each non-ASCII character into "?", so texts that differ only in
        ' those characters hash the same.
        If Not strText Is Nothing Then
            bToHash = oEnc.GetBytes(strText)
            bMD5 = oMD5.ComputeHash(bToHash)
            Return Convert.ToBase64String(bMD5)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns the Base64 MD5 of the file's contents. If opening or reading throws, for instance on
    ''' a file another process holds, it copies the file to a temporary path and hashes the copy.
    ''' Nothing comes back if the copy fails too.
    ''' </summary>
    Public Function MD5CheckSumFile(ByVal strFile As String) As String
        Dim oFI As System.IO.FileStream
        Dim oMD5 As System.Security.Cryptography.HashAlgorithm

        Dim bToHash() As Byte
        Dim bMD5() As Byte

        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        oMD5 = System.Security.Cryptography.MD5.Create()

        Try
            oFI = System.IO.File.OpenRead(strFile)
            ' A file too long for one buffer is hashed as it is read; a copy of it would fail alike.
            If oFI.Length >= Integer.MaxValue Then Return Convert.ToBase64String(oMD5.ComputeHash(oFI))

            ReDim bToHash(CInt(oFI.Length))

            oFI.Read(bToHash, 0, CInt(oFI.Length))

            bMD5 = oMD5.ComputeHash(bToHash)

            Return Convert.ToBase64String(bMD5)
        Catch newEx As Exception
            Dim strTempFileCopy As String

            ' GetTempFileName creates an empty file. File.Copy without overwrite would fail on it,
            ' so that file is deleted first.
            strTempFileCopy = IO.Path.GetTempFileName

            If IO.File.Exists(strTempFileCopy) Then
                Try
                    IO.File.Delete(strTempFileCopy)
                Catch

                End Try
            End If

            Try
                IO.File.Copy(strFile, strTempFileCopy)

                Dim strHash As String
                ' The copy is hashed through this same function, and the copy is then deleted
                ' whatever the outcome of the delete.
                strHash = MD5CheckSumFile(strTempFileCopy)

                Try
                    IO.File.Delete(strTempFileCopy)
                Catch

                End Try

                Return strHash
            Catch ex As Exception
                Return Nothing
            End Try
        Finally
            ' Runs on every exit, including the early return for very long files, so the stream is
            ' closed before the temporary copy is used.
            If Not oFI Is Nothing Then
                oFI.Close()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Opens read-only the key of this full name, or returns the hive root of a root's name. Under
    ''' Mono a key stops working once another handle on the same key is closed, as the watchers do
    ''' after each pass, so the dialogs open a key that they keep again before they read it.
    ''' </summary>
    Public Function OpenRegKey(ByVal strName As String) As RegistryKey
        ' A name equal to a root returns the shared root object itself; a name under a root opens
        ' a new read-only handle. Testing the root name plus "\" keeps "HKEY_USERSX" from matching
        ' HKEY_USERS, and "HKEY_CURRENT_USER\Software" opens "Software" under CurrentUser.
        For Each objRoot As RegistryKey In New RegistryKey() {Registry.ClassesRoot, Registry.CurrentUser, Registry.LocalMachine, Registry.Users, Registry.CurrentConfig, Registry.DynData, Registry.PerformanceData}
            If strName = objRoot.Name Then Return objRoot
            If strName.StartsWith(objRoot.Name & "\") Then Return objRoot.OpenSubKey(strName.Substring(objRoot.Name.Length + 1), False)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The key is opened read-only only to see whether it exists, and it is closed at once.
    ''' </summary>
    Public Function RegKeyExist(ByVal objHive As RegistryHive, ByVal strPath As String) As Boolean
        Dim objRoot As RegistryKey
        Dim objKey As RegistryKey

        Select Case objHive
            Case RegistryHive.ClassesRoot
                objRoot = Microsoft.Win32.Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                objRoot = Microsoft.Win32.Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                objRoot = Microsoft.Win32.Registry.CurrentUser
            Case RegistryHive.DynData
                objRoot = Microsoft.Win32.Registry.DynData
            Case RegistryHive.LocalMachine
                objRoot = Microsoft.Win32.Registry.LocalMachine
            Case RegistryHive.PerformanceData
                objRoot = Microsoft.Win32.Registry.PerformanceData
            Case RegistryHive.Users
                objRoot = Microsoft.Win32.Registry.Users
        End Select

        objKey = objRoot.OpenSubKey(strPath, False)

        If objKey Is Nothing Then
            Return False
        Else
            objKey.Close()
            Return True
        End If
    End Function

    ''' <summary>
    ''' Value names are compared after lowering both sides, so "Path" matches "PATH". The names are
    ''' copied out before the key is closed.
    ''' </summary>
    Public Function RegValueExist(ByVal objHive As RegistryHive, ByVal strPath As String, ByVal strValueName As String) As Boolean
        Dim objRoot As RegistryKey
        Dim objKey As RegistryKey

        Dim strValueNames() As String


        Select Case objHive
            Case RegistryHive.ClassesRoot
                objRoot = Microsoft.Win32.Registry.ClassesRoot
            Case RegistryHive.CurrentConfig
                objRoot = Microsoft.Win32.Registry.CurrentConfig
            Case RegistryHive.CurrentUser
                objRoot = Microsoft.Win32.Registry.CurrentUser
            Case RegistryHive.DynData
                objRoot = Microsoft.Win32.Registry.DynData
            Case RegistryHive.LocalMachine
                objRoot = Microsoft.Win32.Registry.LocalMachine
            Case RegistryHive.PerformanceData
                objRoot = Microsoft.Win32.Registry.PerformanceData
            Case RegistryHive.Users
                objRoot = Microsoft.Win32.Registry.Users
        End Select

        objKey = objRoot.OpenSubKey(strPath, False)

        If Not objKey Is Nothing Then
            strValueNames = objKey.GetValueNames
            objKey.Close()

            For Each strValue As String In strValueNames
                If strValue.ToLower = strValueName.ToLower Then
                    Return True
                End If
            Next

            Return False
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the sorted full paths of the folders that match each segment in turn. The root
    ''' ("C:\" or "\\server\share\") is taken as it stands. For "C:\Program*\Micro*", the first
    ''' level collects the folders under C:\ matching "Program*", and the second collects their
    ''' subfolders matching "Micro*". With no segments left, only the root is returned.
    ''' </summary>
    Public Function GetFolders(ByVal strPath As String) As ArrayList
        Dim arrFoldersReturn As New ArrayList
        Dim arrFoldersNext As New ArrayList

        Dim strFolder() As String

        Dim intPos As Integer
        Dim intCount As Integer

        Dim strRemFolder As String

        Dim blnServer As Boolean

        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        ' The path must have at least two characters; a local path is taken as having a
        ' three-character drive root.
        blnServer = strPath.Substring(0, 2) = "\\"

        If blnServer Then
            ' Searching from index 3 finds the backslash that ends the server name. For
            ' "\\srv\share\a*", intPos is 5 and intCount is 11, which gives the root
            ' "\\srv\share\" and the remaining segment "a*".
            intPos = strPath.IndexOf("\", 3)
            intCount = strPath.IndexOf("\", intPos + 1)
            ' A path that ends at the share has no backslash after it, so one is added.
            If intCount = -1 Then strPath &= "\" : intCount = strPath.Length - 1

            strRemFolder = strPath.Substring(intCount + 1, strPath.Length - (intCount + 1))
            strFolder = Split(strRemFolder, "\")

            arrFoldersReturn.Add(strPath.Substring(0, intCount + 1))
        Else
            arrFoldersReturn.Add(strPath.Substring(0, 3))

            ' Removes the drive root, leaving the segments. A trailing backslash leaves an empty
            ' last segment, which the loop skips.
            strFolder = Split(Replace(strPath, arrFoldersReturn(0), ""), "\")
        End If

        Dim strFirstFolder As String
        Dim strPathThisRun As String

        Dim strGetDir() As String
        Dim strDir As String

        For Each strFirstFolder In strFolder
            If strFirstFolder.Trim.Length > 0 Then
                arrFoldersNext.Clear()

                For Each strPathThisRun In arrFoldersReturn
                    ' A folder that cannot be listed, such as the root of a missing drive, matches
                    ' nothing, as GetRegKeys skips a key that does not open.
                    Try
                        ' GetDirectories applies the segment as a file-system pattern in which
                        ' only "*" and "?" are wildcards.
                        strGetDir = Directory.GetDirectories(strPathThisRun, strFirstFolder)
                    Catch
                        strGetDir = New String() {}
                    End Try

                    For Each strDir In strGetDir
                        arrFoldersNext.Add(strDir)
                    Next
                Next

                ' The matches of this level replace the list and become the parents searched at
                ' the next level.
                arrFoldersReturn.Clear()

                For Each strDir In arrFoldersNext
                    arrFoldersReturn.Add(strDir)
                Next
            End If
        Next

        arrFoldersReturn.Sort()

        Return arrFoldersReturn

    End Function

    ''' <summary>
    ''' Splits the path at its last backslash. For "C:\Logs\*\*.txt", the folder part "C:\Logs\*\"
    ''' is expanded by GetFolders, and "*.txt" is matched in each folder found.
    ''' </summary>
    Public Function GetFiles(ByVal strPath As String) As ArrayList

        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        Dim intLast As Integer

        intLast = strPath.LastIndexOf("\")

        Dim strBase As String
        Dim strFiles As String

        Dim arrFolders As ArrayList
        Dim arrFiles As New ArrayList

        Dim strFolder As String
        Dim strFile As String

        strBase = strPath.Substring(0, intLast + 1)
        strFiles = strPath.Substring(intLast + 1, strPath.Length - (intLast + 1))

        arrFolders = GetFolders(strBase)

        For Each strFolder In arrFolders
            ' Dir with an argument starts a new listing, and Dir() continues the latest one. So
            ' each folder's listing must end, with an empty result, before the next folder starts.
            strFile = Dir(strFolder & "\" & strFiles)

            Do Until strFile = ""

                ' Keeps only names that exist as files under this folder.
                If File.Exists(strFolder & "\" & strFile) Then
                    arrFiles.Add(strFolder & "\" & strFile)
                End If

                strFile = Dir()
            Loop

        Next

        arrFiles.Sort()

        Return arrFiles

    End Function

    ''' <summary>
    ''' Walks the path one segment per level and matches subkey names with Like after lowering both.
    ''' Besides "*" and "?", "#" and "[...]" also act as patterns. Keys that fail to open are
    ''' skipped. The keys of each level are closed once their subkeys are open; the returned keys
    ''' are left open, and the caller closes them.
    ''' </summary>
    Public Function GetRegKeys(ByVal objHive As Microsoft.Win32.RegistryHive, ByVal strPath As String) As ArrayList
        Dim arrKeysReturn As New ArrayList
        Dim arrKeysNext As New ArrayList
        Dim arrPath() As String

        Dim objRoot As RegistryKey
        Dim objKey As RegistryKey

        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        Select Case objHive
            Case RegistryHive.ClassesRoot
                ' Opens a separate handle on the root, so that closing it after the first level
                ' leaves the shared static root object usable.
                objRoot = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("", False)
            Case RegistryHive.CurrentConfig
                objRoot = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey("", False)
            Case RegistryHive.CurrentUser
                objRoot = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("", False)
            Case RegistryHive.DynData
                objRoot = Microsoft.Win32.Registry.DynData.OpenSubKey("", False)
            Case RegistryHive.LocalMachine
                objRoot = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", False)
            Case RegistryHive.PerformanceData
                objRoot = Microsoft.Win32.Registry.PerformanceData.OpenSubKey("", False)
            Case RegistryHive.Users
                objRoot = Microsoft.Win32.Registry.Users.OpenSubKey("", False)
        End Select

        ' Each backslash-separated segment is one level. "Software\Micro*" first finds "Software"
        ' under the root, then its subkeys matching "Micro*".
        arrPath = Split(strPath, "\")

        arrKeysReturn.Add(objRoot)

        Dim strFolder As String
        Dim strSubKeys() As String
        Dim objSubKey As RegistryKey

        For Each strFolder In arrPath
            arrKeysNext.Clear()

            For Each objKey In arrKeysReturn

                strSubKeys = objKey.GetSubKeyNames
                Array.Sort(strSubKeys)

                For Each strKey As String In strSubKeys
                    ' Lowering both sides makes the match ignore case, whatever the module's
                    ' Option Compare.
                    If strKey.ToLower Like strFolder.ToLower Then
                        Try
                            objSubKey = objKey.OpenSubKey(strKey, False)
                            arrKeysNext.Add(objSubKey)
                        Catch
                            'Can't open this key for some reason

                        End Try
                    End If
                Next
                ' The parent is closed after all its matching subkeys are opened, so only the keys
                ' of the deepest level stay open.
                objKey.Close()
            Next

            arrKeysReturn.Clear()

            For Each objSubKey In arrKeysNext
                arrKeysReturn.Add(objSubKey)
            Next
        Next

        Return arrKeysReturn

    End Function

    ''' <summary>
    ''' Returns one RegItem for each matching value name in every matching key. Names are sorted
    ''' within each key, and each item holds its open key, which the caller closes once it has read
    ''' the values. A key where no name matches is closed here.
    ''' </summary>
    Public Function GetRegValues(ByVal objHive As Microsoft.Win32.RegistryHive, ByVal strPath As String, ByVal strValue As String) As ArrayList
        Dim arrKeys As ArrayList
        Dim objKey As RegistryKey
        Dim strValues() As String

        Dim arrValues As New ArrayList

        Dim Value As RegItem

        Threading.Thread.CurrentThread.Priority = System.Threading.ThreadPriority.Lowest

        arrKeys = GetRegKeys(objHive, strPath)

        For Each objKey In arrKeys
            Dim intCount As Integer = arrValues.Count
            strValues = objKey.GetValueNames

            Array.Sort(strValues)

            For Each strValueName As String In strValues
                If strValueName.ToLower Like strValue.ToLower Then

                    Value = New RegItem

                    ' Items for several values of one key share the same key object, so closing
                    ' that key once serves all of them.
                    Value.objHive = objHive
                    Value.objKey = objKey
                    Value.strValue = strValueName

                    arrValues.Add(Value)
                End If
            Next
            If arrValues.Count = intCount Then objKey.Close()
        Next

        Return arrValues
    End Function

    ''' <summary>
    ''' Only "*" and "?" count here. "#" and "[...]", which GetRegKeys also treats as patterns, are
    ''' not reported.
    ''' </summary>
    Public Function HasWildcards(ByVal strString As String) As Boolean
        Dim intPos1 As Integer
        Dim intPos2 As Integer

        intPos1 = strString.IndexOf("*")
        intPos2 = strString.IndexOf("?")

        Return intPos1 > -1 Or intPos2 > -1
    End Function

    ''' <summary>
    ''' Wildcards are allowed only after the root. "\\srv*\share\x" gives False because its root
    ''' "\\srv*\share\" holds "*". "C:\*\x" gives True because its root "C:\" holds none.
    ''' </summary>
    Public Function ValidWildcardPath(ByVal strPath As String) As Boolean
        Dim arrFoldersReturn As New ArrayList

        Dim strFolder() As String

        Dim intPos As Integer
        Dim intCount As Integer

        Dim strRemFolder As String

        Dim blnServer As Boolean

        ' Like GetFolders, this needs at least two characters, and a local path is taken as having
        ' a three-character drive root.
        blnServer = strPath.Substring(0, 2) = "\\"

        If blnServer Then
            intPos = strPath.IndexOf("\", 3)
            intCount = strPath.IndexOf("\", intPos + 1)
            ' A path that ends at the share has no backslash after it, so one is added.
            If intCount = -1 Then strPath &= "\" : intCount = strPath.Length - 1

            strRemFolder = strPath.Substring(intCount + 1, strPath.Length - (intCount + 1))
            strFolder = Split(strRemFolder, "\")

            arrFoldersReturn.Add(strPath.Substring(0, intCount + 1))

            If HasWildcards(arrFoldersReturn(0)) Then
                Return False
            End If
        Else
            ' The first three characters of a local path are its drive root. For "*:\x", the root
            ' "*:\" holds "*", so the path is rejected.
            arrFoldersReturn.Add(strPath.Substring(0, 3))

            strFolder = Split(Replace(strPath, arrFoldersReturn(0), ""), "\")

            If HasWildcards(arrFoldersReturn(0)) Then
                Return False
            End If
        End If

        Return True
    End Function

End Module
