' Builds, edits or partly fills a definition made of an input event, an optional output handler
' and an ordered list of output actions, shown as a modal dialog. Each public entry point sets up
' the working definition TheDef, removes the tabs it does not need, sets the CareAbout mask, fills
' the plugin lists from PluginManager, restores remembered list positions and then calls
' ShowDialog. The choose and add buttons pass a draft event, handler or action to the chosen
' plugin's CatchAddinfo and copy it into TheDef only when that returns True. OK checks TheDef
' against CareAbout before closing, and both OK and Cancel store the list positions in shared
' fields so the next dialog opens at them.
Imports X10Interfaces

Public Class frmDefinition
    ''' <summary>
    ''' The definition being built or edited; every button handler reads and writes this one
    ''' instance, so an entry point must assign it before ShowDialog.
    ''' </summary>
    Dim TheDef As StrucDefinition
    Dim IsEdit As Boolean = False
    ''' <summary>
    ''' Flag mask of the plugin kinds this dialog instance handles; it decides which checks
    ''' OK_Button_Click runs and which list positions SaveSelections records.
    ''' </summary>
    Dim CareAbout As EnumPluginType
    
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Checks run in the order input, handler, actions; the first failing one shows a message
        ' and leaves the dialog open without saving selections.
        If CareAbout And EnumPluginType.Input Then
            If TheDef.Input.PluginID = 0 Then
                MessageBox.Show("Bitte einen Input wählen!")
                Exit Sub
            End If
        End If
        If CareAbout And EnumPluginType.OutputHandling Then
            ' A handler is only required while optHandlerOn is checked; switching it off sets
            ' TheDef.OutputHandler to Nothing, so this check is skipped.
            If optHandlerOn.Checked = True AndAlso (TheDef.OutputHandler Is Nothing OrElse TheDef.OutputHandler.PluginID = 0) Then
                MessageBox.Show("Bitte einen OutputHandler wählen!")
                Exit Sub
            End If
        End If
        If (CareAbout And EnumPluginType.Output) AndAlso TheDef.Output.Count = 0 Then
            MessageBox.Show("Bitte mindestens eine Action hinzufügen!")
            Exit Sub
        End If
        ' Selections are stored before closing so the next dialog, in any mode, starts at the same
        ' list entries.
        SaveSelections()
        ' txtDescIn is prefilled with the event's description, so only a text left non-empty
        ' replaces it.
        If txtDescIn.Text <> "" Then
            TheDef.Input.Description = txtDescIn.Text
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Cancel also records selections; the Get functions turn the Cancel result into Nothing.
        SaveSelections()
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the lists of parts in CareAbout are recorded, so a dialog with hidden tabs does not
    ''' overwrite positions remembered for those tabs.
    ''' </summary>
    Private Sub SaveSelections()
        If CareAbout And EnumPluginType.Input Then
            LastInPlugin = lstInputPlugins.SelectedIndex
            LastEvent = lstEvents.SelectedIndex
        End If
        If CareAbout And EnumPluginType.OutputHandling Then
            LastHandler = lstOutputHandlers.SelectedIndex
        End If
        If CareAbout And EnumPluginType.Output Then
            LastOutPlugin = lstOutputPlugins.SelectedIndex
            LastAction = lstActions.SelectedIndex
        End If
    End Sub

    ''' <summary>
    ''' Shared, so the values outlive each form instance; they start at 0, and -1 is stored when a
    ''' list had no selection.
    ''' </summary>
    Private Shared LastInPlugin As Integer
    Private Shared LastEvent As Integer
    Private Shared LastHandler As Integer
    Private Shared LastOutPlugin As Integer
    Private Shared LastAction As Integer

    ''' <summary>
    ''' Lets the user enter a whole definition. Does not return a definition which
    ''' does not contain an input. Starts with the input tab.
    ''' </summary>
    ''' <returns>A StrucDefinition containing the new definition or Nothing,
    ''' if the user clicked on cancel or closed the dialog.</returns>
    Public Function GetDefinition() As StrucDefinition
        ' Input and Output are created up front because the choose and add handlers read
        ' TheDef.Input.PluginID and call TheDef.Output.Add.
        TheDef = New StrucDefinition
        TheDef.Input = New StrucEvent
        TheDef.Output = New clsActionCollection
        CareAbout = EnumPluginType.All
        FillLists()
        tabLayout.SelectedTab = tabInput
        Text = "Definition hinzufügen"
        ' Order matters: setting a plugin list's index fires its SelectedIndexChanged, which
        ' refills the event or action list before LastEvent or LastAction is applied. An
        ' out-of-range remembered index throws, and the Catch skips that assignment and all later
        ' ones.
        Try
            lstInputPlugins.SelectedIndex = LastInPlugin
            lstEvents.SelectedIndex = LastEvent
            lstOutputHandlers.SelectedIndex = LastHandler
            lstOutputPlugins.SelectedIndex = LastOutPlugin
            lstActions.SelectedIndex = LastAction
        Catch
        End Try
        If Me.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return TheDef
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Lets the user edit a definition. Starts with the output tab.
    ''' </summary>
    ''' <param name="Definition">The definition to edit.</param>
    ''' <returns>The DialogResult as returned by ShowDialog.</returns>
    Public Function EditDefinition(ByRef Definition As StrucDefinition) As System.Windows.Forms.DialogResult
        ' FillLists must run before InputNeuEinlesen and OutputHandlerNeuEinlesen, because those
        ' look up the definition's plugin IDs among the list entries.
        TheDef = Definition
        FillLists()
        InputNeuEinlesen()
        If TheDef.OutputHandler IsNot Nothing Then OutputHandlerNeuEinlesen()
        CareAbout = EnumPluginType.All
        OutputNeuEinlesen()
        ' Only the output lists are restored from memory; the input and handler lists keep the
        ' positions matching the edited definition.
        Try
            lstOutputPlugins.SelectedIndex = LastOutPlugin
            lstActions.SelectedIndex = LastAction
        Catch
        End Try
        IsEdit = True
        tabLayout.SelectedTab = tabOutput
        Text = "Definition bearbeiten"
        ' The caller gets the DialogResult and must check it for OK itself.
        Return Me.ShowDialog
    End Function

    ''' <summary>
    ''' Lets the user enter a definition without the input. Does not return a definition
    ''' which does not contain an output.
    ''' </summary>
    ''' <returns>A StrucDefinition which contains the new definition or Nothing if the
    ''' user closed the dialog without confirmation.</returns>
    Public Function GetDefinitionWithoutInput() As StrucDefinition
        TheDef = New StrucDefinition
        ' The input tab is removed and Input is masked out of CareAbout, so OK never checks
        ' TheDef.Input.
        tabInput.Hide()
        tabLayout.TabPages.Remove(tabInput)
        CareAbout = EnumPluginType.All And Not EnumPluginType.Input
        TheDef.Output = New clsActionCollection
        ' Only the output and handler lists are filled, since the input tab is gone.
        FillOutputList()
        FillOutHandlingList()
        Try
            lstOutputHandlers.SelectedIndex = LastHandler
            lstOutputPlugins.SelectedIndex = LastOutPlugin
            lstActions.SelectedIndex = LastAction
        Catch
        End Try
        tabLayout.SelectedTab = tabOutput
        Text = "Definition hinzufügen"
        If Me.ShowDialog = Windows.Forms.DialogResult.OK Then
            Return TheDef
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Adds an outputhandling to the definition.
    ''' </summary>
    ''' <param name="DefaultHandler">The OutputHandler to start with. Set to nothing, if no
    ''' Outputhandler has been choosen yet.</param>
    ''' <returns>The Definition with the OutputHandler. Nothing is returned, if the user
    ''' closes the dialog without confirmation.</returns>
    Public Function GetOutputHandlerOnly(ByVal DefaultHandler As StrucOutputHandler) As StrucDefinition
        TheDef = New StrucDefinition
        tabInput.Hide()
        tabLayout.TabPages.Remove(tabInput)
        ' Only the output handling tab remains, and CareAbout limits OK to the handler check.
        tabOutput.Hide()
        tabLayout.TabPages.Remove(tabOutput)
        CareAbout = EnumPluginType.OutputHandling
        FillOutHandlingList()
        ' Checking optHandlerOn fires its CheckedChanged, which enables the handler group and
        ' selects the first handler; LastHandler then overrides that choice.
        optHandlerOn.Checked = True
        optHandlerOff.Checked = False
        tabLayout.SelectedTab = tabOutputHandling
        Text = "Outputhandler wählen"
        Try
            lstOutputHandlers.SelectedIndex = LastHandler
        Catch
        End Try
        ' A given handler overrides LastHandler: OutputHandlerNeuEinlesen selects its list entry
        ' and shows its details.
        If DefaultHandler IsNot Nothing Then
            TheDef.OutputHandler = DefaultHandler
            OutputHandlerNeuEinlesen()

        End If
        If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return TheDef
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Lets the user create a action collection.
    ''' </summary>
    ''' <returns>A StrucDefinition that contains the collection in the output property.
    ''' Nothing is returned if the user does not want to add a collection.</returns>
    Public Function GetOutputOnly() As StrucDefinition
        ' Only the action collection is set up, and CareAbout limits OK to requiring at least one
        ' action.
        TheDef = New StrucDefinition
        TheDef.Output = New clsActionCollection
        tabInput.Hide()
        tabLayout.TabPages.Remove(tabInput)
        tabOutputHandling.Hide()
        tabLayout.TabPages.Remove(tabOutputHandling)
        CareAbout = EnumPluginType.Output
        FillOutputList()
        tabLayout.SelectedTab = tabOutput
        Text = "Actions wählen"
        Try
            lstOutputPlugins.SelectedIndex = LastOutPlugin
            lstActions.SelectedIndex = LastAction
        Catch
        End Try
        If Me.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Return TheDef
        Else
            Return Nothing
        End If
    End Function

    Private Sub FillLists()
        FillInputList()
        FillOutputList()
        FillOutHandlingList()
    End Sub

#Region "Einlesen Input"

    ''' <summary>
    ''' Selecting index 0 fires lstInputPlugins_SelectedIndexChanged, which fills lstEvents for the
    ''' first plugin.
    ''' </summary>
    Private Sub FillInputList()
        Dim InputPlugin As IInput
        For Each InputPlugin In PluginManager.InputPlugins
            lstInputPlugins.Items.Add(New PluginNameInList(InputPlugin))
        Next
        lstInputPlugins.SelectedIndex = 0
    End Sub

    Private Sub lstInputPlugins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstInputPlugins.SelectedIndexChanged
        lstEvents.Items.Clear()
        If lstInputPlugins.SelectedIndex <> -1 Then
            Dim TempEventName As String
            ' SelectedItem is an Object, so Plugin is resolved late bound on the PluginNameInList
            ' entry; each event name's position in this list later serves as its EventID.
            For Each TempEventName In lstInputPlugins.SelectedItem.Plugin.GetEventList
                lstEvents.Items.Add(TempEventName)
            Next
        End If
    End Sub

    Private Sub lstEvents_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstEvents.DoubleClick
        ' A double-click on an event acts like the choose button.
        cmdChooseEvent.PerformClick()
    End Sub

    Private Sub cmdChooseEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChooseEvent.Click
        ' Both a plugin and an event must be selected, otherwise nothing happens.
        If Not ((lstInputPlugins.SelectedIndex = -1) Or (lstEvents.SelectedIndex = -1)) Then
            ' The event's list index becomes its EventID, so it depends on the order GetEventList
            ' returns.
            Dim TempEvent As New StrucEvent(lstInputPlugins.SelectedItem.PluginID, lstEvents.SelectedIndex, "", "", False)
            Dim Catchresult As Boolean
            ' Choosing the event already in the definition again keeps its AdditionalInformation
            ' and passes True to CatchAddinfo; any other event starts empty with False.
            If TempEvent.PluginID = TheDef.Input.PluginID AndAlso TempEvent.EventID = TheDef.Input.EventID Then
                TempEvent.AdditionalInformation = TheDef.Input.AdditionalInformation
                Catchresult = True
            End If
            ' InputPlugins is indexed by plugin ID; the definition's input changes only when the
            ' plugin returns True, after which the display is refreshed and the output tab is
            ' shown.
            If PluginManager.InputPlugins.Item(TempEvent.PluginID).CatchAddinfo(TempEvent, Catchresult) Then
                TheDef.Input = TempEvent
                InputAnzeigeAktualisieren()
                tabLayout.SelectedTab = tabOutput
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting the matching plugin refills lstEvents, and only then can the EventID be selected.
    ''' For example, EventID 3 with two listed events leaves no event selected.
    ''' </summary>
    Private Sub InputNeuEinlesen()
        For Counter As Integer = 0 To lstInputPlugins.Items.Count - 1
            If lstInputPlugins.Items.Item(Counter).pluginid = TheDef.Input.PluginID Then
                lstInputPlugins.SelectedIndex = Counter
                Exit For
            End If
        Next
        If TheDef.Input.EventID < lstEvents.Items.Count Then
            lstEvents.SelectedIndex = TheDef.Input.EventID
        End If
        InputAnzeigeAktualisieren()
    End Sub

    ''' <summary>
    ''' Copies the current input into the labels and the description box; when DontCompareAddInfo is
    ''' set, a fixed text replaces the additional information.
    ''' </summary>
    Private Sub InputAnzeigeAktualisieren()
        Dim TempEvent As StrucEvent = TheDef.Input
        lblPluginIDIn.Text = TempEvent.PluginID
        lblEventIDIn.Text = TempEvent.EventID
        txtDescIn.Text = TempEvent.Description
        Dim AddInfo As String
        If TempEvent.DontCompareAddInfo = True Then
            lblAddInfoIn.Text = "Wird nicht benötigt"
        Else
            AddInfo = TempEvent.AdditionalInformation
            lblAddInfoIn.Text = AddInfo
        End If
        TempEvent = Nothing
    End Sub


#End Region

#Region "GuiHandling OutputHandler"

    ''' <summary>
    ''' With no handler plugins the tab is hidden and TheDef gets an empty handler, so the handler
    ''' check in OK finds an object to test.
    ''' </summary>
    Private Sub FillOutHandlingList()
        If PluginManager.OutputHandlingPlugins.Count > 0 Then
            Dim OutHandPlugin As IOutputHandling
            For Each OutHandPlugin In PluginManager.OutputHandlingPlugins
                lstOutputHandlers.Items.Add(New PluginNameInList(OutHandPlugin))
            Next
        Else
            TheDef.OutputHandler = New StrucOutputHandler
            tabOutputHandling.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Turning the option on selects the first handler if one exists; turning it off removes the
    ''' handler from the definition.
    ''' </summary>
    Private Sub optHandlerOn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHandlerOn.CheckedChanged
        grpUseOutputHandler.Enabled = optHandlerOn.Checked
        If optHandlerOn.Checked = True Then
            If lstOutputHandlers.Items.Count > 0 Then
                lstOutputHandlers.SelectedIndex = 0
            End If
        Else
            TheDef.OutputHandler = Nothing
        End If
    End Sub

    ''' <summary>
    ''' With no handler the Off option is checked and the labels are left unchanged. Otherwise
    ''' checking On first selects entry 0 through CheckedChanged, and the loop then moves to the
    ''' entry whose PluginId matches.
    ''' </summary>
    Private Sub OutputHandlerNeuEinlesen()
        If TheDef.OutputHandler Is Nothing Then
            optHandlerOff.Checked = True
            Exit Sub
        Else
            optHandlerOn.Checked = True
            For Counter As Integer = 0 To lstOutputHandlers.Items.Count - 1
                If lstOutputHandlers.Items.Item(Counter).PluginId = TheDef.OutputHandler.PluginID Then
                    lstOutputHandlers.SelectedIndex = Counter
                    Exit For
                End If
            Next
        End If
        OutputHandlerAnzeigeAktualisieren()
    End Sub

    ''' <summary>
    ''' Shows the current handler's plugin ID and additional information; callers only reach it with
    ''' a handler set.
    ''' </summary>
    Private Sub OutputHandlerAnzeigeAktualisieren()
        Dim TempOutHandler As StrucOutputHandler = TheDef.OutputHandler
        lblPluginIDHandler.Text = TempOutHandler.PluginID
        lblAddInfoHandler.Text = TempOutHandler.AdditionalInformation
        TempOutHandler = Nothing
    End Sub

    Private Sub lstOutputHandlers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOutputHandlers.DoubleClick
        cmdUseOutputHandler.PerformClick()
    End Sub

    Private Sub cmdUseOutputHandler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUseOutputHandler.Click
        If lstOutputHandlers.SelectedIndex <> -1 Then
            Dim TempOutHandler As New StrucOutputHandler
            Dim Catchresult As Boolean 'Provide the INterface with the knowledge
            'Whether or not the Addinfo is given by the user or produced by my code.
            TempOutHandler.PluginID = lstOutputHandlers.SelectedItem.PluginID
            ' Reselecting the current handler plugin keeps its AdditionalInformation and passes
            ' True, in the same way as for input events.
            If TheDef.OutputHandler IsNot Nothing AndAlso TempOutHandler.PluginID = TheDef.OutputHandler.PluginID Then
                TempOutHandler.AdditionalInformation = TheDef.OutputHandler.AdditionalInformation
                Catchresult = True
            End If
            ' OutputHandlingPlugins is indexed by plugin ID; the handler is replaced only when the
            ' plugin accepts, and the dialog then moves on to the output tab.
            If PluginManager.OutputHandlingPlugins.Item(TempOutHandler.PluginID).CatchAddinfo(TempOutHandler, Catchresult) Then
                TheDef.OutputHandler = TempOutHandler
                OutputHandlerAnzeigeAktualisieren()
                tabLayout.SelectedTab = tabOutput
            End If
        End If
    End Sub


