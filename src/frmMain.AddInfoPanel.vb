' Drives the detail panel of the main form, which shows the selected definition's input, output
' handler and action list. Selecting a list row calls ZusInfAktualisieren, which fills the labels
' and the action combo box. Choosing an action then calls ZusInfOutAktualisieren to fill that
' action's labels. Most panel buttons forward to menu items through PerformClick, but the
' raise-event and run-actions buttons call DefinitionManager directly and then refresh only the
' additional-information labels. All display code reads DefinitionManager.Definitions by the index
' of the first selected list row, so list rows are taken to be in definition order.
Imports X10Interfaces

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Wird vom Windows Form-Designer benötigt.

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes designer-created components only during an explicit dispose, not when called
        ' from finalization; the base call runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "cmdNeueDefinition"
    Private Sub cmdNeueDefinition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNeueDefinition.Click
        ' Forwards to the menu item so the new-definition logic lives in one place.
        NeueDefinitionHinzufügenToolStripMenuItem.PerformClick()
    End Sub
#End Region
#Region "lstDefinitions"
    Private Sub lstDefinitions_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDefinitions.Resize
        ' Splits the list width between the two columns with a small gap; the Double result is
        ' rounded into the integer width, e.g. width 300 gives 146 for each column.
        Input.Width = lstDefinitions.Width / 2 - 4
        Output.Width = Input.Width
    End Sub
    Private Sub lstDefinitions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDefinitions.SelectedIndexChanged
        ' Any selection change, including deselecting all rows, rebuilds the whole panel.
        ZusInfAktualisieren()
    End Sub
#End Region
#Region "cboOut"
    Private Sub cboOut_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboOut.SelectedIndexChanged
        ' Fills the action labels for the newly chosen action, or clears them when nothing is
        ' chosen.
        ZusInfOutAktualisieren()
    End Sub
