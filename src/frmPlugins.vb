' Manages which plugins are active from a checked list. FillLists builds one row per plugin out of
' the shared InputPlugins, OutputPlugins, OutputHandlingPlugins and AvailableDeactPlugins
' collections, checked for loaded plugins and unchecked for deactivated ones. Any change to a
' row's check state goes through lstPlugins_ItemCheck. It asks for confirmation, rewrites the
' "DeactivatedPlugins" setting and then loads or unloads the plugin, moving dependent definitions
' to InactiveDefinitions. Selecting a row fills the labels and the event/action list, and the
' cleanup button unchecks rows through the same ItemCheck path. OfferRestart is set when an
' activation can only take effect later, and it makes a user close offer a program restart.
Imports X10Interfaces

Public Class frmPlugins

    ''' <summary>
    ''' Set only when an activation was saved but the plugin file could not be located. FormClosing
    ''' reads it.
    ''' </summary>
    Private OfferRestart As Boolean
    ''' <summary>
    ''' True only while FillLists adds rows, so ItemCheck ignores the check states it sets.
    ''' </summary>
    Private Filling As Boolean
    ''' <summary>
    ''' Set by MouseClick right after it toggled a row and cleared again on MouseUp. While it is
    ''' set, ItemCheck puts back the current value of any further change, so the click causes only
    ''' one toggle.
    ''' </summary>
    Private PluginStateAlreadyChanged As Boolean

    Private Sub cmdSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchließen.Click
        Close()
    End Sub

    Private Sub frmPlugins_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only a close by the user asks the question. Other close reasons skip it even when
        ' OfferRestart is set.
        If e.CloseReason = CloseReason.UserClosing AndAlso OfferRestart Then
            If MessageBox.Show("Wollen Sie den X10Receiver.NET jetzt neustarten, um aktivierte Plugins zu laden?", "X10Receiver.NET neustarten?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ProgramEnd(True)
            End If
        End If
    End Sub

    Private Sub frmPlugins_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillLists()
    End Sub

    ''' <summary>
    ''' A plugin that implements several interfaces sits in several collections, looked up by
    ''' PluginID. Each later loop therefore skips IDs an earlier loop already listed. For example,
    ''' ID 5 found in both InputPlugins and OutputPlugins gets one row, from the input loop.
    ''' Deactivated entries are added only if no loaded plugin shares their ID.
    ''' </summary>
    Private Sub FillLists()
        Filling = True
        For Each Plugin As IInput In InputPlugins
            ' The second argument True adds the row already checked, which is why Filling must be
            ' set first.
            lstPlugins.Items.Add(New PluginInList(Plugin), True)
        Next
        For Each Plugin As IOutput In OutputPlugins
            If InputPlugins.Contains(Plugin.PluginID) = False Then
                lstPlugins.Items.Add(New PluginInList(Plugin), True)
            End If
        Next
        For Each Plugin As IOutputHandling In OutputHandlingPlugins
            If InputPlugins.Contains(Plugin.PluginID) = False And OutputPlugins.Contains(Plugin.PluginID) = False Then
                lstPlugins.Items.Add(New PluginInList(Plugin), True)
            End If
        Next
        For Each NewPluginInfo As StrucPluginInformation In AvailableDeactPlugins
            If Not (InputPlugins.Contains(NewPluginInfo.PluginID) Or OutputPlugins.Contains(NewPluginInfo.PluginID) Or OutputHandlingPlugins.Contains(NewPluginInfo.PluginID)) Then
                ' Deactivated plugins are listed unchecked and wrap only their stored information,
                ' not a loaded instance.
                lstPlugins.Items.Add(New PluginInList(NewPluginInfo), False)
            End If
        Next
        Filling = False
    End Sub

    Private Sub cmdOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOptions.Click
        ' SelectedItem is typed Object, so Plugin.ShowOptions is bound late against PluginInList
        ' at run time.
        If Me.lstPlugins.SelectedIndex = -1 Then Exit Sub
        Me.lstPlugins.SelectedItem.Plugin.ShowOptions()
    End Sub
    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        DownloadPlugins()
    End Sub

    Private Sub lstPlugins_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlugins.DoubleClick
        ' PerformClick does nothing while cmdOptions is disabled. Double-clicking a row without
        ' options, or one that is unavailable, therefore opens nothing.
        cmdOptions.PerformClick()
    End Sub

    Private Sub lstPlugins_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstPlugins.ItemCheck
        ' While FillLists runs, adding pre-checked items would raise ItemCheck, so the activation
        ' and deactivation prompts are skipped until Filling is cleared again.
        If Filling = True Then Exit Sub
        If PluginStateAlreadyChanged = True Then
            ' Restoring CurrentValue cancels the change without any prompt.
            e.NewValue = e.CurrentValue
            Exit Sub
        End If
        If e.NewValue = CheckState.Checked Then
            If MessageBox.Show("Wollen Sie das Plugin " & CType(lstPlugins.Items(e.Index), PluginInList).PluginName & " wirklich aktivieren?", "Plugin aktivieren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Dim PluginID As Integer = CType(lstPlugins.Items(e.Index), PluginInList).PluginID
                'remove PluginID from DeactPlugins
                DeactPlugins = modExchange.Settings.Setting("DeactivatedPlugins").Replace("&" & PluginID & "&", "")
                modExchange.Settings.Setting("DeactivatedPlugins") = DeactPlugins

                'get Filename 
                Dim filename As String
                Dim wc As New System.Net.WebClient
                Try
                    ' The server returns the file name for this ID, or "unknown". Every failure
                    ' ends in Catch: a network error, an unknown name, a name resolving outside
                    ' the Plugins folder, or a missing file. The row stays checked, the user is
                    ' told the plugin loads after a restart, and OfferRestart is set.
                    filename = wc.DownloadString("http://v1.pluginserver.example/plugins/filefromid.calculate.php?PluginID=" & PluginID)
                    If filename = "unknown" Then Throw New ApplicationException("nofilefound")
                    Dim PluginsFolder As String = IO.Path.GetFullPath(ProgramFolder & "\Plugins\")
                    ' GetFullPath resolves ".." segments. A returned name such as "..\x.dll"
                    ' therefore resolves outside the Plugins folder, fails the prefix test and is
                    ' handled like a missing file.
                    If Not IO.Path.GetFullPath(PluginsFolder & filename).StartsWith(PluginsFolder, StringComparison.OrdinalIgnoreCase) Then Throw New ApplicationException("nofilefound")
                    If IO.File.Exists(ProgramFolder & "\Plugins\" & filename) = False Then Throw New ApplicationException("nofilefound")
                Catch
                    MessageBox.Show("Das Plugin wurde aktiviert. Es steht nach einem Neustart des X10Receiver.NET wieder zur Verfügung.")
                    OfferRestart = True
                    Exit Sub
                End Try

                'load Plugin
                Dim NewPlugin As IPlugin = AdvancedCreatePlugin(ProgramFolder & "\Plugins\" & filename, PluginID)
                ' A Nothing result counts as a load failure. The row stays checked and the setting
                ' already lists the plugin as active.
                If NewPlugin Is Nothing Then
                    MessageBox.Show("Das Plugin wurde aktiviert. Es ist aber beim Laden des Plugins ein Fehler aufgetreten, der eventuell nach einem Neustart nicht mehr auftritt.")
                    Exit Sub
                End If
                'alle wieder verfügbaren Plugins aufzählen: (bei FiletoID gibts nur das eine)
                lstPlugins.Items(e.Index) = New PluginInList(NewPlugin)
                'remove from deactavailablelist
                For i As Integer = 0 To AvailableDeactPlugins.Count - 1
                    ' Exit For stops right after RemoveAt, so the shifted indices are never
                    ' visited. If no entry has the ID, the list is left unchanged.
                    If AvailableDeactPlugins(i).PluginID = PluginID Then AvailableDeactPlugins.RemoveAt(i) : Exit For
                Next
                MessageBox.Show("Das Plugin wurde aktiviert und steht nun zur Verfügung.")
            Else
                e.NewValue = CheckState.Unchecked : Exit Sub 'the new value has no effect
            End If

        Else 'UnChecked
            If MessageBox.Show("Wollen Sie das Plugin " & CType(lstPlugins.Items(e.Index), PluginInList).PluginName & " wirklich deaktivieren?", "Plugin deaktivieren", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Items hold PluginInList objects, so the assignment from Object succeeds for
                ' every row FillLists created.
                Dim Pl As PluginInList = lstPlugins.Items(e.Index)
                ' PluginType is a flag set tested with And, so a combined plugin is checked
                ' against both rules. For example, with exactly one entry in InputPlugins, any
                ' plugin carrying the inputplugin flag is refused and its row is set back to
                ' checked.
                If Pl.PluginType And EnumPluginType.inputplugin Then
                    If InputPlugins.Count <= 1 Then
                        MessageBox.Show("Sie können dieses Plugin nicht deaktivieren, weil es das letzte aktive Inputplugin ist!")
                        e.NewValue = CheckState.Checked : Exit Sub
                    End If
                End If
                If Pl.PluginType And EnumPluginType.outputplugin Then
                    If OutputPlugins.Count <= 1 Then
                        MessageBox.Show("Sie können dieses Plugin nicht deaktivieren, weil es das letzte aktive Outputplugin ist!")
                        e.NewValue = CheckState.Checked : Exit Sub
                    End If
                End If
                ' The ID is appended before the dependency question. If the user then cancels, the
                ' same "&ID&" text is removed and saved again, leaving the setting as it was.
                DeactPlugins &= "&" & Pl.PluginID & "&"
                modExchange.Settings.Setting("DeactivatedPlugins") = DeactPlugins

                ' An unavailable row has nothing loaded, so changing the setting is all it needs.
                If Pl.PluginIsAvailable Then
                    Dim PlToDeactivate As IPlugin = Pl.Plugin
                    Dim NeededDefs As New List(Of StrucDefinition)
                    For Each Def As StrucDefinition In Definitions
                        If DoesDefNeedPlugin(Def, PlToDeactivate.PluginID) Then
                            NeededDefs.Add(Def)
                        End If
                    Next
                    If NeededDefs.Count > 0 Then
                        If MessageBox.Show("Dieses Plugin wird noch von " & NeededDefs.Count & " Definitionen benötigt. Diese Definitionen werden deaktiviert, wenn Sie dieses Plugin deaktivieren. Wollen Sie fortfahren?", "Plugin wird benötigt", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                            e.NewValue = CheckState.Checked
                            DeactPlugins = DeactPlugins.Replace("&" & Pl.PluginID & "&", "")
                            modExchange.Settings.Setting("DeactivatedPlugins") = DeactPlugins
                            Exit Sub
                        End If
                    End If

                    ' Definitions is only changed after the scan above has finished, because
                    ' removing items inside the For Each over Definitions would break its
                    ' enumeration.
                    For Each DeactDef As StrucDefinition In NeededDefs
                        InactiveDefinitions.Add(DeactDef)
                        Definitions.Remove(DeactDef)
                    Next
                    ' MainForm can be Nothing, so its definition list is refreshed only when the
                    ' main window exists.
                    If Not MainForm Is Nothing Then MainForm.UpdateDefinitionList()

                    If InputPlugins.Contains(PlToDeactivate.PluginID) Then InputPlugins.Remove(PlToDeactivate.PluginID)
                    If OutputPlugins.Contains(PlToDeactivate.PluginID) Then OutputPlugins.Remove(PlToDeactivate.PluginID)
                    If OutputHandlingPlugins.Contains(PlToDeactivate.PluginID) Then OutputHandlingPlugins.Remove(PlToDeactivate.PluginID)
                    ' Plugins holds every loaded plugin regardless of type, so the plugin is
                    ' removed here in addition to its type-specific collections.
                    Plugins.Remove(PlToDeactivate.PluginID)
                    ' The information is taken before UnloadPlugin. AvailableDeactPlugins and the
                    ' replacement row then keep the name and ID, and the row now shows the plugin
                    ' as unavailable.
                    Dim StrucInfo As StrucPluginInformation = StrucPluginInformation.GetInfo(PlToDeactivate)
                    AvailableDeactPlugins.Add(StrucInfo)
                    lstPlugins.Items(e.Index) = New PluginInList(StrucInfo)
                    PlToDeactivate.UnloadPlugin()
                    MessageBox.Show("Das Plugin wurde erfolgreich deaktiviert. Es wird beim nächsten Programmstart nicht mehr geladen." & If(NeededDefs.Count > 0, " Die Definitionen, die es benötigt haben, sind jetzt im Menü des Hauptfensters bei ""Inaktive Definitionen anzeigen"" zu finden.", ""), "Erfolg")
                Else
                    MessageBox.Show("Das Plugin wurde erfolgreich deaktiviert. Es wird beim nächsten Programmstart nicht geladen.")
                End If

            Else
                e.NewValue = CheckState.Checked : Exit Sub 'the new value has no effect
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True if the plugin serves the definition's input, its optional output handler
    ''' (skipped when Nothing) or any action in Output. A definition whose Output has no actions and
    ''' whose other references differ gives False.
    ''' </summary>
    Private Function DoesDefNeedPlugin(ByVal Def As StrucDefinition, ByVal PluginID As Integer) As Boolean
        If Def.Input.PluginID = PluginID Then
            Return True
        ElseIf Not Def.OutputHandler Is Nothing AndAlso Def.OutputHandler.PluginID = PluginID Then
            Return True
        Else
            For Each ac As StrucAction In Def.Output
                If ac.PluginID = PluginID Then Return True
            Next
            Return False
        End If
    End Function

    Private Sub lstPlugins_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstPlugins.MouseClick
        ' Only clicks within the first 16 pixels, roughly the checkbox column, toggle the item of
        ' the selected row, if a row is selected.
        If e.X < 16 AndAlso lstPlugins.SelectedIndex <> -1 Then
            ' SetItemChecked raises ItemCheck while the flag is still False, so the confirmation
            ' and load or unload logic run exactly once. Only afterwards does the flag block
            ' further toggles until MouseUp.
            lstPlugins.SetItemChecked(lstPlugins.SelectedIndex, Not lstPlugins.CheckedIndices.Contains(lstPlugins.SelectedIndex))
            PluginStateAlreadyChanged = True
        End If
    End Sub

    Private Sub lstPlugins_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstPlugins.MouseUp
        PluginStateAlreadyChanged = False
    End Sub

    Private Sub lstPlugins_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPlugins.SelectedIndexChanged

        ' With nothing selected, the options button is disabled and the labels and list keep their
        ' previous contents.
        If lstPlugins.SelectedIndex = -1 Then
            cmdOptions.Enabled = False
            Exit Sub
        End If

        If lstPlugins.SelectedItem Is Nothing Then
            cmdOptions.Enabled = False
            Exit Sub
        End If

        cmdOptions.Enabled = True

        lstEventsOrActions.Items.Clear()

        ' If the selected object is not a PluginInList, the cast fails. The type label then shows
        ' "FEHLER" and the rest is skipped.
        Try
            Dim SelectedPlugin As PluginInList = lstPlugins.SelectedItem
        Catch
            lblPluginTyp.Text = "FEHLER"
            Exit Sub
        End Try
        'Aufzählen, was das Plugin alles kann:

        Select Case lstPlugins.SelectedItem.PluginType
            ' Single-type values match their own Case. Any other value, such as input plus output,
            ' falls to Case Else, where flag tests add an Events and/or an Actions section, each
            ' under its own heading.
            Case EnumPluginType.inputplugin
                lblPluginTyp.Text = "PluginTyp: InputPlugin"
                ' Event lists are asked only of available plugins. A deactivated input plugin, or
                ' one returning Nothing, shows "Nicht verfügbar".
                If lstPlugins.SelectedItem.PluginIsAvailable AndAlso lstPlugins.SelectedItem.Plugin.GetEventList IsNot Nothing Then
                    'offene Tabelle in eine Liste schreiben
                    lstEventsOrActions.Items.AddRange(lstPlugins.SelectedItem.Plugin.GetEventList)
                Else
                    lstEventsOrActions.Items.Add("Nicht verfügbar")
                End If
            Case EnumPluginType.Undefined
                lblPluginTyp.Text = "PluginTyp: Nicht definiert"
                lstEventsOrActions.Items.Add("Nicht verfügbar")
            Case EnumPluginType.outputhandlingplugin
                lblPluginTyp.Text = "PluginTyp: OutputHandlingPlugin"
                lstEventsOrActions.Items.Add("Nicht verfügbar")
            Case EnumPluginType.outputplugin
                lblPluginTyp.Text = "PluginTyp: OutputPlugin"
                If lstPlugins.SelectedItem.PluginIsAvailable AndAlso lstPlugins.SelectedItem.Plugin.GetActionList IsNot Nothing Then
                    'offene Tabelle in eine Liste schreiben
                    lstEventsOrActions.Items.AddRange(lstPlugins.SelectedItem.Plugin.GetActionList)
                Else
                    lstEventsOrActions.Items.Add("Nicht verfügbar")
                End If
            Case Else 'kombiniert als Ein- sowie als Ausgebeplugin:
                lblPluginTyp.Text = "PluginTyp: KombinationsPlugin"
                If lstPlugins.SelectedItem.PluginIsAvailable Then
                    If lstPlugins.SelectedItem.PluginType And EnumPluginType.inputplugin Then
                        lstEventsOrActions.Items.Add("==== Events ====")
                        'offene Tabelle in eine Liste schreiben
                        If lstPlugins.SelectedItem.Plugin.GetEventList IsNot Nothing Then
                            lstEventsOrActions.Items.AddRange(lstPlugins.SelectedItem.Plugin.GetEventList)
                        Else
                            lstEventsOrActions.Items.Add("Nicht verfügbar")
                        End If
                        lstEventsOrActions.Items.Add("")
                    End If
                    If lstPlugins.SelectedItem.PluginType And EnumPluginType.outputplugin Then
                        lstEventsOrActions.Items.Add("==== Actions ====")
                        'offene Tabelle in eine Liste schreiben
                        If lstPlugins.SelectedItem.Plugin.GetActionList IsNot Nothing Then
                            lstEventsOrActions.Items.AddRange(lstPlugins.SelectedItem.Plugin.GetActionList)
                        Else
                            lstEventsOrActions.Items.Add("Nicht verfügbar")
                        End If
                    End If
                Else
                    lstEventsOrActions.Items.Add("Nicht verfügbar")
                End If
        End Select

        'Einfache Informationen speichern:
        lblPluginName.Text = "PluginName: " & lstPlugins.SelectedItem.ToString
        ' Concatenating with & converts the ID to text, e.g. "PluginID: 12".
        lblPluginID.Text = "PluginID: " & lstPlugins.SelectedItem.PluginID

        'If plugin can be configured, provide the option is the plugin available:
        cmdOptions.Enabled = lstPlugins.SelectedItem.PluginIsAvailable AndAlso lstPlugins.SelectedItem.HasOptionWindow


    End Sub

    ''' <summary>
    ''' Collects every PluginID attribute in the definition list files the user picks. Loaded
    ''' plugins of type Undefined or inputhandlingplugin count as used no matter what the files
    ''' contain. Every available row whose ID was not found is then unchecked, and each uncheck runs
    ''' ItemCheck with its confirmation and last-plugin rules.
    ''' </summary>
    Private Sub cmdDeactUnneeded_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeactUnneeded.Click
        Dim Deflists As List(Of String)
        Dim dlgSelectDefs As New frmSelectDefinitions

        Deflists = dlgSelectDefs.GetSelectedDefinitionLists("Berücksichtigte Definitionslisten wählen")
        ' Nothing or an empty list means the user picked nothing, so no row is touched.
        If Deflists Is Nothing OrElse Deflists.Count = 0 Then Exit Sub

        Dim UsedPluginIDs As New List(Of Integer)
        Dim rePluginID As New System.Text.RegularExpressions.Regex("PluginID=""(?<PluginID>[0-9]+)""")
        For Each DefList As String In Deflists
            Dim DeflistFilename As String = SettingsFolder & "\" & DefList

            ' The last argument True lets a byte order mark override the default encoding.
            Dim DocReader As New IO.StreamReader(DeflistFilename, System.Text.Encoding.Default, True)
            Dim DocText As String = DocReader.ReadToEnd
            DocReader.Close()

            For Each match As System.Text.RegularExpressions.Match In rePluginID.Matches(DocText, 0)
                ' The pattern allows only digits, e.g. PluginID="12" adds 12. An ID found several
                ' times is added several times, which does not affect the Contains tests.
                If match.Success Then UsedPluginIDs.Add(match.Groups("PluginID").Value)
            Next
        Next

        For Each LoadedPlugin As IPlugin In Plugins
            If LoadedPlugin.PluginType = EnumPluginType.Undefined Or LoadedPlugin.PluginType = EnumPluginType.inputhandlingplugin Then
                If Not UsedPluginIDs.Contains(LoadedPlugin.PluginID) Then UsedPluginIDs.Add(LoadedPlugin.PluginID)
            End If
        Next

        For ListPosition As Integer = 0 To lstPlugins.Items.Count - 1
            Dim LoadedPluginInList As PluginInList = lstPlugins.Items(ListPosition)
            ' Deactivated rows are already unchecked and skipped, so only loaded plugins can be
            ' unchecked here.
            If LoadedPluginInList.PluginIsAvailable AndAlso Not UsedPluginIDs.Contains(LoadedPluginInList.PluginID) Then
                lstPlugins.SetItemChecked(ListPosition, False)
            End If
        Next

    End Sub
End Class
