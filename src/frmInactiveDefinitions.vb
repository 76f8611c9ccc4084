Imports X10Interfaces

''' <summary>
''' Lists the definitions held in DefinitionManager.InactiveDefinitions, shows which plugin IDs each
''' one lacks, and lets the user edit, delete or reload the selected ones, download plugins they
''' need, or re-enable deactivated plugins for them. Row i of lstDefinitions always stands for
''' InactiveDefinitions(i). RefreshList builds the rows in that order through GetItem, and the
''' delete and reload handlers remove from both collections at the same index so the match holds.
''' The reload, download and activate handlers each gather the missing input, output and
''' output-handler plugin IDs of the selection, without duplicates, by checking PluginManager's
''' plugin collections. The buttons forward to the context menu items, so both routes run the same
''' code.
''' </summary>
Public Class frmInactiveDefinitions

    ''' <summary>
    ''' Rows are built before shading, since ColorList only colors rows that already exist.
    ''' </summary>
    Private Sub frmInactiveDefinitions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshList()
        ColorList()
    End Sub
    ''' <summary>
    ''' Rows are rebuilt in InactiveDefinitions order, which RefreshItem and the menu handlers rely
    ''' on when they use a row index as a definition index.
    ''' </summary>
    Private Sub RefreshList()
        lstDefinitions.Items.Clear()
        For Each ActDef As StrucDefinition In DefinitionManager.InactiveDefinitions
            lstDefinitions.Items.Add(GetItem(ActDef))
        Next
    End Sub
    Private Function GetItem(ByVal ActDef As StrucDefinition) As ListViewItem
        ' Collects the IDs of plugins that are not loaded as a comma-separated string: output
        ' actions first, then the input, then the output handler. For example, missing outputs 3
        ' and 7 plus a missing input 5 give "3, 7, 5". The IIf adds ", " only before the second
        ' and later IDs.
        Dim MissingPlugins As String = ""
        For Each ActFoAction As StrucAction In ActDef.Output
            If Not (PluginManager.OutputPlugins.Contains(ActFoAction.PluginID)) Then
                MissingPlugins = MissingPlugins & IIf(MissingPlugins = "", "", ", ") & ActFoAction.PluginID
            End If
        Next
        If Not (PluginManager.InputPlugins.Contains(ActDef.Input.PluginID)) Then
            MissingPlugins = MissingPlugins & IIf(MissingPlugins = "", "", ", ") & ActDef.Input.PluginID
        End If

        Dim OutputHandlerName As String
        ' A definition without an output handler shows a fixed placeholder. A handler whose plugin
        ' is loaded shows that plugin's name. Otherwise its ID and additional information are
        ' shown, and the ID joins the missing list.
        If ActDef.OutputHandler Is Nothing Then
            OutputHandlerName = "Keiner"
        ElseIf PluginManager.OutputHandlingPlugins.Contains(ActDef.OutputHandler.PluginID) Then
            OutputHandlerName = PluginManager.OutputHandlingPlugins(ActDef.OutputHandler.PluginID).PluginName
        Else
            MissingPlugins = MissingPlugins & IIf(MissingPlugins = "", "", ", ") & ActDef.OutputHandler.PluginID
            OutputHandlerName = "Fehlt, ID: " & ActDef.OutputHandler.PluginID & ", AddInf: " & ActDef.OutputHandler.AdditionalInformation
        End If

        ' The columns are input description, handler name, action text and missing IDs, all with
        ' image index 0. Only a single action shows its own description; zero actions and several
        ' actions both get the generic text.
        If ActDef.Output.Count = 1 Then
            Return New ListViewItem(New String() {ActDef.Input.Description, OutputHandlerName, ActDef.Output(0).Description, MissingPlugins}, 0)
        Else
            Return New ListViewItem(New String() {ActDef.Input.Description, OutputHandlerName, "Mehrere Aktionen", MissingPlugins}, 0)
        End If
    End Function
    Private Sub ColorList()
        ' Even rows are white and odd rows are shaded, so rows 0 and 2 are white and rows 1 and 3
        ' are shaded. Deletions shift rows to the other parity, which is why the delete handler
        ' calls this again.
        For i As Integer = 0 To lstDefinitions.Items.Count - 1
            Dim actLVitem As ListViewItem = lstDefinitions.Items(i)
            actLVitem.BackColor = IIf((i Mod 2 = 0), Color.White, Color.FromArgb(0, 233, 233, 230))
        Next
    End Sub

    ''' <summary>
    ''' Replaces row ItemIndex with a row rebuilt from the definition at the same index. ItemIndex
    ''' must be valid in both the list and InactiveDefinitions.
    ''' </summary>
    Public Sub RefreshItem(ByVal ItemIndex As Integer)
        lstDefinitions.Items.RemoveAt(ItemIndex)
        lstDefinitions.Items.Insert(ItemIndex, GetItem(DefinitionManager.InactiveDefinitions(ItemIndex)))
    End Sub
    Private Sub DefinitionbearbeitenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinitionbearbeitenToolStripMenuItem.Click
        ' Only the first selected row is edited, even when several are selected.
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub

        Dim dlg As New frmDefinition
        Dim editedIndex As Integer = lstDefinitions.SelectedIndices(0)
        ' The dialog works on a clone, so cancelling leaves the stored definition untouched. Only
        ' OK writes the copy back.
        Dim editedDefinition As StrucDefinition = DefinitionManager.InactiveDefinitions(editedIndex).Clone

        If dlg.EditDefinition(editedDefinition) = DialogResult.OK Then
            DefinitionManager.InactiveDefinitions(editedIndex) = editedDefinition
            ' The input plugin is told about the edited input only when it is loaded; the Contains
            ' check keeps the indexer from being used with an ID that isn't present.
            If PluginManager.InputPlugins.Contains(editedDefinition.Input.PluginID) Then PluginManager.InputPlugins(editedDefinition.Input.PluginID).EventLoadedToDefinitionList(editedDefinition.Input)
            DefinitionManager.DefinitionListHasChanged = True
        End If

        dlg.Dispose()
    End Sub
    Private Sub DefinitionlöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinitionlöschenToolStripMenuItem.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub
        If MessageBox.Show("Sind Sie sicher, dass Sie diese Definition(en) wirklich löschen wollen?", "Wirklich löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Walking from the last selected index down means each removal leaves the lower
            ' indices still to visit pointing at the same rows. The definition is removed before
            ' the row because removing the row also drops that entry from SelectedIndices, and
            ' both calls read SelectedIndices(i).
            For i As Integer = lstDefinitions.SelectedIndices.Count - 1 To 0 Step -1
                DefinitionManager.InactiveDefinitions.RemoveAt(lstDefinitions.SelectedIndices(i))
                lstDefinitions.Items.RemoveAt(lstDefinitions.SelectedIndices(i))
            Next
            ColorList()
            DefinitionManager.DefinitionListHasChanged = True
        End If
    End Sub
    Private Sub VersucheDefinitionZuLadenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VersucheDefinitionZuLadenToolStripMenuItem.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then
            MessageBox.Show("Bitte markieren Sie die gewünschten Definitionen.")
            Exit Sub
        End If
        ' IDs are collected once across all selected definitions, so a plugin needed by two
        ' definitions is reported once.
        Dim MissingPlugins As New List(Of Integer)
        ' Descending order again, because a loaded definition's row and entry are removed at
        ' ActIndex inside the loop, and lower indices must not shift.
        For i As Integer = lstDefinitions.SelectedIndices.Count - 1 To 0 Step -1
            Dim ActIndex As Integer = lstDefinitions.SelectedIndices(i)
            Dim thisDef As StrucDefinition = DefinitionManager.InactiveDefinitions(ActIndex)
            Dim AllLoaded As Boolean = True

            For Each ActFoAction As StrucAction In thisDef.Output
                If Not (PluginManager.OutputPlugins.Contains(ActFoAction.PluginID)) Then
                    If Not MissingPlugins.Contains(ActFoAction.PluginID) Then MissingPlugins.Add(ActFoAction.PluginID)
                    AllLoaded = False
                End If
            Next
            ' The output handler is optional and is checked only when present.
            If Not (thisDef.OutputHandler Is Nothing) AndAlso Not (PluginManager.OutputHandlingPlugins.Contains(thisDef.OutputHandler.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.OutputHandler.PluginID) Then MissingPlugins.Add(thisDef.OutputHandler.PluginID)
                AllLoaded = False
            End If


            If Not (PluginManager.InputPlugins.Contains(thisDef.Input.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.Input.PluginID) Then MissingPlugins.Add(thisDef.Input.PluginID)
                AllLoaded = False
            End If

            ' Only a definition with every plugin loaded moves into DefinitionManager.Definitions.
            ' Its input plugin and the advanced controller are then notified, and the row and
            ' inactive entry go at the same index to keep the two aligned.
            If AllLoaded Then
                DefinitionManager.Definitions.Add(thisDef)
                PluginManager.InputPlugins(thisDef.Input.PluginID).EventLoadedToDefinitionList(thisDef.Input)
                CType(PluginManager.TheHost.GetAdvancedController, IDefinitionControlling).AddLatestToList()

                lstDefinitions.Items.RemoveAt(ActIndex)
                DefinitionManager.InactiveDefinitions.RemoveAt(ActIndex)
            End If
        Next

        ' Success is reported only when no selected definition lacked a plugin. The form closes
        ' when nothing inactive remains.
        If MissingPlugins.Count = 0 Then
            MessageBox.Show("Alle Definitionen wurden erfolgreich geladen!")
            If DefinitionManager.InactiveDefinitions.Count = 0 Then Me.Close()
        Else
            ' Joins the IDs for the warning, e.g. a list holding 3 and 7 becomes "3, 7".
            Dim Missplugins As String = ""
            For Each PluginID As Integer In MissingPlugins
                Missplugins = Missplugins & IIf(Missplugins = "", "", ", ") & PluginID
            Next
            MessageBox.Show("Es fehlen noch folgende Plugins: " & Missplugins & ".", "Es fehlen noch Plugins", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub BenötigtePluginsAutomatischHerunterladenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BenötigtePluginsAutomatischHerunterladenToolStripMenuItem.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then
            MessageBox.Show("Bitte markieren Sie die gewünschten Definitionen.")
            Exit Sub
        End If

        Dim MissingPlugins As New List(Of Integer)
        ' Ascending order is fine here because this handler removes nothing while iterating.
        For Each ActIndex As Integer In lstDefinitions.SelectedIndices
            Dim thisDef As StrucDefinition = DefinitionManager.InactiveDefinitions(ActIndex)

            For Each ActFoAction As StrucAction In thisDef.Output
                If Not (PluginManager.OutputPlugins.Contains(ActFoAction.PluginID)) Then
                    If Not MissingPlugins.Contains(ActFoAction.PluginID) Then MissingPlugins.Add(ActFoAction.PluginID)
                End If
            Next
            If Not (thisDef.OutputHandler Is Nothing) AndAlso Not (PluginManager.OutputHandlingPlugins.Contains(thisDef.OutputHandler.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.OutputHandler.PluginID) Then MissingPlugins.Add(thisDef.OutputHandler.PluginID)
            End If


            If Not (PluginManager.InputPlugins.Contains(thisDef.Input.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.Input.PluginID) Then MissingPlugins.Add(thisDef.Input.PluginID)
            End If

        Next

        ' With nothing missing the handler returns without any message.
        If MissingPlugins.Count = 0 Then Exit Sub
        Dim FileClient As New System.Net.WebClient

        Dim FilesToDownload As New List(Of String)
        For Each PluginID As Integer In MissingPlugins
            ' The server answers each ID with a file name. The text "unknown", or anything that
            ' isn't a bare file name, is rejected so the name can't reach outside the Plugins
            ' folder when it is joined to the path below.
            Dim PluginFileName As String = FileClient.DownloadString("http://v1.plugins.example/plugins/filefromid.calculate.php?PluginID=" & PluginID)
            If PluginFileName = "unknown" OrElse Not IsPlainFileName(PluginFileName) Then
                MessageBox.Show("Die Datei, in der das Plugin mit der ID " & PluginID & " gespeichert ist, kann nicht ermittelt werden!")
            ElseIf Not FilesToDownload.Contains(PluginFileName) Then
                If IO.File.Exists(ProgramFolder & "\Plugins\" & PluginFileName) Then
                    MessageBox.Show("Die Datei, in der das Plugin mit der ID " & PluginID & " gespeichert ist, existiert bereits. Versuchen Sie bitte, das Plugin zu aktivieren. Sollte dies nicht möglich sein, ist ein Fehler beim Laden des Plugins aufgetreten. Bitte laden Sie in diesem Fall Ihr aktuelles Logfile hoch: Hauptfenster Menü ""About/Über X10Receiver.NET/Logfile hochladen"". Vielen Dank.")
                Else
                    FilesToDownload.Add(PluginFileName)
                End If
            End If
        Next

        If FilesToDownload.Count = 0 Then Exit Sub
        ' When the OS major version is above 5, the files are fetched into a cache through
        ' modUpdate and Updater.exe is run with "-docopy2" to copy them. The wait is capped at 10
        ' seconds, and a process still running after that counts as failure, so no plugins are
        ' loaded.
        If System.Environment.OSVersion.Version.Major > 5 Then
            modUpdate.DownloadToCache(FilesToDownload)
            Dim thisProc As Process
            thisProc = Process.Start(ProgramFolder & "\Updater.exe", "-docopy2")
            thisProc.WaitForExit(10000)
            If Not thisProc.HasExited Then
                MessageBox.Show("Beim Kopieren der Heruntergeladenen Plugins ist ein Fehler aufgetreten!")
                Exit Sub
            End If
            ' Each copied file that exists is loaded through CreatePlugin, and each absent file is
            ' reported separately.
            For Each PluginFile As String In FilesToDownload
                Dim PluginFilePath As String = ProgramFolder & "\Plugins\" & PluginFile
                If IO.File.Exists(PluginFilePath) Then
                    PluginManager.CreatePlugin(PluginFilePath)
                Else
                    MessageBox.Show("Beim Kopieren der Heruntergeladenen Plugins ist ein Fehler aufgetreten. Diese Datei exististiert leider nicht: " & PluginFile)
                End If
            Next
        Else
            ' On older versions the files are downloaded straight into the Plugins folder and
            ' loaded the same way.
            For Each PluginFile As String In FilesToDownload
                Dim PluginFilePath As String = ProgramFolder & "\Plugins\" & PluginFile
                FileClient.DownloadFile("http://v1.plugins.example/plugins/" & PluginFile, PluginFilePath)
                If IO.File.Exists(PluginFilePath) Then
                    PluginManager.CreatePlugin(PluginFilePath)
                Else
                    MessageBox.Show("Beim Kopieren der Heruntergeladenen Plugins ist ein Fehler aufgetreten. Diese Datei exististiert leider nicht: " & PluginFile)
                End If
            Next
        End If

        MessageBox.Show("Downloadvorgang abgeschlossen")
        FileClient.Dispose()
        ' The rows are rebuilt so the missing-plugin column reflects the plugins just loaded.
        RefreshList()
    End Sub

    ''' <summary>
    ''' Returns True only for a bare file name. "a.dll" passes. "sub\a.dll" fails the character
    ''' check, because path separators are invalid file-name characters. "." and ".." are rejected
    ''' explicitly, and the GetFileName comparison catches any directory part that is left. Null or
    ''' empty gives False.
    ''' </summary>
    Private Function IsPlainFileName(ByVal Name As String) As Boolean
        If String.IsNullOrEmpty(Name) Then Return False
        If Name.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0 Then Return False
        If Name = "." OrElse Name = ".." Then Return False
        Return IO.Path.GetFileName(Name) = Name
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each button fires the matching menu item, so button and menu share one handler.
    ''' </summary>
    Private Sub cmdBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBearbeiten.Click
        DefinitionbearbeitenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmdLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLöschen.Click
        DefinitionlöschenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmdErneutLaden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErneutLaden.Click
        VersucheDefinitionZuLadenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmdDownloadPlugins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownloadPlugins.Click
        BenötigtePluginsAutomatischHerunterladenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub cmdActivatePlugins_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivatePlugins.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        ' Gathers missing IDs the same way as the download handler.
        Dim MissingPlugins As New List(Of Integer)
        For Each ActIndex As Integer In lstDefinitions.SelectedIndices
            Dim thisDef As StrucDefinition = DefinitionManager.InactiveDefinitions(ActIndex)

            For Each ActFoAction As StrucAction In thisDef.Output
                If Not (PluginManager.OutputPlugins.Contains(ActFoAction.PluginID)) Then
                    If Not MissingPlugins.Contains(ActFoAction.PluginID) Then MissingPlugins.Add(ActFoAction.PluginID)
                End If
            Next
            If Not (thisDef.OutputHandler Is Nothing) AndAlso Not (PluginManager.OutputHandlingPlugins.Contains(thisDef.OutputHandler.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.OutputHandler.PluginID) Then MissingPlugins.Add(thisDef.OutputHandler.PluginID)
            End If


            If Not (PluginManager.InputPlugins.Contains(thisDef.Input.PluginID)) Then
                If Not MissingPlugins.Contains(thisDef.Input.PluginID) Then MissingPlugins.Add(thisDef.Input.PluginID)
            End If

        Next

        If MissingPlugins.Count <> 0 Then
            Dim PluginsToActivate As New List(Of Integer)
            Dim PluginList As String = ""
            For Each PluginID As Integer In MissingPlugins
                ' DeactPlugins holds each deactivated ID wrapped in ampersands. For example,
                ' "&3&&9&" contains "&9&", so a missing plugin 9 is offered, while a missing ID
                ' not in the string isn't deactivated and is skipped.
                If PluginManager.DeactPlugins.Contains("&" & PluginID & "&") Then
                    PluginsToActivate.Add(PluginID)
                    PluginList = PluginList & IIf(PluginList = "", "", ", ") & PluginID
                End If
            Next
            If PluginsToActivate.Count = 0 Then
                MessageBox.Show("Keines der fehlenden Plugins ist deaktiviert.")
            Else
                ' Any answer other than No continues.
                If MessageBox.Show("Die folgenden Plugins sind deaktiviert: " & PluginList & vbNewLine & vbNewLine & "Um sie zu aktivieren, muss der X10Receiver.NET neugestartet werden. Wollen Sie den Vorgang fortsetzen?", "Neustart notwendig", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
                    For Each PluginID As Integer In PluginsToActivate
                        ' Removing an ID's token re-enables that plugin. The changed string is
                        ' saved to the "DeactivatedPlugins" setting before ProgramEnd(True), so it
                        ' persists across the restart the message announces.
                        PluginManager.DeactPlugins = PluginManager.DeactPlugins.Replace("&" & PluginID & "&", "")
                    Next
                    X10Interfaces.Settings.Setting("DeactivatedPlugins") = PluginManager.DeactPlugins
                    ProgramEnd(True)
                End If
            End If
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
            ' Adds only indices not yet selected, leaving the existing selection in place.
            For i As Integer = 0 To lstDefinitions.Items.Count - 1
                If Not lstDefinitions.SelectedIndices.Contains(i) Then
                    lstDefinitions.SelectedIndices.Add(i)
                End If
            Next
    End Sub
End Class