#End Region
    ''' <summary>
    ''' Leert die Anzeige in der eigenen Gruppenbox
    ''' </summary>
    Private Sub ZusatzInfosLeeren()
        ' Resets the panel to its no-selection state: labels blank, action list empty, and the
        ' commands that act on a definition disabled so they cannot run without a selection.
        lblInBeschreibung.Text = ""
        lblInPluginID.Text = ""
        lblInEventID.Text = ""
        lblInAddInf.Text = ""

        lblOutHandlerName.Text = ""
        lblOutHandlerAddInf.Text = ""
        cboOut.Items.Clear()

        cmdActionsAusführen.Enabled = False
        cmdBearbeiten.Enabled = False
        cmdEreignisAuslösen.Enabled = False
        cmdLöschen.Enabled = False
        cmdOhneOutHandler.Enabled = False
        cmdHoch.Enabled = False
        cmdRunter.Enabled = False

        ZusInfOutLeeren()
    End Sub
    ''' <summary>
    ''' Aktualisiert die Anzeige in der eigenen Groupbox
    ''' </summary>
    Public Sub ZusInfAktualisieren()
        ' Does nothing while the panel is hidden, so callers can invoke it freely.
        If ZusInfVisible = False Then Return

        If lstDefinitions.SelectedIndices.Count = 0 Then
            ZusatzInfosLeeren()
        Else
            ' With several rows selected, only the first one is shown.
            Dim Definition = DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0))

            lblInBeschreibung.Text = Definition.Input.Description
            Try
                ' Looking up the plugin by its ID can throw, e.g. when that plugin is not loaded;
                ' the catch keeps the ID and marks the plugin as faulty instead of failing the
                ' whole refresh.
                lblInPluginID.Text = Definition.Input.PluginID & " - " & PluginManager.InputPlugins(Definition.Input.PluginID).PluginName
            Catch
                lblInPluginID.Text = Definition.Input.PluginID & " - Fehlerhaftes Plugin"
            End Try
            lblInEventID.Text = Definition.Input.EventID
            ' When the input ignores additional information in comparisons, a fixed note replaces
            ' the stored value.
            If Definition.Input.DontCompareAddInfo Then
                lblInAddInf.Text = "Wird nicht benötigt"
            Else
                lblInAddInf.Text = Definition.Input.AdditionalInformation
            End If
            ' A definition may have no output handler; then a note replaces the name and the
            ' handler info is blanked.
            If Definition.OutputHandler Is Nothing Then
                lblOutHandlerName.Text = "Kein OutputHandler verwendet"
                lblOutHandlerAddInf.Text = ""
            Else
                Try
                    lblOutHandlerName.Text = Definition.OutputHandler.PluginID & " - " & PluginManager.OutputHandlingPlugins(Definition.OutputHandler.PluginID).PluginName
                Catch
                    lblOutHandlerName.Text = Definition.OutputHandler.PluginID & " - Fehlerhaftes Plugin"
                End Try
                lblOutHandlerAddInf.Text = Definition.OutputHandler.AdditionalInformation
            End If

            ' Rebuilds the action list from the definition's outputs in order, so a combo index
            ' equals an index into Output. Selecting the first item raises SelectedIndexChanged,
            ' which fills the action labels.
            cboOut.Items.Clear()
            For Each Action1 As StrucAction In Definition.Output
                cboOut.Items.Add(Action1.Description)
            Next
            If Not cboOut.Items.Count <= 0 Then cboOut.SelectedIndex = 0

            cmdActionsAusführen.Enabled = True
            cmdEreignisAuslösen.Enabled = True
            cmdLöschen.Enabled = True
            cmdOhneOutHandler.Enabled = True
            cmdHoch.Enabled = True
            cmdRunter.Enabled = True

            ' Editing requires exactly one selected definition, while the other commands also
            ' accept a multiple selection.
            cmdBearbeiten.Enabled = (lstDefinitions.SelectedIndices.Count = 1)
        End If
    End Sub
    Private Sub ZusInfOutLeeren()
        lblOutActionID.Text = ""
        lblOutAddInf.Text = ""
        lblOutPluginID.Text = ""
    End Sub
    ''' <summary>
    ''' AktionsID der aktuellen Action ausgeben und Plugin-ID
    ''' </summary>
    Private Sub ZusInfOutAktualisieren()
        ' SelectedIndex is -1 when the combo box is empty or nothing is chosen.
        If cboOut.SelectedIndex = -1 Then
            ZusInfOutLeeren()
        Else
            ' Uses the first selected definition, the same one ZusInfAktualisieren loaded into the
            ' combo box, so the combo index maps straight into its Output list.
            Dim Action1 As StrucAction = DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0)).Output(cboOut.SelectedIndex)
            Try
                lblOutPluginID.Text = Action1.PluginID & " - " & PluginManager.OutputPlugins(Action1.PluginID).PluginName
            Catch
                lblOutPluginID.Text = Action1.PluginID & " - Fehlerhaftes Plugin"
            End Try

            lblOutActionID.Text = Action1.ActionID
            lblOutAddInf.Text = Action1.AdditionalInformation
        End If
    End Sub
    ''' <summary>
    ''' Called after events are raised or actions are run. It updates only the
    ''' additional-information labels and leaves the rest of the panel and the combo selection
    ''' untouched. Both indices are checked against the current lists, and the method clears the
    ''' panel instead of indexing past the end.
    ''' </summary>
    Private Sub ZusInfNurAddInfAktualisieren()
        If lstDefinitions.SelectedIndices.Count = 0 Then
            ZusatzInfosLeeren()
            Return
        End If
        Dim Id = lstDefinitions.SelectedIndices(0)
        ' Guards against a selected row whose definition no longer exists, e.g. index 5 when only
        ' 5 definitions remain.
        If Id >= DefinitionManager.Definitions.Count OrElse Id < 0 Then
            ZusatzInfosLeeren()
            Return
        End If
        lblInAddInf.Text = DefinitionManager.Definitions(Id).Input.AdditionalInformation
        If DefinitionManager.Definitions(Id).OutputHandler IsNot Nothing Then
            lblOutHandlerAddInf.Text = DefinitionManager.Definitions(Id).OutputHandler.AdditionalInformation
        End If
        ' The same bounds check for the chosen action: index 2 with only two actions clears the
        ' action labels.
        If cboOut.SelectedIndex = -1 OrElse cboOut.SelectedIndex >= DefinitionManager.Definitions(Id).Output.Count Then
            ZusInfOutLeeren()
        Else
            lblOutAddInf.Text = DefinitionManager.Definitions(Id).Output(cboOut.SelectedIndex).AdditionalInformation
        End If
    End Sub

#Region "Ereignis auslösen"
    Private Sub cmdEreignisAuslösen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEreignisAuslösen.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        ' Asks for confirmation only when more than one definition is selected; a single one is
        ' raised directly.
        If lstDefinitions.SelectedIndices.Count > 1 Then
            If MessageBox.Show("Wollen Sie wirklich alle markierten Ereignisse auslösen?", "Sind Sie sicher?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Raises the input of each selected definition through DefinitionManager, one after
        ' another.
        For Each Item As Integer In lstDefinitions.SelectedIndices
            DefinitionManager.RaiseAnEvent(DefinitionManager.Definitions(Item).Input)
        Next

        ' The partial refresh has no visibility check of its own, so the check is made here.
        If ZusInfVisible Then ZusInfNurAddInfAktualisieren()
    End Sub
#End Region
#Region "Actions ausführen"
    ''' <summary>
    ''' Zeigt das Actionsfenster
    ''' </summary>
    Private Sub cmdActionsAusführen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActionsAusführen.Click
        ActionstestenToolStripMenuItem.PerformClick()
    End Sub
    Private Sub cmdOhneOutHandler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOhneOutHandler.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then
            Exit Sub
        End If
        ' Confirms only for multiple selections, as with raising events.
        If lstDefinitions.SelectedIndices.Count > 1 Then
            If MessageBox.Show("Wollen Sie wirklich alle Actions aller markierten Definitionen ausführen?", "Sind Sie sicher?", MessageBoxButtons.YesNo) = DialogResult.No Then
                Exit Sub
            End If
        End If
        ' Passes each selected definition's Output list to ExecuteActions.
        For Each Item As Integer In lstDefinitions.SelectedIndices
            DefinitionManager.ExecuteActions(DefinitionManager.Definitions(Item).Output)
        Next
        If ZusInfVisible Then ZusInfNurAddInfAktualisieren()
    End Sub
