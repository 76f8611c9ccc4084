' Runs a tray-resident Windows Forms program. Main sets up a per-instance log and settings file
' and stops early if a window with this instance's title already exists. Otherwise it builds the
' tray icon, hosts, plugins and a definition list, then enters a message loop that has no main
' form. A later launch reaches the running instance through window messages (WM_COPYDATA with a
' file path, or the custom message 1587), and SendmessageReceived acts on them. ProgramEnd and
' FinishProgramEnd tear this shared module state down in a fixed order; logging, diagnostics and
' an HTTP multipart upload helper complete the module.
Imports X10Interfaces
Imports Microsoft.Win32
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Friend Module ProgramManagment
    Public ProgramFolder As String = Application.StartupPath
    ''' <summary>
    ''' Every instance shares this folder and tells its files apart by name. It must exist before
    ''' the first Log call, which is why Main creates it before logging.
    ''' </summary>
    Public SettingsFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\X10Receiver.NET"
    ''' <summary>
    ''' 0 means the default instance. A value n from "-InstanceID n" is shown to the user as n-1, so
    ''' "-InstanceID 1" gives the title "X10AdditionalSMInput-0", the log "x10-1.log" and
    ''' "Settings0.xml".
    ''' </summary>
    Public InstanceID As Integer
    ''' <summary>
    ''' Becomes True only after Main's startup block has finished without an exception; ShowMainForm
    ''' and the "show" message both check it.
    ''' </summary>
    Private Inited As Boolean
    ''' <summary>
    ''' Serves two purposes: ProgramEnd uses it to ask FinishProgramEnd for Application.Restart, and
    ''' before Inited ShowMainForm uses it to defer showing the form until Main reaches its end.
    ''' </summary>
    Private RestartAfterProgramEnd As Boolean
    Friend MainForm As frmMain
    Friend WithEvents TrayIcon As NotifyIcon
    Friend WithEvents BeendenButton As ToolStripItem
    Friend WithEvents WiederherstellenButton As ToolStripItem
    ''' <summary>
    ''' Read once in Main. It decides whether a single or a double left click on the tray icon
    ''' toggles the window, so exactly one of the two click handlers acts.
    ''' </summary>
    Private TrayIconDoubleClick As Boolean
    Private Const WM_COPYDATA As Integer = &H4A
    Friend LogFile As String
    ''' <summary>
    ''' Layout passed by reference with WM_COPYDATA. Only lpData carries text here, and cbData is
    ''' set to the string length plus one for the terminating null.
    ''' </summary>
    Private Structure COPYDATASTRUCT
        Public dwData As IntPtr
        Public cbData As Integer
        Public lpData As String
    End Structure
    ''' <summary>
    ''' Overload for the custom message 1587, whose wParam and lParam are small integers.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByVal lParam As IntPtr) As Integer
    End Function
    ''' <summary>
    ''' Overload for WM_COPYDATA. HandleRef keeps the receiver object alive while the native call
    ''' uses the handle.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Function SendMessage(ByVal hWnd As HandleRef, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByRef lParam As COPYDATASTRUCT) As IntPtr
    End Function
    ''' <summary>
    ''' Finds a window by its title alone, because callers pass vbNullString as the class name.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="FindWindow")>
    Public Function FindWindow(ByVal strClassName As String, ByVal strWindowName As String) As Integer
    End Function
    ''' <summary>
    ''' The Windows Forms message loop needs a single-threaded apartment. The order inside Main
    ''' matters: log path, duplicate check, own receiver window, settings, UI, plugins, definition
    ''' list, then Inited and Application.Run.
    ''' </summary>
    <STAThread()>
    Public Sub Main()
        Dim LookForTitle As String = ""

        Try
            ' Covers exceptions raised on the UI thread once the message loop runs. Failures
            ' during startup are caught by the Catch below instead.
            AddHandler Application.ThreadException, AddressOf ExceptionHandler
            If My.Application.CommandLineArgs.Contains("-InstanceID") Then
                ' Reads the argument that follows the flag. A missing or non-numeric value makes
                ' indexing or CInt throw, which ends startup through the Catch.
                InstanceID = CInt(My.Application.CommandLineArgs(My.Application.CommandLineArgs.IndexOf("-InstanceID") + 1))
            End If
            If Not FileIO.FileSystem.DirectoryExists(SettingsFolder) Then
                MkDir(SettingsFolder)
            End If
            ' LogFile must be assigned before the first Log call, because Log writes to this path.
            If Not InstanceID = 0 Then
                LookForTitle = "X10AdditionalSMInput-" & CStr(InstanceID - 1)
                LogFile = SettingsFolder & "\x10-" & CStr(InstanceID) & ".log"
                Log("Programmstart - InstanceID " & CStr(InstanceID))
            Else
                LookForTitle = "X10SMInput"
                LogFile = SettingsFolder & "\x10.log"
                Log("Programmstart")
            End If

            ' A second launch only notifies the first one and returns, so no tray icon or plugins
            ' are created for it.
            If AppPrevInstance(LookForTitle) Then Return
            '-----ab hier Start des Programms

            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            ' Registers this instance's receiver under LookForTitle so later launches can find it.
            ' This has to happen after the AppPrevInstance check, or the check would find this
            ' very window.
            clsSendmessageReceiver.Initialisieren(LookForTitle)
            AddHandler clsSendmessageReceiver.MessageReceived, AddressOf SendmessageReceived

            If Not InstanceID = 0 Then
                Dim SettingsFilename As String = SettingsFolder & "\Settings" & CStr(InstanceID - 1) & ".xml"
                ' A new numbered instance starts from a one-time copy of the default instance's
                ' settings. Once its own file exists, the copy is never repeated.
                If Not FileIO.FileSystem.FileExists(SettingsFilename) AndAlso FileIO.FileSystem.FileExists(SettingsFolder & "\Settings.xml") Then
                    FileIO.FileSystem.CopyFile(SettingsFolder & "\Settings.xml", SettingsFilename)
                End If
                Settings = New clsSettingsManager(SettingsFilename)
            Else
                Settings = New clsSettingsManager(SettingsFolder & "\Settings.xml")
            End If

            ' The default of True also covers files that have no entry yet. The flag is cleared
            ' and saved before the notice appears, so each settings file shows the notice only
            ' once.
            If Settings.GetSettingWithDefault("StartupUpdate", True) Then
                Settings.Setting("StartupUpdate") = False
                Settings.Save()
                MsgBox("Das automatische Update war aktiviert. Da es sich beim X10Receiver.NET v1 um ein Auslaufmodell handelt, können wir nicht garantieren, dass unsere Updateserver immer verfügbar sein werden. Deshalb wurde das automatische Update deaktiviert. Sie können nach wie vor manuell updaten. Die Software bleibt wie bisher benutzbar und Ihre Lizenz gültig." & vbNewLine & "Ein Upgrade auf die neue X10Receiver.NET v2 erhalten Sie kostenlos auf www.homeautomation.example.")
            End If

            If modUpdate.CheckForForceUpdate Then Return

            Dim InfoMessageForInfoForm As String = ""
            ' Only remembered here, because the Info form used to show it is created later.
            If My.Application.CommandLineArgs.Contains("-autoupdated") Then
                InfoMessageForInfoForm = "Neue Updates heruntergeladen"
            End If

            BeendenButton = New ToolStripMenuItem("X10Receiver.NET &beenden")
            WiederherstellenButton = New ToolStripMenuItem("&Wiederherstellen/Ausblenden")
            Dim TrayMenu As New ContextMenuStrip
            With TrayMenu
                .Items.AddRange(New System.Windows.Forms.ToolStripItem() {WiederherstellenButton, New ToolStripSeparator, BeendenButton})
            End With

            TrayIcon = New NotifyIcon
            With TrayIcon
                .Icon = My.Resources.X10Icon
                .Text = "X10Receiver.NET"
                If Not InstanceID = 0 Then
                    .Text &= " - Instance " & CStr(InstanceID - 1)
                End If
                .ContextMenuStrip = TrayMenu
                .Visible = True
            End With
            TrayIconDoubleClick = Settings.GetSettingWithDefault("TrayIconDoubleClick", False)

            ' When the configured startup list (by default Definitionen.x10Rec in the settings
            ' folder) does not exist, a new list is created at the path read back from the
            ' setting.
            If Not FileIO.FileSystem.FileExists(Settings.GetSettingWithDefault("StartupDefinitionList", SettingsFolder & "\Definitionen.x10Rec")) Then
                CreateDefinitionList(Settings.Setting("StartupDefinitionList"))
            End If

            ' Hosts are initialized before plugins load. Any plugin failure aborts startup before
            ' Application.Run is reached.
            Initializehosts()
            Dim LoadResult As Boolean = LoadPlugins()

            If Not LoadResult Then '---es ist ein Fehler beim Laden eines Plugins aufgetreten ==> Laden des Programs abbrechen
                MessageBox.Show("Leider ist beim Laden der Plugins ein Fehler aufgetreten. Der X10Receiver kann nicht gestartet werden.")
                Application.Exit()
                Return
            End If

            ' Info is created only if nothing earlier has already set it.
            If Info Is Nothing Then
                Info = New frmStandardInfo
            End If
            If Not InfoMessageForInfoForm = "" Then
                Info.Show(EnumInfowichtigkeit.Information, InfoMessageForInfoForm)
            End If

            Dim args As String
            ' The first argument that names an existing file becomes the active list, and GoTo
            ' skips the default load. For example, with "-InstanceID 1 D:\a.x10Rec", "1" is
            ' normally not a file, so D:\a.x10Rec is loaded.
            For Each args In My.Application.CommandLineArgs
                If FileIO.FileSystem.FileExists(args) Then
                    LoadDefinitionList(args)
                    GoTo DefinitionLoadCompleted
                End If
            Next
            'es gibt keine Datei, die als Definitionsliste geöffnet werden kann
            LoadDefinitionList(Settings.Setting("StartupDefinitionList"))
            '---ist nun geschehen
DefinitionLoadCompleted:

            If Not TheX10InputPlugin Is Nothing Then
                TheX10InputPlugin.EventIsRaised(0)
            End If
            frmPublicityV2.ShowIfNeeded()

            ' Inited is still False at this point, so ShowMainForm only sets
            ' RestartAfterProgramEnd. The form actually appears in the check after the Try block.
            If Settings.GetSettingWithDefault("ShowAtStartup", True) Then
                ShowMainForm()
            End If

        Catch ex As Exception

            ' Any startup failure is reported and Main returns, so Application.Run is never
            ' entered.
            HandleException(ex, "Der Fehler ist beim Programmstart aufgetreten")
            Application.Exit()
            Return

        End Try

        Inited = True
        ' Performs the deferred show that ShowMainForm requested while Inited was False, then
        ' clears the flag so a later ProgramEnd does not restart by mistake.
        If RestartAfterProgramEnd Then
            If MainForm Is Nothing Then ShowMainForm()
            RestartAfterProgramEnd = False
        End If
        ' Collecting first and then passing -1, -1 on NT platforms asks Windows to trim the
        ' working set before the program idles in the tray.
        GC.Collect()
        GC.WaitForPendingFinalizers()
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            clsX10ReceiverOutput.SetProcessWorkingSetSize(Diagnostics.Process.GetCurrentProcess.Handle, -1, -1)
        End If
        ' Runs without a form. Closing MainForm therefore does not end the process; only
        ' Application.Exit or Restart does.
        Application.Run()

    End Sub


#Region "Programm beenden"
    ''' <summary>
    ''' Entry point for an orderly shutdown. Each path either calls FinishProgramEnd directly, hands
    ''' it to the message-box callback, or leaves the outcome to the fade-out through
    ''' CloseAfterFadeOut.
    ''' </summary>
    Public Sub ProgramEnd(ByVal AndRestart As Boolean)
        Log("Soll beendet werden")

        RestartAfterProgramEnd = AndRestart

        ' When the list has changed, the window closes at once and FinishProgramEnd runs later as
        ' the callback with the user's answer.
        If DefinitionListHasChanged Then 'Definitionsliste speichern?
            If Not MainForm Is Nothing Then
                MainForm.CloseAfterFadeOut = 1
                MainForm.Close()
            End If
            GetMsgBox("Wollen Sie die aktuelle Definitionsliste speichern?", "Speichern?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, AddressOf FinishProgramEnd)
        Else
            If MainForm Is Nothing Then
                ' With no window, FinishProgramEnd runs at once. Ignore is not Yes, so the list is
                ' not saved.
                FinishProgramEnd(MsgBoxResult.Ignore)
            Else
                ' On the fade-out path FinishProgramEnd is not called here. The value handed to
                ' CloseAfterFadeOut decides what happens when the fade-out finishes.
                If MainForm.Visible Then
                    MainForm.CloseAfterFadeOut = If(DefinitionListHasChanged, 1, 2)
                    MainForm.FadeOut()
                Else
                    MainForm.CloseAfterFadeOut = 1
                    MainForm.Close()
                    FinishProgramEnd(MsgBoxResult.Ignore)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves only on Yes. Plugins are unloaded before hosts are destroyed, and the receiver window
    ''' is removed so new launches stop finding this instance. The tray icon is hidden before
    ''' disposal, and settings are saved last, just before exit or restart.
    ''' </summary>
    Friend Sub FinishProgramEnd(ByVal Result As MsgBoxResult)
        If Result = MsgBoxResult.Yes Then DefinitionManager.SaveDefinitionList(ActiveDefinitionList)
        UnloadPlugins()
        DestroyHosts()
        If Not Info Is Nothing Then Info.Destroy()
        Info = Nothing

        RemoveHandler clsSendmessageReceiver.MessageReceived, AddressOf SendmessageReceived
        clsSendmessageReceiver.DestroyWindow()


        If Not TrayIcon Is Nothing Then
            TrayIcon.Visible = False
            TrayIcon.Dispose()
            TrayIcon = Nothing
        End If
        If Not Settings Is Nothing Then Settings.Save()
        If RestartAfterProgramEnd Then
            Try
                ' Restart launches a new process and ends this one. The InvalidOperationException
                ' it can raise is shown to the user rather than rethrown.
                Application.Restart()
            Catch ex As InvalidOperationException
                MessageBox.Show("Die Anwendung konnte aufgrund eines Fehlers nicht neugestartet werden. Bitte starten Sie den X10Receiver.NET manuell wieder.")
            End Try
        Else
            Application.Exit()
        End If
    End Sub
    Public Function AppPrevInstance(ByVal LookForTitle As String) As Boolean
        Dim PrevInstance As IntPtr = FindWindow(vbNullString, LookForTitle)
        ' A zero handle means no window with this title exists, so this is the first instance.
        If PrevInstance = IntPtr.Zero Then Return False
        '--Es gibt eine vorherige Instanz

        Dim args As String
        For Each args In My.Application.CommandLineArgs
            If FileIO.FileSystem.FileExists(args) Then
                ' A temporary receiver window gives this short-lived process an hWnd to pass as
                ' the sender in WM_COPYDATA's wParam.
                clsSendmessageReceiver.Initialisieren("X10TemporarySMInput")
                AddHandler clsSendmessageReceiver.MessageReceived, AddressOf SendmessageReceived

                Dim cds As COPYDATASTRUCT
                ' The prefix "SetDefinitionList=" is 18 characters long, which matches the
                ' Substring(18) in SendmessageReceived that strips it off again.
                cds.lpData = "SetDefinitionList=" & args
                cds.cbData = cds.lpData.Length + 1
                ' SendMessage is synchronous, so the structure and the receiver only need to stay
                ' valid until the other instance has handled the message. KeepAlive ensures that.
                SendMessage(New HandleRef(clsSendmessageReceiver.Instance, PrevInstance), WM_COPYDATA, clsSendmessageReceiver.hWnd, cds)
                GC.KeepAlive(clsSendmessageReceiver.Instance)

                Return True
            End If
        Next
        ' Without a file argument, the running instance gets 1587 with wParam 11 and lParam 11,
        ' which its handler treats as its "zeigen" (show) case.
        SendMessage(PrevInstance, 1587, 11, New IntPtr(11))
        Return True
    End Function
    Public Sub ExceptionHandler(ByVal sender As Object, ByVal e As Threading.ThreadExceptionEventArgs)
        HandleException(e.Exception, "Von der zentralen Fehlerbehandlung abgefangen")
    End Sub
    ''' <summary>
    ''' Logs the full exception text first, so the entry exists even if the dialog fails. Only a
    ''' Cancel from the dialog ends the program.
    ''' </summary>
    Public Sub HandleException(ByVal Ex As Exception, ByVal AddInf As String)
        Log("Fehler von der zentralen Fehlerbehandlung behandelt: " & vbNewLine & frmException.GetLongExString(Ex))
        Dim CurrentForm As New frmException
        If CurrentForm.ExceptionRaised(Ex, AddInf) = DialogResult.Cancel Then
            Try
                Application.Exit()
            Catch ex2 As InvalidOperationException
                ' Application.Exit can itself throw InvalidOperationException; that case is only
                ' logged.
                Log("Jetzt isser auch noch beim Application.Exit() abgestürzt - blöder Fehler...")
            End Try
        End If
    End Sub
#End Region


#Region "TrayIcon"
    Private Sub TrayIcon_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrayIcon.MouseClick
        If Not TrayIconDoubleClick AndAlso e.Button = MouseButtons.Left Then
            ShowHideMainForm()
        End If
    End Sub
    Private Sub TrayIcon_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrayIcon.MouseDoubleClick
        If TrayIconDoubleClick AndAlso e.Button = MouseButtons.Left Then
            ShowHideMainForm()
        End If
    End Sub
    Private Sub BeendenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenButton.Click
        ProgramEnd(False)
    End Sub
    Private Sub WiederherstellenButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WiederherstellenButton.Click
        ShowHideMainForm()
    End Sub
#End Region

#Region "MainForm"
    Friend Sub ShowMainForm()
        ' In a single-line If, both statements after Then run only when the condition holds.
        ' Before Inited the request is therefore only recorded for Main to carry out later.
        If Not Inited Then RestartAfterProgramEnd = True : Return
        If MainForm Is Nothing Then MainForm = New frmMain
        If Not MainForm.Visible Then
            Call MainForm.FadeIn()
        End If
    End Sub
    Friend Sub ShowHideMainForm()
        ' Without a form, this creates and shows one instead of toggling.
        If MainForm Is Nothing Then ShowMainForm() : Return
        If MainForm.Visible Then
            MainForm.FadeOut()
        Else
            MainForm.FadeIn()
        End If
    End Sub
    Friend Sub HideMainForm()
        If MainForm Is Nothing Then Exit Sub
        If Not MainForm.Visible Then Exit Sub
        MainForm.FadeOut()
    End Sub
    Friend Sub CloseMainForm()
        If MainForm Is Nothing Then Exit Sub
        MainForm.Close()
    End Sub
    ''' <summary>
    ''' Disposes the window and clears the reference, so the next ShowMainForm builds a new frmMain.
    ''' </summary>
    Friend Sub MainFormHasClosed()
        If Not MainForm Is Nothing Then MainForm.Dispose()
        MainForm = Nothing
    End Sub
#End Region
    Friend Sub Balloon(ByVal TimeOut As Integer, ByVal Title As String, ByVal text As String, ByVal icon As ToolTipIcon)
        ' Needs TrayIcon, which FinishProgramEnd sets to Nothing.
        TrayIcon.ShowBalloonTip(TimeOut, Title, text, icon)
    End Sub
    Public Sub SendmessageReceived(ByRef m As Message)
        If m.Msg = WM_COPYDATA Then
            ' Copies the sender's data out of the message. The pointer is only valid while this
            ' message is being handled.
            Dim Data As COPYDATASTRUCT = Marshal.PtrToStructure(m.LParam, GetType(COPYDATASTRUCT))
            If Data.lpData.StartsWith("SetDefinitionList=") Then
                ' Offers to save the current list before replacing it with the forwarded one.
                SaveIfNeededAndAsk()
                LoadDefinitionList(Data.lpData.Substring(18))
            End If
        End If
        If m.Msg = 1587 Then
            ' Only wParam 11 is accepted. lParam then selects the action: 11 show (only once
            ' Inited), 12 end, 14 and 15 info messages, 16 Application.Exit without the
            ' FinishProgramEnd teardown.
            If m.WParam = New IntPtr(11) Then
                Select Case m.LParam
                    Case New IntPtr(11) 'zeigen
                        If Inited Then
                            ShowMainForm()
                        End If
                    Case New IntPtr(12) 'Programm beenden
                        ProgramEnd(False)
                    Case New IntPtr(14) 'Keine Updates verfügbar
                        Info.Show(EnumInfowichtigkeit.Information, "Keine Updates verfügbar")
                    Case New IntPtr(15) 'Updates wurden heruntergeladen
                        Info.Show(EnumInfowichtigkeit.Information, "Updates wurden heruntergeladen")
                    Case New IntPtr(16) 'Programm schließen (nach Update)
                        Application.Exit()
                End Select
            End If
        End If
    End Sub

#Region "'Info'/Balloonanzeige"
    ''' <summary>
    ''' Clears the menu mark for the old level, changes the level, then marks the new one. Each step
    ''' is skipped when no main window exists.
    ''' </summary>
    Public Sub ChangeInfoWichtigkeit(ByRef NewInfoWichtigkeit As EnumInfowichtigkeit)
        If Not MainForm Is Nothing Then MainForm.SetMenuItemForActInfowichtigkeit(False)
        Info.InfoWichtigkeit = NewInfoWichtigkeit
        If Not MainForm Is Nothing Then MainForm.SetMenuItemForActInfowichtigkeit(True)
    End Sub
#End Region

    Friend Function UploadFile(ByVal File As FileInfo) As Boolean
        Return UploadFile(File, File.Name)
    End Function
    ''' <summary>
    ''' Returns True only when the server's reply body is exactly "uploaded". A missing local file
    ''' returns False without sending anything, and network errors from GetResponse are not caught
    ''' here.
    ''' </summary>
    Friend Function UploadFile(ByVal File As FileInfo, ByVal RemoteFileName As String) As Boolean
        If File.Exists Then
            Dim Req As HttpWebRequest = CType(WebRequest.Create("http://upload.homeautomation.example/"), HttpWebRequest)
            ' The boundary AaB03x must match the "--AaB03x" delimiter in PostData and the closing
            ' "--AaB03x--".
            Req.ContentType = "multipart/form-data, boundary=AaB03x"
            Req.Method = "POST"

            Dim PostData As String = "--AaB03x" & vbNewLine & "Content-Disposition: form-data; name=""Datei""; filename=""" & RemoteFileName & """" & vbNewLine & "Content-Transfer-Encoding: binary" & vbNewLine & "Content-Type: application/octet-stream" & vbNewLine & vbNewLine
            ' The file's bytes are sent unchanged between the part header and the closing
            ' boundary, so a UTF-16 list arrives as it was written.
            Dim byteArrays As Byte()() = {System.Text.Encoding.UTF8.GetBytes(PostData), IO.File.ReadAllBytes(File.FullName), System.Text.Encoding.UTF8.GetBytes(vbNewLine & "--AaB03x--")}
            ' The length is counted in bytes, not in string characters.
            Req.ContentLength = byteArrays(0).Length + byteArrays(1).Length + byteArrays(2).Length
            ' ContentLength is set before the stream is opened, and exactly that many bytes are
            ' then written.
            Dim RStream As Stream = Req.GetRequestStream
            For Each byteArray As Byte() In byteArrays
                RStream.Write(byteArray, 0, byteArray.Length)
            Next
            RStream.Close()

            Dim Resp As WebResponse = Req.GetResponse
            Dim ResponseMessage As String = New StreamReader(Resp.GetResponseStream()).ReadToEnd()
            Resp.Close()
            If ResponseMessage = "uploaded" Then Return True

            Log("Error when uploading " & File.Name & ", remotename " & RemoteFileName & ", result " & ResponseMessage)
            Return False
        Else
            Return False
        End If
    End Function

#Region "Log"
    ''' <summary>
    ''' Appends one UTF-8 entry (a timestamp line, the data, two blank lines) and opens and closes
    ''' the file on each call. IO and access errors become a message box; other exceptions
    ''' propagate.
    ''' </summary>
    Public Sub Log(ByVal Data As String)
        Try
            Using LogStream As New StreamWriter(LogFile, True, System.Text.Encoding.UTF8)
                LogStream.WriteLine(Now.ToLongDateString & " " & Now.ToLongTimeString & ":")
                LogStream.WriteLine(Data)
                LogStream.WriteLine()
                LogStream.WriteLine()
                LogStream.Close()
            End Using
        Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is UnauthorizedAccessException

            MessageBox.Show("Auf die Datei """ & LogFile & """ konnte nicht zugegriffen werden. Entweder haben Sie dazu keine Rechte oder die Datei wird bereits verwendet (==> es sind mehrere Instanzen geöffnet). Bitte versuchen Sie, das Problem durch Löschen der Datei oder Neustarten des Computers zu beheben. Sollte das nicht funktionieren, können Sie sich gerne an v1@homeautomation.example wenden.", "Fehler beim Loggen", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    Friend Sub WriteAdvancedInfoToLogfile()
        ' Any statement that fails is skipped and collection continues, so a partial report is
        ' still logged, just without the lines that failed.
        On Error Resume Next

        Dim Data As String
        Data = "AdvancedLogInfo: " & vbNewLine

        Data &= "Version of X10Receiver.NET.exe: " & FileVersionInfo.GetVersionInfo(ProgramFolder & "\X10Receiver.NET.exe").FileVersion & vbNewLine
        ' Plugin versions are read from every DLL in the Plugins folder, whether or not it is
        ' currently loaded.
        Dim Dateien() As FileInfo = New DirectoryInfo(ProgramFolder & "\Plugins").GetFiles("*.dll")
        Dim Datei As FileInfo
        For Each Datei In Dateien
            Data &= "Version of " & Datei.Name & ": " & FileVersionInfo.GetVersionInfo(Datei.FullName).FileVersion & vbNewLine
        Next
        Data &= "Version of Updater.exe: " & FileVersionInfo.GetVersionInfo(ProgramFolder & "\Updater.exe").FileVersion & vbNewLine
        Data &= "Version of X10Interfaces.dll: " & FileVersionInfo.GetVersionInfo(ProgramFolder & "\X10Interfaces.dll").FileVersion & vbNewLine
        Data &= vbNewLine

        Data &= "OSVersion (mit Sub): " & GetOSVersion() & vbNewLine
        Data &= "OSVersion (direkt): " & Environment.OSVersion.VersionString & vbNewLine

        Data &= UserInfo() & vbNewLine

        Data &= "ProgramFolder: " & ProgramFolder & vbNewLine
        Data &= "SettingsFolder: " & SettingsFolder & vbNewLine

        Data &= "CurrentDefinitionList: " & ActiveDefinitionList & vbNewLine

        Data &= "DefinitionCount: " & CStr(Definitions.Count) & vbNewLine
        Data &= "InstanceID: " & CStr(InstanceID) & vbNewLine & vbNewLine

        Data &= "LoadedPlugins: "
        For Each Plugin As IPlugin In Plugins
            Data &= CStr(Plugin.PluginID) & ": " & Plugin.PluginName & " (" & CStr(Plugin.PluginType) & "), "
        Next
        Data &= vbNewLine & "AvailableDeactPlugins: "
        For Each Plugin As StrucPluginInformation In AvailableDeactPlugins
            Data &= CStr(Plugin.PluginID) & ": " & Plugin.PluginName & " (" & CStr(Plugin.PluginType) & "), "
        Next

        ' Adds the settings list, so the report reflects configuration as well as versions.
        Data &= vbNewLine & "Settings: " & Settings.GetSettingStringList

        Log(Data)
    End Sub
    Public Sub UploadLog()
        ' The UTC file-time value gives each upload a distinct remote name.
        If UploadFile(New FileInfo(LogFile), "Log-" & CStr(Now.ToFileTimeUtc) & ".txt") Then
            MessageBox.Show("Ihr Logfile wurde erfolgreich hochgeladen.")
        Else
            MessageBox.Show("Ihre Datei konnte nicht hochgeladen werden.")
        End If
    End Sub
    Public Function UserInfo() As String
        Dim Principal As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent)
        Dim StringReturn As String = ""
        With Principal
            Dim strCompleteName As String = .Identity.Name
            StringReturn &= "Benutzername: " & strCompleteName.Substring(strCompleteName.IndexOf("\") + 1) & vbNewLine
            StringReturn &= "Rechnername : " & strCompleteName.Substring(0, strCompleteName.IndexOf("\")) & vbNewLine
            ' Select Case True takes the first role that matches, so an administrator is reported
            ' only as Administrator. If no role matches, no rights line is added.
            Select Case True
                Case .IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
                    StringReturn &= "Rechte: Administrator"
                Case .IsInRole(System.Security.Principal.WindowsBuiltInRole.PowerUser)
                    StringReturn &= "Rechte: PowerUser"
                Case .IsInRole(System.Security.Principal.WindowsBuiltInRole.User)
                    StringReturn &= "Rechte: User"
                Case .IsInRole(System.Security.Principal.WindowsBuiltInRole.Guest)
                    StringReturn &= "Rechte: Gast"
            End Select
        End With
        Return StringReturn
    End Function
    ''' <summary>
    ''' Maps platform and version numbers to display names and returns Failed1, Failed2 or Failed3
    ''' for anything unmapped. Every major version 6 is reported as "Windows Vista", and major
    ''' version 10 yields "Failed2".
    ''' </summary>
    Public Function GetOSVersion() As String
        Dim os As OperatingSystem = System.Environment.OSVersion
        Dim pid As PlatformID = os.Platform
        Select Case pid
            Case PlatformID.Win32Windows
                Select Case os.Version.Minor
                    Case 0
                        Return "Windows 95"
                    Case 10
                        If os.Version.Revision.ToString = "2222A" Then
                            Return "Windows 98 Second Edition"
                        Else
                            Return "Windows 98"
                        End If
                    Case 90
                        Return "Windows Me"
                    Case Else
                        Return "Failed1"
                End Select
            Case PlatformID.Win32NT
                Select Case os.Version.Major
                    Case 3
                        Return "Windows NT 3.51"
                    Case 4
                        Return "Windows NT 4.0"
                    Case 5
                        If os.Version.Minor = 0 Then
                            Return "Windows 2000"
                        Else
                            Return "Windows XP " & os.ServicePack
                        End If
                    Case 6
                        Return "Windows Vista"
                    Case Else
                        Return "Failed2"
                End Select
            Case Else
                Return "Failed3"
        End Select
    End Function
#End Region
End Module
