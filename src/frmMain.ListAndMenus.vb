' Menu, window and list handling for the main form: the definition ListView mirrors
' DefinitionManager.Definitions row for row, so every handler that edits, deletes, moves or tests
' a definition uses the same index in both. After an edit, only the rows that may have shifted get
' their alternating background colours redone. Closing is a small state machine on
' CloseAfterFadeOut: a user close is cancelled, then either the program ends or FadeOut runs, and
' the later Close (from FadeTimer_Tick or BeginInvoke) comes back to FormClosing with state 1 and
' is let through. Most menu handlers forward to DefinitionManager, to other dialogs or to the
' matching main-menu item through PerformClick, so each action's checks live in one place.
Imports System
Imports System.ComponentModel
Imports X10Interfaces
Imports X10Interfaces.modExchange ' Settings

Partial Public Class frmMain
    Inherits Form

    ''' <summary>
    ''' Builds one entry in the plugin options submenu, labelled with the plugin's name and using
    ''' OptionMenuHandler for clicks.
    ''' </summary>
    Private Sub AddOptionMenuItemForPlugin(ByVal ThePlugin As IPlugin)
        Dim NewMenuItem As ToolStripMenuItem
        NewMenuItem = New ToolStripMenuItem(ThePlugin.PluginName, Nothing, OptionMenuHandler)
        ' The plugin ID kept in Tag is what PluginOptionMenuItemClicked reads back from its
        ' sender.
        NewMenuItem.Tag = ThePlugin.PluginID
        NewMenuItem.Visible = True

        PluginoptionenToolStripMenuItem.DropDownItems.Add(NewMenuItem)
    End Sub

    Private Sub PluginOptionMenuItemClicked(ByVal sender As Object, ByVal e As EventArgs)
        Dim iID As Int32
        ' Tag is read late-bound and converted to Int32, so a sender whose Tag is not a number
        ' fails here.
        iID = sender.Tag
        ' Checked before indexing, so an ID with no entry in Plugins does nothing instead of
        ' opening options.
        If PluginManager.Plugins.Contains(iID) Then
            PluginManager.Plugins(iID).ShowOptions()
        End If
    End Sub

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' 0 means no close is pending, 1 means a fade-out started by a user close has ended, and 2
        ' leads on to finishing the program end.
        Select Case CloseAfterFadeOut
            Case 0 ' do nothing
                Select Case e.CloseReason
                    ' A user close never closes directly: it is cancelled and turned into either a
                    ' full program end or a hide by fading.
                    Case CloseReason.UserClosing
                        If ShutDownOnExit Then ' End Program
                            e.Cancel = True
                            ProgramEnd(False)
                        Else ' FadeOut
                            e.Cancel = True
                            ' Set before FadeOut so that its final Close call lands in Case 1
                            ' below and is not cancelled again.
                            CloseAfterFadeOut = 1
                            FadeOut()
                        End If
                    ' Other close reasons, such as a system shutdown or a close from code, let the
                    ' form close at once.
                    Case Else
                        ProgramManagment.MainFormHasClosed()
                End Select
            Case 1 ' our fade
                ' Reset so that the next user close on a reshown form goes through the fade again.
                CloseAfterFadeOut = 0
                ProgramManagment.MainFormHasClosed()
            Case 2 ' real end
                ProgramManagment.MainFormHasClosed()
                FinishProgramEnd(vbIgnore) ' this is important!
        End Select
    End Sub


    ''' <summary>
    ''' With fading off, the window hides at once. When a close is pending, it also closes once the
    ''' running event (such as FormClosing) has returned.
    ''' </summary>
    Public Sub FadeOut()
        ' With fading on, the timer does the work; see FadeTimer_Tick for the step size and the
        ' final hide and close.
        If bFadeEnabled Then
            ' Pixels in the form's back colour become transparent while fading; FadeTimer_Tick
            ' sets the key to Maroon again once the window is hidden.
            Me.TransparencyKey = Me.BackColor
            FadeTimer.Enabled = True
            FadingIn = False
        Else
            Me.Hide()
            ' BeginInvoke delays Close until the running handler, often FormClosing with its
            ' Cancel just set, has returned, since calling Close from inside it would not close
            ' the form.
            If CloseAfterFadeOut > 0 Then Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
        End If
    End Sub

    Public Sub FadeIn()
        Try
            If bFadeEnabled Then
                ' Starts fully transparent; each timer tick then adds 0.05 until the form is
                ' opaque.
                Me.Opacity = 0R
                FadingIn = True
                FadeTimer.Enabled = True

                Me.Show()
                Me.BringToFront()
                Me.Activate()
                ' Restores a minimized window, since a minimized main form is hidden by
                ' frmMain_Resize.
                Me.WindowState = FormWindowState.Normal
            Else
                Me.Show()
            End If
        Catch oEx As ObjectDisposedException
            ProgramManagment.MainFormHasClosed()
            ProgramManagment.ShowMainForm()
        End Try
    End Sub

    Private Sub FadeTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles FadeTimer.Tick
        If FadingIn Then
            ' Opacity is raised in steps of 0.05, so coming from 0 it reaches 1.0 after about 20
            ' ticks, and the timer then stops.
            If Me.Opacity >= 1.0R Then
                FadeTimer.Enabled = False
            Else
                Me.Opacity += 0.05
            End If
        Else
            ' A small limit instead of exact zero stops the fade even when the repeated
            ' subtraction of 0.05 leaves a rounding remainder; from 1.0 this takes about 20 ticks.
            If Me.Opacity <= 0.01 Then
                FadeTimer.Enabled = False
                Me.Hide()
                ' Lets the hide be processed before the transparency key is changed back, so the
                ' change does not show on screen.
                Application.DoEvents()
                Me.TransparencyKey = Color.Maroon
                ' Ends a pending close; this Close enters FormClosing with state 1 and is let
                ' through.
                If CloseAfterFadeOut > 0 Then Me.Close()
            Else
                Me.Opacity -= 0.05
            End If
        End If
    End Sub

    Private Sub frmMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Minimizing hides the window; FadeIn shows it again and sets it back to Normal.
        If Me.WindowState = FormWindowState.Minimized AndAlso Me.Visible Then
            Me.Hide()
        End If
    End Sub

    Private Sub frmMain_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        ' Only a normal window's size is stored, so a maximized size never overwrites the saved
        ' width and height.
        If Me.WindowState = FormWindowState.Normal Then
            Settings.Setting("MainFormWidth") = Me.Width
            Settings.Setting("MainFormHeight") = Me.Height
        End If
    End Sub

