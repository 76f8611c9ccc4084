Imports System.Collections.ObjectModel
Imports System.Xml
Imports System.IO
Imports X10Interfaces
Module DefinitionManager

    'Beinhaltet alle definierten Definitionen
    Public Definitions As New Collection(Of StrucDefinition)
    'Wie Definitions, jedoch für inaktive Definitionen, welche durch fehlende Plugins nicht funktionieren
    Public InactiveDefinitions As New Collection(Of StrucDefinition)
    'Die gerade geöffnete Liste...
    Public ActiveDefinitionList As String
    'Hat die Liste Veränderungen erlitten?
    Public DefinitionListHasChanged As Boolean
    Public AusführungAbbrechen As Boolean

    'Erstellt ein Event
    Public Sub RaiseAnEvent(ByRef TheEvent As StrucEvent)
        'Alle Definitionen nach dem Event durchsuchen...
        For Each Def As StrucDefinition In Definitions
            If Def.Input.PluginID = TheEvent.PluginID Then
                If Def.Input.EventID = TheEvent.EventID Then
                    ' With DontCompareAddInfo set on the incoming event, any AdditionalInformation
                    ' of the definition matches.
                    If TheEvent.DontCompareAddInfo OrElse Def.Input.AdditionalInformation = TheEvent.AdditionalInformation Then
                        If Def.OutputHandler Is Nothing Then
                            'Ohne Outputhandler einfach alles auf einmal ausführen...
                            ExecuteActions(Def.Output)
                        Else
                            'Ansonsten die Outputs z.B. mit Speakern einzeln durchgehen
                            Try
                                ' A False result means the handler did not take over the actions,
                                ' so they all run directly; if the handler plugin is missing, the
                                ' catch below runs and none of the actions are executed.
                                If Not PluginManager.OutputHandlingPlugins.Item(Def.OutputHandler.PluginID).DoHandlingForActions(Def.Output, Def.OutputHandler.AdditionalInformation) Then
                                    'Falls das fehlende Plugin schon behandelt wurde (in dem Fall MessageHandling) bleibt es stumm, falls nicht werden
                                    'alle aktionen ausgeführt.
                                    ExecuteActions(Def.Output)
                                End If
                            Catch ex As KeyNotFoundException
                                'Falls das OutputHandlingPlugin nicht vorhanden ist...
                                PluginManager.PluginIsMissing(Def.OutputHandler.PluginID)
                            End Try

                        End If

                        ' Checked after each matching definition; the flag is reset before leaving
                        ' so the next event starts with it cleared, and later definitions for this
                        ' event are skipped.
                        If AusführungAbbrechen Then
                            'Falls ausführung abgebrochen wurde (wahrscheinlich ExitAll), keine weiteren Defs ausführen... (breaken)
                            AusführungAbbrechen = False
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Next
    End Sub

    'Führt (eine) Aktion(en) aus
    Public Sub ExecuteSingleAction(ByRef TheAction As StrucAction)
        Try
            ' A plugin ID that is not loaded is reported as missing instead of aborting the
            ' caller.
            OutputPlugins.Item(TheAction.PluginID).ExecuteAction(TheAction.ActionID, TheAction.AdditionalInformation)
        Catch ex As KeyNotFoundException
            PluginManager.PluginIsMissing(TheAction.PluginID)
        End Try
    End Sub

    'Führt eine Actionlist aus
    Public Sub ExecuteActions(ByRef Actions As clsActionCollection)
        ' Nothing is allowed and simply runs no actions.
        If Actions Is Nothing Then Exit Sub

        For Each TheAction As StrucAction In Actions
            Try
                ' A Nothing entry ends the whole list, so actions after it are not run.
                If TheAction Is Nothing Then Exit Sub
                OutputPlugins.Item(TheAction.PluginID).ExecuteAction(TheAction.ActionID, TheAction.AdditionalInformation)
            Catch ex As KeyNotFoundException
                'Falls das Plugin nicht geladen ist...
                PluginManager.PluginIsMissing(TheAction.PluginID)
            End Try
        Next
    End Sub

    'Speichert die Definitionsliste
    Public Sub SaveDefinitionList(ByVal ToPath As String)
        'Das Xml-file anlegen
        Dim XMLer As XmlTextWriter
        Try
            XMLer = New XmlTextWriter(ToPath, System.Text.Encoding.Unicode)
        Catch ex As UnauthorizedAccessException
            'Falls die Datei übrigens mit Adminrechten erstellt wurde, kann sie ohne solche u.U. auch nicht überschrieben werden.
            'In dem Fall zuerst versuchen, die Datei zu löschen und dann erneut abspeichern...
            Dim P As Process = Process.Start(Application.StartupPath + "\Updater.exe", "-deletefile """ & ToPath & """")
            ' Waits at most 6000 ms (six seconds) for the helper; the save only goes on if the
            ' helper has exited and the file is gone, otherwise the user is told to delete it by
            ' hand.
            P.WaitForExit(6000)
            If Not P.HasExited OrElse File.Exists(ToPath) Then
                'Falls das löschen des Files fehlschlug...
                MessageBox.Show("Die Definitionsliste wurde mit Administratorrechten erstellt und kann deshalb nicht überschrieben werden. Es wurde vergeblich versucht, die Definitionsliste zu löschen (um sie danach neu zu erstellen). Bitte löschen Sie sie manuell und speichern Sie erneut, um das Problem zu beheben.", "Zugriff verweigert", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Returns without writing, so DefinitionListHasChanged stays True and a later
                ' SaveIfNeeded tries again.
                Exit Sub
            Else
                'Datei neu anlegen
                XMLer = New XmlTextWriter(ToPath, System.Text.Encoding.Unicode)
            End If
        End Try

        With XMLer
            'Die Texteinstellungen vornehmen
            .Formatting = Formatting.Indented
            .Indentation = 4

            'Das Dokument selbst "erstellen"
            .WriteStartDocument()

            'Das root-element schreiben
            .WriteStartElement("Definitions")

            'Aktive Definitionen speichern
            WriteDefinitionList(Definitions, XMLer)

            'Inaktive Definitionen speichern
            WriteDefinitionList(InactiveDefinitions, XMLer)

            'Schließendes Tags schreiben
            .WriteEndElement()

            'Das Dokument "beenden"
            .WriteEndDocument()

            'Den Speicher leeren
            .Close()

            ' Cleared only after the whole document has been written and closed.
            DefinitionListHasChanged = False
        End With
    End Sub

    ''' <summary>
    ''' Active and inactive definitions are written in the same format under one root, so on the
    ''' next load they are sorted again by which plugins are present.
    ''' </summary>
    Private Sub WriteDefinitionList(ByVal TheList As Collection(Of StrucDefinition), ByVal XMLer As XmlTextWriter)
        'Speichert die Definitionen, die über den Collection-Parameter angegeben werden
        With XMLer
            For Each TheDefinition As StrucDefinition In TheList
                'Startnode für eine Definition
                .WriteStartElement("Definition")

                'InputAttribute schreiben
                .WriteStartElement("Input")
                .WriteAttributeString("PluginID", CStr(TheDefinition.Input.PluginID))
                .WriteAttributeString("EventID", CStr(TheDefinition.Input.EventID))
                .WriteAttributeString("AdditionalInformation", TheDefinition.Input.AdditionalInformation)
                .WriteAttributeString("Description", TheDefinition.Input.Description)
                ' CStr writes "True" or "False", which CBool reads back on load.
                .WriteAttributeString("DontCompareAddInfo", CStr(TheDefinition.Input.DontCompareAddInfo))
                .WriteEndElement()

                'OutputAttribute schreiben
                For Each TheAction As StrucAction In TheDefinition.Output
                    .WriteStartElement("Output")
                    .WriteAttributeString("PluginID", CStr(TheAction.PluginID))
                    .WriteAttributeString("ActionID", CStr(TheAction.ActionID))
                    .WriteAttributeString("AdditionalInformation", TheAction.AdditionalInformation)
                    .WriteAttributeString("Description", TheAction.Description)
                    .WriteEndElement()
                Next

                'OutputhandlingAttribute schreiben
                If Not TheDefinition.OutputHandler Is Nothing Then
                    ' The element is optional; when it is absent the loaded definition has no
                    ' OutputHandler and its actions run directly.
                    .WriteStartElement("OutputHandler")
                    .WriteAttributeString("PluginID", CStr(TheDefinition.OutputHandler.PluginID))
                    .WriteAttributeString("AdditionalInformation", TheDefinition.OutputHandler.AdditionalInformation)
                    .WriteEndElement()
                End If

                'EndNode für eine Definition
                .WriteEndElement()
            Next
        End With
    End Sub

    'Lädt eine XMl-Datei mit einer Liste von definitionen und adden sie zur Liste hinzu
    Public Sub LoadDefinitionList(ByVal ListPath As String)
        ' Any error is shown and logged; ActiveDefinitionList and the title are then not updated,
        ' because that happens only after a complete parse, and the open list is read again.
        Try
            'Abbrechen, falls die Datei nicht existiert
            If Not FileIO.FileSystem.FileExists(ListPath) Then Exit Sub

            Using MyReader As XmlTextReader = New XmlTextReader(ListPath)
                ' With no resolver, external DTDs and entities referenced by the file are not
                ' fetched.
                MyReader.XmlResolver = Nothing
                Dim TempDefinition As StrucDefinition = Nothing
                ' Lists are cleared only after the file exists and the reader is open; if the file
                ' is missing, the current lists stay unchanged.
                Definitions.Clear()
                InactiveDefinitions.Clear()
                DefinitionListHasChanged = False

                With MyReader
                    While .Read() = True
                        ' Data is collected into TempDefinition until the next Definition element
                        ' or the end of the file; an Input, Output or OutputHandler element before
                        ' any Definition hits a Nothing TempDefinition and ends up in the outer
                        ' catch.
                        If .NodeType = XmlNodeType.Element Then
                            'Überprüfen, welcher Task ansteht
                            Select Case .Name
                                Case "Definition"
                                    'Falls eine neue Definition angehangen wird, so wird zuerst die alte in die Liste geschrieben
                                    If Not TempDefinition Is Nothing Then
                                        LoadDefinitionToList(TempDefinition)
                                    End If
                                    TempDefinition = New StrucDefinition
                                    TempDefinition.Output = New clsActionCollection
                                    TempDefinition.Input = New StrucEvent
                                Case "Input"
                                    ' Unknown attributes are ignored; missing ones keep the
                                    ' default values of the new object.
                                    While .MoveToNextAttribute
                                        Select Case .Name
                                            Case "PluginID"
                                                ' A non-numeric value makes CInt throw, which aborts
                                                ' the load in the outer catch.
                                                TempDefinition.Input.PluginID = CInt(.Value)
                                            Case "EventID"
                                                TempDefinition.Input.EventID = CInt(.Value)
                                            Case "AdditionalInformation"
                                                TempDefinition.Input.AdditionalInformation = .Value
                                            Case "Description"
                                                TempDefinition.Input.Description = .Value
                                            Case "DontCompareAddInfo"
                                                TempDefinition.Input.DontCompareAddInfo = CBool(.Value)
                                        End Select
                                    End While
                                Case "Output"
                                    Dim TempAction As New StrucAction
                                    While .MoveToNextAttribute
                                        Select Case .Name
                                            Case "PluginID"
                                                TempAction.PluginID = CInt(.Value)
                                            Case "ActionID"
                                                TempAction.ActionID = CInt(.Value)
                                            Case "AdditionalInformation"
                                                'Das soll definitiv als String übergeben werden, auch wenn "57" nach Zahl aussieht...
                                                TempAction.AdditionalInformation = .Value
                                            Case "Description"
                                                TempAction.Description = .Value
                                        End Select
                                    End While
                                    TempDefinition.Output.Add(TempAction)
                                Case "OutputHandler"
                                    TempDefinition.OutputHandler = New StrucOutputHandler

                                    While .MoveToNextAttribute
                                        Select Case .Name
                                            Case "PluginID"
                                                TempDefinition.OutputHandler.PluginID = CInt(.Value)
                                            Case "AdditionalInformation"
                                                TempDefinition.OutputHandler.AdditionalInformation = .Value
                                        End Select
                                    End While

                            End Select
                        End If
                    End While

                    .Close()
                End With

                'Damit die letzte Definition auch noch geaddet wird...
                If Not TempDefinition Is Nothing Then LoadDefinitionToList(TempDefinition)
                ' Reached only after the whole file was parsed.
                ActiveDefinitionList = ListPath
                If MainForm IsNot Nothing Then
                    MainForm.SetText("X10Receiver.NET - " + Path.GetFileName(ListPath))
                    MainForm.UpdateDefinitionListWithInvoke()
                End If
                ' Called only after a successful load.
                If TheX10InputPlugin IsNot Nothing Then TheX10InputPlugin.EventIsRaised(1) 'DefAdded
            End Using
        Catch ex As Exception
            MessageBox.Show("Beim Laden der Definitionsliste ist ein Fehler aufgetreten: " + ex.Message + ". Eventuell ist die gewählte Datei nicht für den X10Receiver.NET. Standardmäßig wird die Definitionen.x10Rec geöffnet. Für weiteren Support wenden Sie sich bitte an support@vendor.example")
            ProgramManagment.Log("Error when opening DefList: " + vbCrLf + frmException.GetLongExString(ex))
            ' The definitions read so far are replaced by the open list, so that saving does not
            ' write them over it.
            If ActiveDefinitionList <> ListPath AndAlso File.Exists(ActiveDefinitionList) Then LoadDefinitionList(ActiveDefinitionList) : Exit Sub
            ' Otherwise the main window shows the lists as they now are.
            If MainForm IsNot Nothing Then MainForm.UpdateDefinitionListWithInvoke()
        End Try

        'Inaktive Definitionen anzeigen, falls welche geladen wurden
        If InactiveDefinitions.Count > 0 AndAlso MessageBox.Show("Eine oder mehrere Definitionen konnten nicht geladen werden, weil dazu erforderliche Plugins nicht aktiviert sind. Sie befinden sich im inaktiven Modus, d.h. sie werden weiterhin in der Definitionsliste gespeichert, können aber nicht ausgeführt werden. Wollen Sie das Dialogfeld ""Inaktive Definitionen"" aufrufen, wo Sie unter anderem die Möglichkeit zum vollautomatischen Download der fehlenden Plugins haben?", "Fehler beim Laden", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The prompt sits after the Try, so it also appears after a failed load that read no
            ' other list, if inactive definitions were collected before the error.
            Dim FID As New frmInactiveDefinitions
            FID.Show()
        End If
    End Sub

    'Läd eine definition in die Liste
    Private Sub LoadDefinitionToList(ByVal TheDef As StrucDefinition)
        ' The checks run in this order: output plugins, then the output handler, then the input
        ' plugin. The first missing plugin moves the whole definition to InactiveDefinitions,
        ' where RaiseAnEvent never sees it.
        For Each TheAction As StrucAction In TheDef.Output
            'Überprüfen, ob alle für die Definition benötigten Output-Plugins aktiviert sind
            If Not OutputPlugins.Contains(TheAction.PluginID) Then
                InactiveDefinitions.Add(TheDef)
                Exit Sub
            End If
        Next

        'Falls OutputHandler benötigt wird, und dieser noch nicht aktiviert wurde...
        If Not TheDef.OutputHandler Is Nothing AndAlso Not OutputHandlingPlugins.Contains(TheDef.OutputHandler.PluginID) Then
            InactiveDefinitions.Add(TheDef)
            Exit Sub
        End If

        'Überprüfen, ob das Input-Plugin der Definition deaktiviert ist
        If Not InputPlugins.Contains(TheDef.Input.PluginID) Then
            InactiveDefinitions.Add(TheDef)
            Exit Sub
        End If

        Definitions.Add(TheDef)
        ' Only active definitions register their input event with the input plugin.
        InputPlugins.Item(TheDef.Input.PluginID).EventLoadedToDefinitionList(TheDef.Input)
    End Sub

    'Erstellt eine Definitionsliste
    Public Sub CreateDefinitionList(ByVal Path As String)
        ' Overwrites any existing file with an empty root element; exceptions are not caught here.
        Dim XMLer As XmlTextWriter = New XmlTextWriter(Path, System.Text.Encoding.Unicode)

        With XMLer
            'Die Texteinstellungen vornehmen
            .Formatting = Formatting.Indented
            .Indentation = 4

            'Das Dokument selbst "erstellen"
            .WriteStartDocument()

            'Root-Element erstellen
            .WriteStartElement("Definitions")
            .WriteEndElement()

            'Das Dokument "beenden"
            .WriteEndDocument()

            'Den Speicher leeren
            .Close()
        End With
    End Sub

    'Speichert die Definitionsliste (falls Veränderungen vorgenommen wurden)
    Public Sub SaveIfNeeded()
        ' Saves to the current list path without asking.
        If DefinitionListHasChanged Then SaveDefinitionList(ActiveDefinitionList)
    End Sub

    'Speichert auf Wunsch und falls Veränderungen vorgenommen wurden
    Public Sub SaveIfNeededAndAsk()
        If DefinitionListHasChanged Then
            'Liste speichern abfragen
            If MessageBox.Show("Wollen Sie die aktuelle Definitionsliste speichern?", "Speichern?", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                SaveDefinitionList(ActiveDefinitionList)
            End If
        End If
    End Sub

    'Öffnen einer neuen Liste
    Public Sub SelectAndOpenDefinitionList()
        'Fragen, ob die vorige Liste gespeichert werden soll
        SaveIfNeededAndAsk()

        'Neue Liste auswählen
        Dim ListDialog As OpenFileDialog = New OpenFileDialog()
        With ListDialog
            .DefaultExt = "*.x10Rec"
            .Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
            .InitialDirectory = ProgramManagment.SettingsFolder
            .Title = "Bitte wählen Sie die zu öffnende Definitionsliste"
            If (.ShowDialog <> Windows.Forms.DialogResult.Cancel) Then
                'Alte Definitionsliste eventuell mit einem unload abschließen
                PluginManager.SendDefinitionListUnloaded()
                LoadDefinitionList(.FileName)
            End If
        End With
    End Sub

    'Dialog zum Erstellen einer neuen Liste anzeigen
    Public Sub CreateNewDefinitionList()
        'Fragen, ob die vorige Liste gespeichert werden soll
        SaveIfNeededAndAsk()

        Dim ListDialog As SaveFileDialog = New SaveFileDialog
        With ListDialog
            .DefaultExt = "*.x10Rec"
            .Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
            .InitialDirectory = ProgramManagment.SettingsFolder
            .Title = "Bitte speichern Sie die neue Definitionsliste"

            If (.ShowDialog <> Windows.Forms.DialogResult.Cancel) Then
                'Den Pfad zur Liste setzen (neue Liste wird erstellt)
                ActiveDefinitionList = .FileName
                CreateDefinitionList(ActiveDefinitionList)

                'Alte Definitionsliste eventuell mit einem unload abschließen
                PluginManager.SendDefinitionListUnloaded()

                'Neue laden
                LoadDefinitionList(ActiveDefinitionList)
            End If
        End With
    End Sub

    'Speichert die Definitionsliste unter einem neuen Namen
    Public Sub SaveDefinitionListAs()
        Dim ListDialog As SaveFileDialog = New SaveFileDialog()

        'Fragen, ob die vorige Liste gespeichert werden soll
        SaveIfNeededAndAsk()

        With ListDialog
            .DefaultExt = "*.x10Rec"
            .Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
            .InitialDirectory = ProgramManagment.SettingsFolder
            .Title = "Bitte wählen Sie einen neuen Speicherort"

            If (.ShowDialog <> Windows.Forms.DialogResult.Cancel) Then
                ActiveDefinitionList = .FileName
                SaveDefinitionList(ActiveDefinitionList)

                'Titel aktualisieren
                If MainForm IsNot Nothing Then
                    ' SaveDefinitionList does not change the title, so it is updated here.
                    MainForm.SetText("X10Receiver.NET - " + Path.GetFileName(.FileName))
                End If
            End If
        End With
    End Sub

#Region "Definition erstellen/bearbeiten"

    'Zeigt den Dialog zum Erstellen einer neuen Definition an
    Public Sub DefinitionErstellen()
        Dim MyDefinition As frmDefinition = New frmDefinition
        ' A result of Nothing means no definition was returned, and nothing is added.
        Dim ReturnDef As StrucDefinition = MyDefinition.GetDefinition

        If Not ReturnDef Is Nothing Then
            ' Unlike loading, the definition goes straight into Definitions without a plugin
            ' availability check.
            Definitions.Add(ReturnDef)
            InputPlugins.Item(ReturnDef.Input.PluginID).EventLoadedToDefinitionList(ReturnDef.Input)
            If Not MainForm Is Nothing Then
                If MainForm.InvokeRequired Then
                    ' BeginInvoke returns at once; the definition is already in Definitions when
                    ' the form handles it.
                    MainForm.BeginInvoke(New SimpleDelegate(AddressOf MainForm.AddLatestToList))
                Else
                    MainForm.AddLatestToList()
                End If
            End If
            DefinitionListHasChanged = True
        End If
        MyDefinition.Dispose()
    End Sub

    'Ändert eine definition
    Public Sub DefinitionBearbeiten(ByVal DefNumber As Integer)
        Dim MyDefinition As frmDefinition = New frmDefinition
        ' The edit works on a clone, so a cancelled dialog leaves the stored definition unchanged;
        ' DefNumber indexes only the active Definitions.
        Dim TemporaryDef As StrucDefinition = Definitions.Item(DefNumber).Clone

        If MyDefinition.EditDefinition(TemporaryDef) = DialogResult.OK Then
            ' The stored definition is replaced only when the dialog returns OK.
            Definitions.Item(DefNumber) = TemporaryDef
            InputPlugins.Item(TemporaryDef.Input.PluginID).EventLoadedToDefinitionList(TemporaryDef.Input)
            If Not MainForm Is Nothing Then
                If MainForm.InvokeRequired Then
                    ' Invoke waits until the form has refreshed the item, unlike the BeginInvoke
                    ' used when a definition is created.
                    MainForm.Invoke(New Action(Of Integer)(AddressOf MainForm.RefreshItem), DefNumber)
                    If MainForm.ZusInfVisible Then MainForm.Invoke(New SimpleDelegate(AddressOf MainForm.ZusInfAktualisieren))
                Else
                    MainForm.RefreshItem(DefNumber)
                    If MainForm.ZusInfVisible Then MainForm.ZusInfAktualisieren()
                End If
            End If
            DefinitionListHasChanged = True
        End If

        MyDefinition.Dispose()
    End Sub

#End Region

End Module
