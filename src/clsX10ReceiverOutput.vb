' Exposes program-wide commands as numbered output actions: saving or switching definition lists,
' main-window and info-display control, messages, update checks, memory trimming and starting
' second instances. GetTheList supplies the action names, and an action's ActionID is its position
' in that array. CatchAddinfo runs when an action is set up, gathering extra data through dialogs
' and filling Description and AdditionalInformation. ExecuteAction later receives the same
' ActionID and stored AdditionalInformation and dispatches to module-level routines. The list
' order and the Case numbers in both methods must therefore stay aligned.
Imports X10Interfaces

''' <summary>
''' Für dieses Plugin konnte keine genauere Einordnung gefunden werden. Daher wurde es in die allgemeinere Kategorie Output geschoben.
''' </summary>
''' <remarks>Die Pluginbeschreibung könnte falsch sein</remarks>
Public Class clsX10ReceiverOutput
    Implements IOutput

    ''' <summary>
    ''' Verändert den Ram-Verbrauch des Programms. Seit Windows 2000 nicht mehr in allen Situation offiziell verfügbar.
    ''' </summary>
    ''' <param name="process">Prozess der verschoben werden soll</param>
    ''' <param name="minimumWorkingSetSize">Untere Grenze bis zu der der von Windows freigegebene Ram komprimiert (gekürzt) wird. Negativer Wert: Der Grenzwert wird zurückgesetzt</param>
    ''' <param name="maximumWorkingSetSize">Obere Grenze, bis zu der der von Windows freigegebene Ram komprimiert (gekürzt) wird. Negativer Wert: Der Grenzwert wird zurückgesetzt</param>
    ''' <returns>Eine Zahl ungleich 0, wenn der Vorgang erfolgreich durchgeführt wurde</returns>
    Public Declare Function SetProcessWorkingSetSize Lib "kernel32.dll" (ByVal process As IntPtr, ByVal minimumWorkingSetSize As IntPtr, ByVal maximumWorkingSetSize As IntPtr) As Integer

    ''' <summary>
    ''' The 22 entries give IDs 0 to 21, for example 15 for "RAM-Verbrauch minimieren". Inserting or
    ''' reordering entries would shift the IDs of already stored actions and of both Select Case
    ''' blocks.
    ''' </summary>
    Public Function GetTheList() As String()
        Return {"Aktuelle Definitionsliste speichern", "Andere Definitionsliste öffnen", "X10Receiver.NET beenden", "Zur Laufzeit gewählte Definitionsliste öffnen", "MsgBox anzeigen", "Info anzeigen", "Hauptfenster einblenden", _
        "Hauptfenster ausblenden", "Hauptfenster ein-/ausblenden", "Neue Definition hinzufügen", "ZusatzInfos ein-/ausblenden", "Nach Updates suchen", "Im Hintergrund nach Updates suchen", "Aboutfenster anzeigen", "InfoWichtigkeit ändern", "RAM-Verbrauch minimieren", "Sprechblase anzeigen", "Infoanzeige ausblenden", "Totales Hintergrundupdate", _
        "StandardInfoanzeige verwenden", "Zweitinstanz von X10.NET starten", "Zweitinstanz mit Definitionsliste starten"}
    End Function
    ''' <summary>
    ''' Returns True when the action is complete and may be kept, False on cancel or rejected input.
    ''' IDs needing no extra data fall through to Case Else.
    ''' </summary>
    Public Function CatchAddinfo(ByRef TheAction As StrucAction, ByVal IsEdit As Boolean) As Boolean Implements IOutput.CatchAddInfo
        Select Case TheAction.ActionID
            Case 1
                Dim openFile As New OpenFileDialog
                openFile.AddExtension = True
                openFile.CheckFileExists = True
                openFile.DefaultExt = ".x10Rec"
                openFile.Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
                openFile.InitialDirectory = SettingsFolder
                ' On cancel the action's Description and AdditionalInformation stay as they were.
                If openFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
                TheAction.Description = "Definitionsliste öffnen: " & System.IO.Path.GetFileName(openFile.FileName)
                TheAction.AdditionalInformation = openFile.FileName
                Return True
            Case 4
                ' When editing, the previous text is offered; otherwise a default text is
                ' prefilled.
                TheAction.AdditionalInformation = InputBox("Bitte geben Sie die Meldung ein, die ausgegeben werden soll", "Meldung eingeben", IIf(TheAction.AdditionalInformation = "", "www.homecontrol.example", TheAction.AdditionalInformation))
                ' InputBox returns "" on cancel, and Exit Function then returns the Boolean
                ' default False, so an empty message rejects the action.
                If TheAction.AdditionalInformation = "" Then Exit Function
                ' Only the description is shortened. An 80-character message shows characters 0 to
                ' 49 in quotes, while exactly 50 characters take the Else branch unchanged.
                If TheAction.AdditionalInformation.Length > 50 Then
                    TheAction.Description = "Msgbox: """ & TheAction.AdditionalInformation.Substring(0, 50) & """"
                Else
                    TheAction.Description = "MsgBox: """ & TheAction.AdditionalInformation & """"
                End If
                Return True
            Case 5
                ' Same input flow as Case 4; ExecuteAction shows this text through the info
                ' display at error level instead of a message box.
                TheAction.AdditionalInformation = InputBox("Bitte geben Sie die Meldung ein, die ausgegeben werden soll", "Meldung eingeben", IIf(TheAction.AdditionalInformation = "", "www.homecontrol.example", TheAction.AdditionalInformation))
                If TheAction.AdditionalInformation = "" Then Exit Function
                If TheAction.AdditionalInformation.Length > 50 Then
                    TheAction.Description = "Meldung ausgeben: """ & TheAction.AdditionalInformation.Substring(0, 50) & """"
                Else
                    TheAction.Description = "Meldung ausgeben: """ & TheAction.AdditionalInformation & """"
                End If
                Return True
            Case 14
                ' The dialog receives the action and its OK result decides acceptance;
                ' ExecuteAction later converts the stored AdditionalInformation to an integer
                ' level.
                Dim dlgInfowichtigkeit As New frmInfowichtigkeit
                dlgInfowichtigkeit.foraction = TheAction
                Return dlgInfowichtigkeit.ShowDialog = Windows.Forms.DialogResult.OK
            Case 16
                ' Same input flow again; the text becomes the balloon message shown in
                ' ExecuteAction.
                TheAction.AdditionalInformation = InputBox("Bitte geben Sie die Meldung ein, die ausgegeben werden soll", "Sprechblase", IIf(TheAction.AdditionalInformation = "", "www.homecontrol.example", TheAction.AdditionalInformation))
                If TheAction.AdditionalInformation = "" Then Exit Function
                If TheAction.AdditionalInformation.Length > 50 Then
                    TheAction.Description = "Sprechblase: """ & TheAction.AdditionalInformation.Substring(0, 50) & """"
                Else
                    TheAction.Description = "Sprechblase: """ & TheAction.AdditionalInformation & """"
                End If
                Return True
            Case 20
                ' Cancel gives "", which IsNumeric rejects, so only an ID such as "3" is accepted.
                TheAction.AdditionalInformation = InputBox("Bitte geben Sie die InstanceID der Instanz ein, die über diese Action gestartet werden soll.", "InstanceID")
                If Not IsNumeric(TheAction.AdditionalInformation) Then Return False
                TheAction.Description = "Zweitinstanz (ID " & TheAction.AdditionalInformation & ") starten"
                Return True
            Case 21
                TheAction.AdditionalInformation = InputBox("Bitte geben Sie die InstanceID der Instanz ein, die über diese Action gestartet werden soll.", "InstanceID")
                If Not IsNumeric(TheAction.AdditionalInformation) Then Return False
                TheAction.Description = "Zweitinstanz (ID " & TheAction.AdditionalInformation & ") starten"
                ' After the ID, a definition list must also be chosen; cancelling here rejects the
                ' whole action.
                Dim openFile As New OpenFileDialog
                openFile.AddExtension = True
                openFile.CheckFileExists = True
                openFile.DefaultExt = ".x10Rec"
                openFile.Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
                openFile.InitialDirectory = SettingsFolder
                If openFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return False
                TheAction.Description = "Zweitinstanz (ID " & TheAction.AdditionalInformation & "): " & System.IO.Path.GetFileName(openFile.FileName)
                ' The stored value becomes "ID "path"", for example "3 "C:\my lists\a.x10Rec"".
                ' ExecuteAction appends this string as it stands after "-InstanceID "; the quotes
                ' keep a path with spaces one argument.
                TheAction.AdditionalInformation &= " """ & openFile.FileName & """"
                Return True
            Case Else
                ' The ActionID indexes the name list directly, for example ID 2 gives
                ' "X10Receiver.NET beenden". An ID above 21 would throw an index exception.
                Dim TheList() As String = GetTheList()
                TheAction.Description = TheList(TheAction.ActionID)
                Return True
        End Select
    End Function

    ''' <summary>
    ''' IDs without a Case do nothing. AdditionalInformation is the value CatchAddinfo stored for
    ''' the same ID.
    ''' </summary>
    Public Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String) Implements IOutput.ExecuteAction
        Select Case ActionID
            Case 0
                SaveIfNeeded()
                modInfo.Info.Show(EnumInfowichtigkeit.vbInfo, "Die Definitionsliste wurde gespeichert")
            Case 1
                ' The current list is saved after asking, listeners are told it is unloaded, and
                ' then the file path stored by CatchAddinfo is loaded.
                SaveIfNeededAndAsk()
                SendDefinitionListUnloaded()
                LoadDefinitionList(AdditionalInformation)
                AusführungAbbrechen = True
            Case 2
                ProgramEnd(False)
            Case 3
                SelectAndOpenDefinitionList()
            Case 4
                MessageBox.Show(AdditionalInformation, "X10Receiver.NET", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case 5
                modInfo.Info.Show(EnumInfowichtigkeit.vbError, AdditionalInformation)
            Case 6
                ShowMainForm()
            Case 7
                HideMainForm()
            Case 8
                ShowHideMainForm()
            Case 9
                DefinitionErstellen()
            Case 10
                ' Without a main form the toggle is skipped silently.
                If MainForm IsNot Nothing Then
                    MainForm.ZusätzlicheInformationenAnzeigenToolStripMenuItem.PerformClick()
                End If
            Case 11
                ' The flag pairs follow the list names: (False, False) for a normal check, (True,
                ' False) for a background check and (True, True) in Case 18 for the total
                ' background update.
                RuntimeUpdate(False, False)
            Case 12
                RuntimeUpdate(True, False)
            Case 13
                Dim abt As New frmAbout
                abt.ShowDialog()
            Case 14
                Dim InfoWichtigkeit As EnumInfowichtigkeit
                ' Throws if the stored text is not numeric; the value frmInfowichtigkeit stores is
                ' expected to be a valid EnumInfowichtigkeit level.
                InfoWichtigkeit = CInt(AdditionalInformation)
                ChangeInfoWichtigkeit(InfoWichtigkeit)
            Case 15
                ' Collecting and running finalizers first releases managed memory before the
                ' working set is trimmed.
                GC.Collect()
                GC.WaitForPendingFinalizers()
                ' Passing -1 for both sizes asks Windows to trim the process working set. On other
                ' platforms only the garbage collection runs.
                If Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    ' Availible on NT, 2000 and XP
                    SetProcessWorkingSetSize(Process.GetCurrentProcess.Handle, -1,
                    -1)
                End If
            Case 16
                ' The balloon is shown for 6000 milliseconds.
                ProgramManagment.Balloon(6000, "X10Receiver.NET", AdditionalInformation, ToolTipIcon.Info)
            Case 17
                Info.InfoAusblenden()
            Case 18
                RuntimeUpdate(True, True)
            Case 19
                ' The old info display is destroyed before Info is replaced, so later Info.Show
                ' calls go to the new standard form.
                Info.Destroy()
                Info = New frmStandardInfo
            Case 20, 21
                ' Both IDs share this call, because Case 21's stored value already carries the
                ' quoted list path after the ID.
                Process.Start(Application.ExecutablePath, "-InstanceID " & AdditionalInformation)
        End Select
    End Sub

    ''' <summary>
    ''' Returns the same array whose positions define the ActionIDs.
    ''' </summary>
    Public Function GetActionList() As String() Implements IOutput.GetActionList
        Return GetTheList()
    End Function

    Public ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID
        Get
            ' Must equal the ID in GetPluginInformation.
            Return 11
        End Get
    End Property

    Public ReadOnly Property PluginName() As String Implements IPlugin.PluginName
        Get
            Return "X10Receiver.NET Output"
        End Get
    End Property

    Public ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.Output
        End Get
    End Property

    ''' <summary>
    ''' The host reference is not kept; the actions call module routines directly.
    ''' </summary>
    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
    End Sub

    Public Sub ShowOptions() Implements IPlugin.ShowOptions
    End Sub

    Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
    End Sub

#Region "Static Functions for Plugin Information"
    ''' <summary>
    ''' Shared so that plugin metadata can be read without creating an instance; the values mirror
    ''' the instance properties.
    ''' </summary>
    Public Shared Function GetPluginInformation() As StrucPluginInformation
        Dim returnV As StrucPluginInformation
        returnV.HasOptionWindow = False
        returnV.PluginID = 11
        returnV.PluginName = "X10Receiver.NET Output"
        returnV.PluginType = EnumPluginType.Output
        Return returnV
    End Function
#End Region


End Class