#Region "Definitionlisteneinträge"
    ''' <summary>
    ''' Invoke waits until the list has been rebuilt on the UI thread, so a caller on another thread
    ''' sees the finished list when this returns.
    ''' </summary>
    Public Sub UpdateDefinitionListWithInvoke()
        If Me.InvokeRequired Then
            Me.Invoke(New SimpleDelegate(AddressOf UpdateDefinitionList))
        Else
            UpdateDefinitionList()
        End If
    End Sub


    Public Sub UpdateDefinitionList()
        Dim def As StrucDefinition

        ' The list is always rebuilt from scratch, so row i matches Definitions(i) afterwards.
        lstDefinitions.Items.Clear()

        ' An empty list only empties the info panel and returns before ColorList runs.
        If DefinitionManager.Definitions.Count = 0 Then ZusInfAktualisieren() : Exit Sub ' nothing to show

        For Each def In DefinitionManager.Definitions
            ' The second column names the action only when there is exactly one; zero or several
            ' actions both show the fixed several-actions text.
            If def.Output.Count = 1 Then
                lstDefinitions.Items.Add(New ListViewItem(New String() {def.Input.Description, def.Output(0).Description}, 0))
            Else
                lstDefinitions.Items.Add(New ListViewItem(New String() {def.Input.Description, "Mehrere Aktionen"}, 0))
            End If
        Next

        ' The info panel is refreshed before colouring, for the same reason as in the empty case
        ' above.
        ZusInfAktualisieren()
        ColorList()
    End Sub

    ''' <summary>
    ''' Colours rows from FromItem to the end by parity: even rows white, odd rows the second
    ''' colour. For example row 3 gives 3 Mod 2 = 1, so the second colour.
    ''' </summary>
    Private Sub ColorList(ByVal FromItem As Integer)
        Dim idex As Integer

        For idex = FromItem To lstDefinitions.Items.Count - 1
            ' IIf evaluates both colours each time and returns an Object, which is converted to
            ' Color on assignment.
            lstDefinitions.Items(idex).BackColor = IIf(idex Mod 2 = 0, Color.White, Color.FromArgb(0, &HE9, &HE9, &HE6))
        Next
    End Sub

    Private Sub ColorList()
        ColorList(0)
    End Sub

    ''' <summary>
    ''' Must use the same parity rule as ColorList, or a single recoloured row would clash with its
    ''' neighbours.
    ''' </summary>
    Private Sub ColorListItem(ByVal ItemNumber As Integer)
        lstDefinitions.Items(ItemNumber).BackColor = IIf(ItemNumber Mod 2 = 0, Color.White, Color.FromArgb(0, &HE9, &HE9, &HE6))
    End Sub

    Public Sub AddLatestToList()
        Dim iIndex As Integer

        ' Adds a row only when the model is ahead of the list, so a second call for the same
        ' definition adds nothing.
        If DefinitionManager.Definitions.Count > lstDefinitions.Items.Count Then
            ' Only the last definition is added, which matches a definition that was just appended
            ' by DefinitionManager.
            iIndex = DefinitionManager.Definitions.Count - 1
            ' Clears earlier selections so that only the new row ends up selected.
            lstDefinitions.SelectedIndices.Clear()
            If DefinitionManager.Definitions(iIndex).Output.Count = 1 Then
                lstDefinitions.Items.Add(New ListViewItem(New String() {DefinitionManager.Definitions(iIndex).Input.Description, DefinitionManager.Definitions(iIndex).Output(0).Description}, 0))
            Else
                lstDefinitions.Items.Add(New ListViewItem(New String() {DefinitionManager.Definitions(iIndex).Input.Description, "Mehrere Aktionen"}, 0))
            End If
            lstDefinitions.Items(lstDefinitions.Items.Count - 1).Selected = True
            ' When the list was one row short, iIndex is the new row's position, so its colour
            ' follows the same parity as its neighbours.
            ColorListItem(iIndex)
        End If
    End Sub

    ''' <summary>
    ''' Clears all other selections first, so exactly one row is selected afterwards.
    ''' </summary>
    Public Sub SelectItemInList(ByVal ItemIndex As Integer)
        lstDefinitions.SelectedIndices.Clear()
        lstDefinitions.Items(ItemIndex).Selected = True
    End Sub

    Public Sub RefreshItem(ByVal ItemIndex As Integer)
        ' An index past the end means the definition is new, so it is appended instead of updated.
        If ItemIndex >= lstDefinitions.Items.Count Then ' get out
            AddLatestToList()
            Exit Sub
        End If

        ' Row and definition share the same index, so the row's two columns are rewritten in place
        ' from the model.
        lstDefinitions.Items(ItemIndex).SubItems(0).Text = DefinitionManager.Definitions(ItemIndex).Input.Description

        If DefinitionManager.Definitions(ItemIndex).Output.Count = 1 Then
            lstDefinitions.Items(ItemIndex).SubItems(1).Text = DefinitionManager.Definitions(ItemIndex).Output(0).Description
        Else
            lstDefinitions.Items(ItemIndex).SubItems(1).Text = "Mehrere Aktionen"
        End If

        ' Selects the refreshed row without clearing other selections.
        lstDefinitions.Items(ItemIndex).Selected = True
        ColorListItem(ItemIndex)
    End Sub

    Private Sub lstDefinitions_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstDefinitions.DoubleClick
        ' Goes through the menu item so that the empty-selection check in its handler applies to
        ' double clicks as well.
        DefinitionBearbeitenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub DefinitionslisteaktualisierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionslisteaktualisierenToolStripMenuItem.Click
        UpdateDefinitionList()
    End Sub

#End Region

    Public Sub SetText(ByVal NewText As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf SetText), NewText)
        Else
            Me.Text = NewText
        End If
    End Sub

#Region "Drag&Drop"

    Private Sub lstDefinitions_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstDefinitions.DragDrop
        Dim s() As String

        ' The file-drop data is converted late-bound to a string array of dropped paths.
        s = e.Data.GetData(DataFormats.FileDrop)
        ' Only the first dropped path is used; any further files are ignored.
        If s.Length > 0 Then
            ' File.Exists is false for a folder or a missing path, so those drops change nothing.
            If System.IO.File.Exists(s(0)) Then
                ' Asks about saving unsaved changes before the list is replaced by the dropped
                ' file.
                DefinitionManager.SaveIfNeededAndAsk()
                DefinitionManager.LoadDefinitionList(s(0))
            End If
        End If
    End Sub

    Private Sub lstDefinitions_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstDefinitions.DragEnter
        If (e.Data.GetDataPresent(DataFormats.FileDrop)) Then
            ' Accepting only file drops with Link makes the cursor refuse any other dragged data.
            e.Effect = DragDropEffects.Link
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

#End Region

#Region "Kontextmenü"
    ''' <summary>
    ''' The context-menu items forward to the main menu items, so both menus share one
    ''' implementation.
    ''' </summary>
    Private Sub DefinitionbearbeitenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinitionbearbeitenToolStripMenuItem1.Click
        DefinitionBearbeitenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub DefinitionlöschenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefinitionlöschenToolStripMenuItem1.Click
        DefinitionlöschenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ActionstestenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionstestenToolStripMenuItem1.Click
        ActionstestenToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ContextDefinitionList_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextDefinitionList.Opening
        ' Editing uses only the first selected index, so the edit entry is offered only for a
        ' single selection.
        DefinitionbearbeitenToolStripMenuItem1.Visible = (lstDefinitions.SelectedIndices.Count = 1)
    End Sub
#End Region

    Private Sub NeueDefinitionErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NeueDefinitionErstellenToolStripMenuItem.Click
        NeueDefinitionHinzufügenToolStripMenuItem.PerformClick()
    End Sub

#Region "Dateimenü"

    Private Sub X10ReceiverNETBeendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles X10ReceiverNETBeendenToolStripMenuItem.Click
        ProgramEnd(False)
    End Sub

    Private Sub HauptfensterSchließenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HauptfensterSchließenToolStripMenuItem.Click
        ' Goes through FormClosing, so depending on ShutDownOnExit this fades the window out or
        ' ends the program.
        Me.Close()
    End Sub

    Private Sub DefinitionslisteSpeichernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionslisteSpeichernToolStripMenuItem.Click
        DefinitionManager.SaveIfNeeded()
    End Sub

    Private Sub DefinitionslisteSpeicherUnterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionslisteSpeicherUnterToolStripMenuItem.Click
        DefinitionManager.SaveDefinitionListAs()
    End Sub

    Private Sub NeueDefinitionslisteErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NeueDefinitionslisteErstellenToolStripMenuItem.Click
        DefinitionManager.CreateNewDefinitionList()
    End Sub

    Private Sub DefinitionslisteÖffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionslisteÖffnenToolStripMenuItem.Click
        DefinitionManager.SelectAndOpenDefinitionList()
    End Sub

    Private Sub InaktiveDefinitionenAnzeigenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InaktiveDefinitionenAnzeigenToolStripMenuItem.Click
        Dim dlgInaktiveDefinitionen As frmInactiveDefinitions

        If DefinitionManager.InactiveDefinitions.Count > 0 Then
            dlgInaktiveDefinitionen = New frmInactiveDefinitions
            dlgInaktiveDefinitionen.ShowDialog()
        Else
            MessageBox.Show("Es gibt in dieser Definitionsliste keine inaktiven Definitionen!", "Leere Liste", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub OhneInaktiveDefinitionenSpeichernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OhneInaktiveDefinitionenSpeichernToolStripMenuItem.Click
        ' The default button is No, so pressing Enter does not delete anything.
        If MessageBox.Show("Achtung! Mit diesem Vorgang werden alle inaktiven Definitionen unwiderbringlich gelöscht! Wollen Sie wirklich fortfahren?", "Fortfahren?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            DefinitionManager.InactiveDefinitions.Clear()
            ' Marked as changed so SaveIfNeeded writes the list even if nothing else was edited.
            DefinitionManager.DefinitionListHasChanged = True
            DefinitionManager.SaveIfNeeded()
        End If
    End Sub

    Private Sub BackupexportierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackupexportierenToolStripMenuItem.Click
        Dim dlgBackupExporter As frmBackupExporter

        dlgBackupExporter = New frmBackupExporter
        ' Saving (after asking) comes before the dialog opens, so the export sees the current
        ' definitions.
        DefinitionManager.SaveIfNeededAndAsk()
        dlgBackupExporter.ShowDialog()
        dlgBackupExporter = Nothing
    End Sub

    Private Sub BackupimportierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BackupimportierenToolStripMenuItem.Click
        Dim dlgBackupImporter As frmBackupImporter

        dlgBackupImporter = New frmBackupImporter
        dlgBackupImporter.ShowDialog()
        dlgBackupImporter = Nothing
    End Sub

    Private Sub NeueDefinitionHinzufügenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NeueDefinitionHinzufügenToolStripMenuItem.Click
        DefinitionManager.DefinitionErstellen()
    End Sub
#End Region

#Region "Listenmenü"

    Private Sub DefinitionBearbeitenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DefinitionBearbeitenToolStripMenuItem.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub ' nothing selected, nothing to edit

        ' With several rows selected, only the first one is edited.
        DefinitionManager.DefinitionBearbeiten(lstDefinitions.SelectedIndices(0))
    End Sub

    Private Sub DefinitionlöschenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionlöschenToolStripMenuItem.Click
        Dim selindex As Integer
        Dim index As Integer

        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub ' nothing selected, nothing to delete
        If MessageBox.Show("Wollen Sie diese Definition(en) wirklich löschen?", "Wirklich löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        ' Remembered before removal so that selection and recolouring can continue from the first
        ' deleted position.
        selindex = lstDefinitions.SelectedIndices(0)
        ' Runs from the last selected index to the first, so each removal leaves the smaller
        ' indices still to remove unchanged; with rows 2 and 5 selected, 5 goes first and 2 still
        ' points at the right row.
        For index = lstDefinitions.SelectedIndices.Count - 1 To 0 Step -1
            Dim iIndex As Integer
            iIndex = lstDefinitions.SelectedIndices(index)
            ' The same index is removed from the model and from the list, keeping rows aligned
            ' with Definitions.
            DefinitionManager.Definitions.RemoveAt(iIndex)
            lstDefinitions.Items.RemoveAt(iIndex)
        Next index
        ' Every row from the first deleted position on has moved up, so its parity and colour may
        ' have changed.
        ColorList(selindex)
        DefinitionManager.DefinitionListHasChanged = True

        If lstDefinitions.Items.Count = 0 Then Exit Sub ' nothing more to handle

        ' When the deletion ran past the end, the new last row is selected; for example with 4
        ' rows and row 3 deleted, selindex 3 is not below the new count 3, so row 2 is selected.
        If selindex >= lstDefinitions.Items.Count Then
            lstDefinitions.Items(lstDefinitions.Items.Count - 1).Selected = True
        Else
            lstDefinitions.Items(selindex).Selected = True
        End If
    End Sub

    Private Sub ActionstestenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ActionstestenToolStripMenuItem.Click
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub ' nothing selected, nothing to do

        If lstDefinitions.SelectedIndices.Count > 1 Then
            ' Only several selected definitions need confirmation before all of them run.
            If MessageBox.Show("Wollen Sie wirklich alle markierten Definitionen ausführen?", "Sind Sie sicher?", MessageBoxButtons.YesNo) = DialogResult.No Then Exit Sub
        End If
        For Each index As Integer In lstDefinitions.SelectedIndices
            ' Without an output handler the actions run through the standard ExecuteActions.
            If DefinitionManager.Definitions(index).OutputHandler Is Nothing Then ' use standard
                DefinitionManager.ExecuteActions(DefinitionManager.Definitions(index).Output)
            Else
                ' The handler's plugin runs the actions with its AdditionalInformation; when it
                ' returns False, the standard execution runs as well.
                If Not PluginManager.OutputHandlingPlugins(DefinitionManager.Definitions(index).OutputHandler.PluginID).DoHandlingForActions(DefinitionManager.Definitions(index).Output, DefinitionManager.Definitions(index).OutputHandler.AdditionalInformation) Then
                    DefinitionManager.ExecuteActions(DefinitionManager.Definitions(index).Output)
                End If
            End If
        Next
        ' Only the extra-info part of the panel is refreshed, and only while the panel is shown.
        If ZusInfVisible Then ZusInfNurAddInfAktualisieren()
    End Sub

    Private Sub DefinitionNachobenVerschiebenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionNachobenVerschiebenToolStripMenuItem.Click
        Dim itmTempItem As Object
        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub ' nothing selected, nothing to do

        For Each index As Integer In lstDefinitions.SelectedIndices
            ' A definition already at the top stays where it is.
            If index > 0 Then
                ' Swaps the definition with the one above it in the model and then the row in the
                ' list, at the same indices, so both stay aligned; for example a definition at 2
                ' moves to 1 and the one from 1 moves to 2.
                itmTempItem = DefinitionManager.Definitions(index)
                DefinitionManager.Definitions.RemoveAt(index)
                DefinitionManager.Definitions.Insert(index - 1, CType(itmTempItem, StrucDefinition))
                itmTempItem = lstDefinitions.Items(index)
                lstDefinitions.Items.RemoveAt(index)
                lstDefinitions.Items.Insert(index - 1, itmTempItem)
            End If
        Next
        DefinitionManager.DefinitionListHasChanged = True
        ' Recolours from the first selected row, which is also where the first shift in order can
        ' be.
        ColorList(lstDefinitions.SelectedIndices(0))
    End Sub

    Private Sub DefinitionNachuntenVerschiebenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DefinitionNachuntenVerschiebenToolStripMenuItem.Click
        Dim itmTempItem As Object
        Dim i As Integer

        If lstDefinitions.SelectedIndices.Count = 0 Then Exit Sub ' nothing selected, nothing to do

        ' Runs from the last selected row upward, so a block of adjacent selected rows moves down
        ' together; with rows 3 and 4 of 6 selected, 4 moves to 5 first, then 3 to 4.
        For i = lstDefinitions.SelectedIndices.Count - 1 To 0 Step -1
            Dim index As Integer = lstDefinitions.SelectedIndices(i)
            ' The last row has no row below it, so it is left in place.
            If index < lstDefinitions.Items.Count - 1 Then
                itmTempItem = DefinitionManager.Definitions(index)
                DefinitionManager.Definitions.RemoveAt(index)
                DefinitionManager.Definitions.Insert(index + 1, CType(itmTempItem, StrucDefinition))
                itmTempItem = lstDefinitions.Items(index)
                lstDefinitions.Items.RemoveAt(index)
                lstDefinitions.Items.Insert(index + 1, itmTempItem)
            End If
        Next i
        DefinitionManager.DefinitionListHasChanged = True
        ' From the row above the first selected one, which now holds the definition that moved up.
        ColorList(Math.Max(lstDefinitions.SelectedIndices(0) - 1, 0))
    End Sub

    Private Sub AusDateiImportierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AusDateiImportierenToolStripMenuItem.Click
        frmImportieren.Show()
    End Sub


#End Region

#Region "Zusätzliche Informationen"

    Private Sub ZusätzlicheInformationenAnzeigenToolStripMenuItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ZusätzlicheInformationenAnzeigenToolStripMenuItem.CheckedChanged
        ' The choice is kept both in the field used by the form and in the settings.
        ZusInfVisible = ZusätzlicheInformationenAnzeigenToolStripMenuItem.Checked
        Settings.Setting("ZusInfVisible") = ZusätzlicheInformationenAnzeigenToolStripMenuItem.Checked
        FensterAnpassen()
    End Sub

    Private Sub FensterAnpassen()
        If ZusInfVisible Then
            fraAddInfo.Visible = True
            ' The list ends 6 pixels above the info panel when it is shown.
            lstDefinitions.Height = fraAddInfo.Top - lstDefinitions.Top - 6
            ZusInfAktualisieren()
        Else
            fraAddInfo.Visible = False
            ' Without the panel the list grows to 12 pixels above the bottom of the client area;
            ' for example a client height of 500 and a list top of 30 give a height of 458.
            lstDefinitions.Height = ClientSize.Height - lstDefinitions.Top - 12
            ZusatzInfosLeeren()
        End If
    End Sub


#End Region

#Region "Inhaltsbearbeitungsmenü"

    Private Sub EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem.Click
        Dim dlgDef As frmDefinition
        Dim dlgSelectDefs As frmSelectDefinitions
        Dim liSelectedItems As List(Of Integer)
        Dim defOutputHandler As StrucDefinition

        dlgSelectDefs = New frmSelectDefinitions

        ' An empty or missing selection ends the handler before the handler dialog opens.
        liSelectedItems = dlgSelectDefs.GetSelectedDefIndices("Bitte wählen Sie die entsprechenden Definitionen")

        If liSelectedItems Is Nothing OrElse liSelectedItems.Count = 0 Then Exit Sub ' nothing interesting

        dlgDef = New frmDefinition

        ' Returns a definition holding only the chosen output handler, or Nothing when the dialog
        ' is cancelled.
        defOutputHandler = dlgDef.GetOutputHandlerOnly(Nothing)
        If defOutputHandler Is Nothing Then Exit Sub ' cancel

        For Each idx As Integer In liSelectedItems
            ' Each definition gets its own copy, so that a handler's state (such as A/B) is kept per
            ' definition.
            DefinitionManager.Definitions(idx).OutputHandler = defOutputHandler.Clone.OutputHandler
        Next
        ' The list is not rebuilt, because its rows show only input and action descriptions, which
        ' a handler does not change.
        DefinitionManager.DefinitionListHasChanged = True
    End Sub

    Private Sub ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem.Click
        Dim dlgDef As frmDefinition
        Dim dlgSelectDefs As frmSelectDefinitions
        Dim liSelectedItems As List(Of Integer)
        Dim defActions As StrucDefinition

        dlgSelectDefs = New frmSelectDefinitions

        liSelectedItems = dlgSelectDefs.GetSelectedDefIndices("Bitte wählen Sie die entsprechenden Definitionen")

        If liSelectedItems Is Nothing OrElse liSelectedItems.Count = 0 Then Exit Sub ' nothing interesting

        dlgDef = New frmDefinition

        ' Returns a definition whose Output holds the chosen actions, or Nothing when the dialog
        ' is cancelled.
        defActions = dlgDef.GetOutputOnly()
        If defActions Is Nothing Then Exit Sub ' cancel

        ' Yes inserts the actions, in their order, at the start of every selected definition. No
        ' appends them at the end.
        If MessageBox.Show("Wollen Sie die gewählten Actions am Anfang der Actionlisten der Definitionen hinzufügen (JA) oder am Ende (NEIN)?", "Wo sollen die Actions eingefügt werden?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' first
            For Each idx As Integer In liSelectedItems
                For Each act As StrucAction In defActions.Output
                    ' Each action is inserted at its own index in the new list, so the block keeps
                    ' its order ahead of the existing actions; new A and B before existing X give
                    ' A, B, X.
                    DefinitionManager.Definitions(idx).Output.Insert(defActions.Output.IndexOf(act), act.Clone)
                Next
            Next
        Else
            ' last
            For Each idx As Integer In liSelectedItems
                For Each act As StrucAction In defActions.Output
                    ' Each definition gets its own clones, so no two definitions share an action
                    ' object.
                    DefinitionManager.Definitions(idx).Output.Add(act.Clone)
                Next
            Next
        End If
        DefinitionManager.DefinitionListHasChanged = True
        ' Rebuilt in full because the action count, and with it the second column, may have
        ' changed in every selected definition.
        UpdateDefinitionList()
    End Sub

    Private Sub InfoanzeigekonfigurierenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InfoanzeigekonfigurierenToolStripMenuItem.Click
        modInfo.Info.ShowOptions()
    End Sub

    Private Sub PluginlisteAnzeigenToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PluginlisteAnzeigenToolStripMenuItem1.Click, PluginlisteAnzeigenMenuItem2.Click
        frmPlugins.Show()
    End Sub

    Private Sub OptionenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionenToolStripMenuItem.Click
        frmOptions.Show()
    End Sub
#End Region

#Region "Infowichtigkeit"

    Public Sub SetMenuItemForActInfowichtigkeit(ByVal ToValue As Boolean)
        ' Only the item matching the current Info.InfoWichtigkeit is checked or unchecked; a value
        ' outside these seven cases changes no item.
        Select Case Info.InfoWichtigkeit
            Case EnumInfowichtigkeit.Alles
                AlleInfosAnzeigenToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.NurBestätigungen
                NurBestätigungenAnzeigenToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.NurWichtigeBestätigungen
                NurWichtigeBestätigungenToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.NurWichtigesUndFehler
                NurWichtigesToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.NurFehler
                NurFehlerToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.NurSchwereFehler
                NurschwereFehlerToolStripMenuItem.Checked = ToValue
            Case EnumInfowichtigkeit.Nichts
                NichtsToolStripMenuItem.Checked = ToValue
        End Select
    End Sub

    Private Sub AlleInfosAnzeigenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AlleInfosAnzeigenToolStripMenuItem.Click
        ' Each of these handlers passes its fixed level to ChangeInfoWichtigkeit.
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.Alles)
    End Sub

    Private Sub NurBestätigungenAnzeigenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NurBestätigungenAnzeigenToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.NurBestätigungen)
    End Sub

    Private Sub NurWichtigeBestätigungenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NurWichtigeBestätigungenToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.NurWichtigeBestätigungen)
    End Sub

    Private Sub NurWichtigesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NurWichtigesToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.NurWichtigesUndFehler)
    End Sub

    Private Sub NurFehlerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NurFehlerToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.NurFehler)
    End Sub

    Private Sub NurschwereFehlerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NurschwereFehlerToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.NurSchwereFehler)
    End Sub

    Private Sub NichtsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NichtsToolStripMenuItem.Click
        ChangeInfoWichtigkeit(EnumInfowichtigkeit.Nichts)
    End Sub

#End Region

#Region "Hilfemenü"

    Private Sub AufAktualisierungenPrüfenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AufAktualisierungenPrüfenToolStripMenuItem.Click
        RuntimeUpdate(False, False) ' Plugins CheckBeta
    End Sub

    Private Sub WeiterePluginsHerunterladenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WeiterePluginsHerunterladenToolStripMenuItem.Click, PluginDownloadMenuItem.Click
        DownloadPlugins()
    End Sub

    Private Sub WeitereDefinitionslistenHerunterladenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WeitereDefinitionslistenHerunterladenToolStripMenuItem.Click
        frmDefTauscher.Show()
    End Sub

    Private Sub ÜberX10ReceiverNETToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ÜberX10ReceiverNETToolStripMenuItem.Click
        Dim dlgAbout As frmAbout
        dlgAbout = New frmAbout
        dlgAbout.ShowDialog()
    End Sub

    Private Sub FeedbackSendenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FeedbackSendenToolStripMenuItem.Click
        Try
            ' Opens the default mail handler; if it cannot be started, the address is shown in a
            ' message instead.
            Process.Start("mailto:v1@product.example")
        Catch
            MessageBox.Show("Ihr Mailprogramm kann leider nicht gestartet werden. Unsere Adresse lautet: v1@product.example.")
        End Try
    End Sub

    Private Sub HilfeÖffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HilfeÖffnenToolStripMenuItem.Click
        Try
            ' Opens the help page in the default browser, or shows its address when no browser can
            ' be started.
            Process.Start("http://v1.product.example/")
        Catch
            MessageBox.Show("Ihr Browser kann leider nicht gestartet werden. Die Adresse unserer Hilfeseite lautet: http://v1.product.example/")
        End Try
    End Sub

    Private Sub LannozodevuBesuchenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LannozodevuBesuchenToolStripMenuItem.Click
        Try
            ' Same pattern as the help link: a start failure is reported with the address in a
            ' message box.
            Process.Start("http://www.product.example/")
        Catch
            MessageBox.Show("Ihr Browser kann leider nicht gestartet werden. Die Adresse unserer Internetseite lautet: http://product.example/")
        End Try
    End Sub

    Private Sub LizenzKaufenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LizenzKaufenToolStripMenuItem.Click
        Process.Start("http://product.example/")
    End Sub
#End Region

End Class