#End Region

#Region "Guihandling Outputactions"

    Private Sub FillOutputList()
        Dim OutputPlugin As IOutput
        For Each OutputPlugin In PluginManager.OutputPlugins
            lstOutputPlugins.Items.Add(New PluginNameInList(OutputPlugin))
        Next
        ' Selecting index 0 fires lstOutputPlugins_SelectedIndexChanged, which fills lstActions
        ' for the first output plugin.
        lstOutputPlugins.SelectedIndex = 0
    End Sub

    Private Sub lstOutputPlugins_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOutputPlugins.SelectedIndexChanged
        lstActions.Items.Clear()
        Dim TempArrayOfActions() As String
        ' The plugin is looked up by the selected entry's PluginID, and each action name's
        ' position becomes its ActionID.
        TempArrayOfActions = PluginManager.OutputPlugins.Item(lstOutputPlugins.SelectedItem.PluginID).GetActionList
        Dim tempActionName As String
        For Each tempActionName In TempArrayOfActions
            lstActions.Items.Add(tempActionName)
        Next
    End Sub

    Private Sub lstActions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstActions.DoubleClick
        ' A double-click on an action acts like the add button.
        cmdActionHinzufügen.PerformClick()
    End Sub

    Private Sub cmdActionHinzufügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActionHinzufügen.Click
        If lstActions.SelectedIndex <> -1 Then
            Dim TempAction As New StrucAction
            ' The ActionID is the list index of the action name within the plugin's action list.
            TempAction.PluginID = lstOutputPlugins.SelectedItem.PluginID
            TempAction.ActionID = lstActions.SelectedIndex
            ' A new action always passes False to CatchAddinfo. It is added to lstAddedActions and
            ' TheDef.Output together, which keeps both in the same order and length that the move,
            ' delete and edit buttons rely on.
            If PluginManager.OutputPlugins.Item(TempAction.PluginID).CatchAddinfo(TempAction, False) Then
                lstAddedActions.Items.Add(TempAction.Description)
                TheDef.Output.Add(TempAction)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected entry up by moving its predecessor down. For example, with A,B,C and C
    ''' selected (2): B is removed at 1 giving A,C, then inserted at 2 giving A,C,B, and selection 1
    ''' follows C. The list box gets the same steps.
    ''' </summary>
    Private Sub cmdHoch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHoch.Click
        Dim Temp As Integer = lstAddedActions.SelectedIndex
        If Temp >= 1 Then
            Dim DefTemp As Object = TheDef.Output.Item(Temp - 1)
            TheDef.Output.RemoveAt(Temp - 1)
            TheDef.Output.Insert(Temp, DefTemp)
            DefTemp = lstAddedActions.Items.Item(Temp - 1)
            lstAddedActions.Items.RemoveAt(Temp - 1)
            lstAddedActions.Items.Insert(Temp, DefTemp)
            lstAddedActions.SelectedIndex = Temp - 1
        End If
    End Sub

    Private Sub cmdRunter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRunter.Click
        Dim Temp As Integer = lstAddedActions.SelectedIndex
        ' Nothing happens with no selection or when the last entry is selected.
        If (Temp = -1) Or (Temp >= lstAddedActions.Items.Count - 1) Then Exit Sub
        ' Moves the successor above the selected entry. For example, with A,B,C and index 0
        ' selected: B is removed at 1 giving A,C, then inserted at 0 giving B,A,C, and selection 1
        ' follows A.
        Dim DefTemp As Object = TheDef.Output.Item(Temp + 1)
        TheDef.Output.RemoveAt(Temp + 1)
        TheDef.Output.Insert(Temp, DefTemp)
        DefTemp = lstAddedActions.Items.Item(Temp + 1)
        lstAddedActions.Items.RemoveAt(Temp + 1)
        lstAddedActions.Items.Insert(Temp, DefTemp)
        lstAddedActions.SelectedIndex = Temp + 1
    End Sub

    Private Sub cmdActionLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActionLöschen.Click
        Dim Temp As Integer = lstAddedActions.SelectedIndex
        If Temp = -1 Then Exit Sub
        ' The action is removed from both the collection and the list at the same index to keep
        ' them aligned.
        TheDef.Output.RemoveAt(Temp)
        lstAddedActions.Items.RemoveAt(Temp)
        ' When the last entry was deleted, the new last entry is selected. For example, deleting
        ' index 2 of three selects 1, and deleting the only entry sets the index to -1.
        If Temp > lstAddedActions.Items.Count - 1 Then
            lstAddedActions.SelectedIndex = lstAddedActions.Items.Count - 1
            Exit Sub
        End If
        If lstAddedActions.Items.Count <> 0 Then lstAddedActions.SelectedIndex = Temp
    End Sub

    Private Sub cmdAlleActionsLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlleActionsLöschen.Click
        ' Both lists are cleared only after the user confirms.
        If MessageBox.Show("Sind Sie sicher, dass Sie alle Actions entfernen wollen?", "Wirklich alle Actions entfernen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            lstAddedActions.Items.Clear()
            TheDef.Output.Clear()
        End If
    End Sub

    Private Sub cmdActionBearbeiten_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdActionBearbeiten.Click
        Dim index As Integer = lstAddedActions.SelectedIndex
        If index = -1 Then Exit Sub
        ' The plugin edits a clone, so a rejected edit leaves the stored action untouched; the
        ' plugin must still be loaded before it can be looked up by ID.
        Dim Temp As StrucAction = TheDef.Output.Item(index).Clone
        If Not PluginManager.OutputPlugins.Contains(Temp.PluginID) Then
            MessageBox.Show("Das betreffende Plugin konnte nicht gefunden werden.")
            Exit Sub
        End If
        ' True tells CatchAddinfo that the action already carries its information; on acceptance
        ' both the collection entry and its list text are replaced.
        If PluginManager.OutputPlugins.Item(Temp.PluginID).CatchAddinfo(Temp, True) Then
            TheDef.Output.Item(index) = Temp
            lstAddedActions.Items.Item(index) = Temp.Description
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the action list from TheDef.Output and selects the first entry, so list and
    ''' collection start aligned for editing.
    ''' </summary>
    Private Sub OutputNeuEinlesen()
        lstAddedActions.Items.Clear()
        Dim Currentaction As StrucAction
        For Each Currentaction In TheDef.Output
            lstAddedActions.Items.Add(Currentaction.Description)
        Next
        If lstAddedActions.Items.Count > 0 Then lstAddedActions.SelectedIndex = 0
    End Sub

    Private Sub lstAddedActions_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAddedActions.DoubleClick
        ' A double-click on an added action opens it for editing.
        cmdActionBearbeiten.PerformClick()
    End Sub

    Private Sub cmdDescOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDescOut.Click
        If lstAddedActions.SelectedIndex = -1 Then Exit Sub
        ' The input box starts with the selected entry's current text.
        Dim Temp As String = InputBox("Bitte ändern Sie die Beschriftung nach Ihre Wünschen. Dies hat auf die Funktionstüchtigkeit der Action keinen Einfluss.", "Beschreibung ändern", lstAddedActions.Text)
        ' An empty answer changes nothing; otherwise only the display text and the action's
        ' Description change.
        If Temp <> "" Then

            lstAddedActions.Items(lstAddedActions.SelectedIndex) = Temp
            TheDef.Output.Item(lstAddedActions.SelectedIndex).Description = Temp
        End If
    End Sub

#End Region

End Class
