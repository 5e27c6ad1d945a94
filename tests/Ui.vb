Imports System.Reflection

''' <summary>
''' Drives the forms as a user would: runs their queued work, answers the dialogs they open and
''' reaches the private members that the form's own handlers use.
''' </summary>
Module Ui

    ''' <summary>Runs the thread's window messages until the condition holds or the time is up.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Each step answers the next modal form that opens on this thread (a dialog or a message
    ''' box), in order. Texts holds what every message box said.
    ''' </summary>
    Function Answer(ByVal ParamArray steps() As Action(Of Form)) As List(Of String)
        Dim queue As New Queue(Of Action(Of Form))(steps)
        Dim texts As New List(Of String)
        Dim handled As New HashSet(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each objWaiting As KeyValuePair(Of Form, Action) In waiting.ToList
                                       If Not objWaiting.Key.Visible Then
                                           waiting.Remove(objWaiting)
                                           runner.BeginInvoke(objWaiting.Value)
                                       End If
                                   Next
                                   If queue.Count = 0 Then
                                       If waiting.Count = 0 Then timer.Stop()
                                       Exit Sub
                                   End If
                                   Dim shown As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Visible AndAlso f.Modal AndAlso Not handled.Contains(f))
                                   If shown Is Nothing Then Exit Sub
                                   handled.Add(shown)
                                   If shown.GetType.Name = "MessageBoxForm" Then texts.Add(CStr(GetField(shown, "msgbox_text")))
                                   shown.BeginInvoke(queue.Dequeue(), shown)
                               End Sub
        timer.Start()
        Return texts
    End Function

    ''' <summary>Clicks the button with this text on the form, then runs the next action.</summary>
    Function Click(ByVal text As String, Optional ByVal thenDo As Action = Nothing) As Action(Of Form)
        Return Sub(f)
                   FindButton(f, text).PerformClick()
                   AfterClose(f, thenDo)
               End Sub
    End Function

    Private waiting As New List(Of KeyValuePair(Of Form, Action))
    Private runner As Control

    ''' <summary>Runs the action once the dialog has closed.</summary>
    Sub AfterClose(ByVal f As Form, ByVal thenDo As Action)
        If thenDo Is Nothing Then Exit Sub
        If runner Is Nothing Then
            runner = New Control
            runner.CreateControl()
        End If
        waiting.Add(New KeyValuePair(Of Form, Action)(f, thenDo))
    End Sub

    Private Function FindButton(ByVal parent As Control, ByVal text As String) As Button
        For Each c As Control In parent.Controls
            If TypeOf c Is Button AndAlso c.Text = text Then Return c
            Dim inner As Button = FindButton(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Function GetField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(target)
    End Function

    Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).SetValue(target, value)
    End Sub

    Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>A folder of its own for one test.</summary>
    Function NewFolder() As String
        Dim strPath As String = Path.Combine(Path.GetTempPath, "barricade-tests", Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strPath)
        Return strPath
    End Function

    ''' <summary>
    ''' Starts the main window as Main does, on a settings file of the test's own that holds the
    ''' given items and every scanning switch on.
    ''' </summary>
    Function StartMain(ByVal ParamArray items() As Object) As Barricade.frmMain
        Dim objCfg As New Barricade.clsCfg
        For Each objItem As Object In items
            If TypeOf objItem Is Barricade.BarricadeItemFile Then objCfg.Files.Add(objItem)
            If TypeOf objItem Is Barricade.BarricadeItemFolder Then objCfg.Folders.Add(objItem)
            If TypeOf objItem Is Barricade.BarricadeItemRegValue Then objCfg.RegValues.Add(objItem)
            If TypeOf objItem Is Barricade.BarricadeItemRegKey Then objCfg.RegKeys.Add(objItem)
        Next
        objCfg.System.FileScanning = True
        objCfg.System.FolderScanning = True
        objCfg.System.RegValueScanning = True
        objCfg.System.RegKeyScanning = True
        Dim strFile As String = Path.Combine(NewFolder, "Barricade.cfg")
        objCfg.Save(strFile)
        Return StartMainOn(strFile)
    End Function

    Friend started As New List(Of Barricade.frmMain)

    Function StartMainOn(ByVal strFile As String) As Barricade.frmMain
        Dim objForm As New Barricade.frmMain
        started.Add(objForm)
        SetField(objForm, "strConfigFile", strFile)
        objForm.Show()
        Return objForm
    End Function

    ''' <summary>A copy of the built programs in a folder of the test's own, to run as a user does.</summary>
    Function CopyOfPrograms() As String
        Dim strFolder As String = NewFolder()
        Dim strFrom As String = Path.GetDirectoryName(GetType(Barricade.frmMain).Assembly.Location)
        For Each strFile As String In Directory.GetFiles(strFrom, "*", SearchOption.AllDirectories)
            Dim strTo As String = Path.Combine(strFolder, strFile.Substring(strFrom.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(strTo))
            File.Copy(strFile, strTo)
        Next
        Return strFolder
    End Function

    Function StartProgram(ByVal strFolder As String, ByVal strExe As String, Optional ByVal strArgs As String = "") As Process
        Dim objInfo As New ProcessStartInfo("mono", strExe & " " & strArgs)
        objInfo.WorkingDirectory = strFolder
        objInfo.UseShellExecute = False
        objInfo.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim objProcess As Process = Process.Start(objInfo)
        Threading.Thread.Sleep(6000)
        Return objProcess
    End Function

    ''' <summary>Mouse and keys on the display, through xdotool.</summary>
    Sub XDo(ByVal strArgs As String)
        Process.Start("xdotool", strArgs).WaitForExit()
        Threading.Thread.Sleep(800)
    End Sub

End Module

''' <summary>
''' Takes the tray icons of the started windows down while the display is still there; left up,
''' they are removed by finalizers after it is gone, which ends the test run.
''' </summary>
Public MustInherit Class WithTrayIcons
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each objForm As Barricade.frmMain In started
            objForm.mainIcon.Visible = False
        Next
    End Sub

End Class