#End Region
    Private Sub cmdBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBearbeiten.Click
        DefinitionBearbeitenToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' Löschen Button
    ''' </summary>
    Private Sub cmdLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLöschen.Click
        DefinitionlöschenToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' "Nach oben" Button
    ''' </summary>
    Private Sub cmdHoch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHoch.Click
        DefinitionNachobenVerschiebenToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' "Nach unten" Button
    ''' </summary>
    Private Sub cmdRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunter.Click
        DefinitionNachuntenVerschiebenToolStripMenuItem.PerformClick()
    End Sub
    Private Sub cmdChangeInputDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeInputDesc.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub
        ' InputBox returns an empty string both on Cancel and for empty input, so an empty result
        ' leaves the description unchanged; a description cannot be cleared here.
        Dim Value = InputBox("Bitte ändern Sie die Beschreibung nach Ihren Wünschen. Die Funktion des Ereignisses wird dadurch nicht beeinträchtigt.", "Beschreibung ändern", DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0)).Input.Description)
        If Value <> "" Then
            DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0)).Input.Description = Value
            ' After the change, the list row and the panel are redrawn and the definition list is
            ' flagged as changed.
            RefreshItem(lstDefinitions.SelectedIndices(0))
            ZusInfAktualisieren()
            DefinitionManager.DefinitionListHasChanged = True
        End If
    End Sub

    Private Sub cmdChangeOutputDesc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChangeOutputDesc.Click
        ' Needs both a selected definition and a chosen action, because the action is addressed by
        ' the combo index.
        If (lstDefinitions.SelectedIndices.Count = 0) OrElse (cboOut.SelectedIndex = -1) Then Exit Sub
        Dim Value = InputBox("Bitte ändern Sie die Beschreibung nach Ihren Wünschen. Die Funktion der Action wird dadurch nicht beeinträchtigt.", "Beschreibung ändern", DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0)).Output(cboOut.SelectedIndex).Description)
        If Value <> "" Then
            ' The same flow as for the input description, applied to the chosen action of the
            ' first selected definition.
            DefinitionManager.Definitions(lstDefinitions.SelectedIndices(0)).Output(cboOut.SelectedIndex).Description = Value
            RefreshItem(lstDefinitions.SelectedIndices(0))
            ZusInfAktualisieren()
            DefinitionManager.DefinitionListHasChanged = True
        End If
    End Sub

#Region "About den X10Receiver.NETV2 informieren"
    Private Sub ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem.Click
        ' Opens the address with the system's default handler.
        Process.Start("http://www.hausautomation-empfang.example/")
    End Sub
#End Region

    Private Sub SerialeingebenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerialeingebenToolStripMenuItem.Click

    End Sub

    Private Sub GutscheinEinlösenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GutscheinEinlösenToolStripMenuItem.Click

    End Sub
End Class
