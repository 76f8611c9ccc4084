''' <summary>
''' The plugin list (frmPlugins), the plugin options menu and the interface the program offers
''' plugins (IHost, IAdvancedControlling).
''' </summary>
Public Class PluginManagementTests
    Inherits ProgramTest

    ''' <summary>
    ''' VB runs field initializers after the base constructor, so the host already has hosts and
    ''' plugins loaded when the controller is fetched; each test instance gets its own.
    ''' </summary>
    Private ReadOnly Controller As IAdvancedControlling = PluginManager.TheHost.GetAdvancedController

    ''' <summary>
    ''' Single throws unless exactly one plugin list window is open after the menu click, so a
    ''' second or missing list fails the test here.
    ''' </summary>
    Private Shared Function OpenPluginList(ByVal Main As frmMain) As frmPlugins
        Main.PluginlisteAnzeigenToolStripMenuItem1.PerformClick()
        Return Application.OpenForms.OfType(Of frmPlugins).Single()
    End Function

    ''' <summary>
    ''' The list is ordered by name rather than ID (203 comes first), so tests look a row up by
    ''' plugin ID; FindIndex gives -1 when the ID is not listed.
    ''' </summary>
    Private Shared Function Row(ByVal List As frmPlugins, ByVal PluginID As Integer) As Integer
        Return List.lstPlugins.Items.Cast(Of PluginInList).ToList.FindIndex(Function(p) p.PluginID = PluginID)
    End Function

    <Fact> Public Sub PluginListShowsEachPluginWithItsTypeAndEvents()
        ' Deactivated IDs are stored as "&ID&"; reloading the plugins makes this list take effect
        ' before the window opens.
        Settings.Setting("DeactivatedPlugins") = "&203&"
        UnloadPlugins()
        LoadPlugins()
        Dim List = OpenPluginList(OpenMainForm())
        ' A click in the check-box column below the items, with no item selected, changes nothing.
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(List.lstPlugins, {New MouseEventArgs(MouseButtons.Left, 1, 5, List.lstPlugins.Height - 5, 0)})
        ' Each row reads "Name - Type ID", sorted by name, and the deactivated plugin 203 is still
        ' listed.
        Assert.Equal({"Abwechselnd - OutHandler 203", "X10 Fernbedienung - Input 2", "X10Receiver.NET Input - Input 1", "X10Receiver.NET Output - Output 11"}, List.lstPlugins.Items.Cast(Of Object).Select(Function(p) p.ToString))
        ' The check marks mirror activation: only the deactivated 203 is unchecked.
        Assert.Equal({False, True, True, True}, Enumerable.Range(0, 4).Select(Function(i) List.lstPlugins.GetItemChecked(i)))
        ' Selecting a row fills the type label and the event list from that plugin.
        List.lstPlugins.SelectedIndex = Row(List, RemoteID)
        Assert.Equal("PluginTyp: InputPlugin", List.lblPluginTyp.Text)
        Assert.Equal(PluginManager.InputPlugins(RemoteID).GetEventList, List.lstEventsOrActions.Items.Cast(Of String))
        Assert.True(List.cmdOptions.Enabled)
        List.cmdOptions.PerformClick()
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "X10 Fernbedienung" AndAlso f.Visible)
        ' For output plugin 11 the options button is disabled.
        List.lstPlugins.SelectedIndex = Row(List, 11)
        Assert.Equal("PluginTyp: OutputPlugin", List.lblPluginTyp.Text)
        Assert.False(List.cmdOptions.Enabled)
    End Sub

    <Fact> Public Sub DeactivatingAPluginMovesTheDefinitionsThatNeedIt()
        ' Definition A needs input plugin RemoteID and B needs input plugin 1, so only A depends
        ' on the plugin deactivated below.
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("A")), NewDefinition(1, 0, MsgBoxAction("B")))
        Dim Main = OpenMainForm()
        Dim List = OpenPluginList(Main)
        ' The answers are used in order: Yes and OK for plugin 11, then Yes and No for the first
        ' attempt on RemoteID, then Yes, Yes and OK for the second; Texts indices follow that
        ' order.
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("Yes"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("Yes"), DialogAnswerer.Click("No"),
                                            DialogAnswerer.Click("Yes"), DialogAnswerer.Click("Yes"), DialogAnswerer.Click("OK"))
            List.lstPlugins.SetItemChecked(Row(List, 11), False)
            ' Plugin 11 is the last active output plugin, so unchecking it is refused and its
            ' check mark comes back.
            Assert.Contains("letzte aktive Outputplugin", Answers.Texts(1))
            Assert.True(List.lstPlugins.GetItemChecked(Row(List, 11)))
            ' No to the question about the definitions keeps the plugin, also for the next start.
            List.lstPlugins.SetItemChecked(Row(List, RemoteID), False)
            Assert.Contains("von 1 Definitionen benötigt", Answers.Texts(3))
            Assert.Equal("", Settings.Setting("DeactivatedPlugins"))
            Assert.True(List.lstPlugins.GetItemChecked(Row(List, RemoteID)))
            List.lstPlugins.SetItemChecked(Row(List, RemoteID), False)
        End Using
        ' After the second attempt, A has moved to the inactive definitions and the main window
        ' lists only B. The setting holds "&2&", and the plugin is unloaded but remembered as
        ' available to reactivate, with its row marked not available.
        Assert.True(PluginManager.OutputPlugins.Contains(11))
        Assert.Equal(RemoteID, DefinitionManager.InactiveDefinitions.Single().Input.PluginID)
        Assert.Equal(1, DefinitionManager.Definitions.Single().Input.PluginID)
        Assert.Equal(1, Main.lstDefinitions.Items.Count)
        Assert.Equal("&" & RemoteID & "&", Settings.Setting("DeactivatedPlugins"))
        Assert.False(PluginManager.Plugins.Contains(RemoteID) OrElse PluginManager.InputPlugins.Contains(RemoteID))
        Assert.Equal(RemoteID, PluginManager.AvailableDeactPlugins.Single().PluginID)
        Assert.False(CType(List.lstPlugins.Items(Row(List, RemoteID)), PluginInList).PluginIsAvailable)
    End Sub

    <Fact> Public Sub ActivatingAPluginWhoseFileIsUnknownWaitsForARestart()
        ' Because the plugin is deactivated before loading, no file is known for it, so checking
        ' it only takes effect after a restart. Answering No to the restart question on closing
        ' still clears the setting.
        Settings.Setting("DeactivatedPlugins") = "&" & RemoteID & "&"
        UnloadPlugins()
        LoadPlugins()
        Dim List = OpenPluginList(OpenMainForm())
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("Yes"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("No"))
            List.lstPlugins.SetItemChecked(Row(List, RemoteID), True)
            Assert.Contains("nach einem Neustart", Answers.Texts(1))
            List.cmdSchließen.PerformClick()
            Assert.Contains("jetzt neustarten", Answers.Texts(2))
        End Using
        Assert.Equal("", Settings.Setting("DeactivatedPlugins"))
    End Sub

    <Fact> Public Sub UnneededPluginsAreDeactivated()
        Dim Handled = NewDefinition(1, 0, MsgBoxAction("A"))
        ' Output handler 203 makes this definition need plugin 203, and its MsgBox action needs
        ' plugin 11.
        Handled.OutputHandler = New StrucOutputHandler With {.PluginID = 203}
        AddDefinitions(Handled)
        DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)
        Dim List = OpenPluginList(OpenMainForm())
        ' The definition-selection form is confirmed with OK, then the deactivation is confirmed
        ' with Yes and the result with OK.
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmSelectDefinitions)(Sub(f) f.OK_Button.PerformClick()), DialogAnswerer.Click("Yes"), DialogAnswerer.Click("OK"))
            List.cmdDeactUnneeded.PerformClick()
        End Using
        ' Only RemoteID is used by no definition, so it alone is deactivated and 1, 11 and 203
        ' stay checked; Range(0, 4) relies on the list holding exactly four plugins.
        Assert.Equal("&" & RemoteID & "&", Settings.Setting("DeactivatedPlugins"))
        Assert.Equal({1, 11, 203}, Enumerable.Range(0, 4).Where(Function(i) List.lstPlugins.GetItemChecked(i)).Select(Function(i) CType(List.lstPlugins.Items(i), PluginInList).PluginID).OrderBy(Function(i) i))
    End Sub

    <Fact> Public Sub PluginOptionsMenuOpensTheOptionsOfAPlugin()
        Dim Main = OpenMainForm()
        ' Each options entry carries its plugin ID in Tag as an Object, so Equals compares the
        ' boxed value.
        Dim Entry = Main.PluginoptionenToolStripMenuItem.DropDownItems.OfType(Of ToolStripMenuItem).Single(Function(i) Equals(i.Tag, RemoteID))
        Assert.Equal("X10 Fernbedienung", Entry.Text)
        Entry.PerformClick()
        Assert.Contains(Application.OpenForms.Cast(Of Form), Function(f) f.Text = "X10 Fernbedienung" AndAlso f.Visible)
    End Sub

    <Fact> Public Sub AdvancedCreatePluginLoadsOnlyTheAskedID()
        UnloadPlugins()
        Settings.Setting("DeactivatedPlugins") = "&" & RemoteID & "&"
        LoadPlugins()
        ' The deactivation string is emptied after loading, so the calls below run with no plugin
        ' marked deactivated.
        PluginManager.DeactPlugins = ""
        Dim Dll = Path.Combine(Folder, "Plugins/X10Fernbedienung.dll")
        ' Asking for ID 5 from the remote-control file returns Nothing and registers nothing.
        Assert.Null(PluginManager.AdvancedCreatePlugin(Dll, 5))
        Assert.False(PluginManager.Plugins.Contains(RemoteID))
        Dim Loaded = PluginManager.AdvancedCreatePlugin(Dll, RemoteID)
        Assert.Equal(RemoteID, Loaded.PluginID)
        Assert.Same(Loaded, PluginManager.InputPlugins(RemoteID))
    End Sub

    <Fact> Public Sub PluginAddsADefinitionThroughTheController()
        Dim Main = OpenMainForm()
        AddDefinitions(NewDefinition(1, 0, MsgBoxAction("A")))
        Main.UpdateDefinitionList()
        ' One definition already sits at index 0, so the plugin's definition lands at index 1. It
        ' is shown with its action text, selected, and the list is marked changed.
        Dim Index = Controller.AddDefinition(NewDefinition(RemoteID, 3, MsgBoxAction("vom Plugin")), True)
        Assert.Equal(1, Index)
        Assert.Equal(3, Controller.GetDefinition(Index).Input.EventID)
        Assert.Equal("MsgBox: vom Plugin", Main.lstDefinitions.Items(Index).SubItems(1).Text)
        Assert.True(Main.lstDefinitions.Items(Index).Selected)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
    End Sub

    <Fact> Public Sub ControllerAnswersNothingOrFalseForWhatIsNotThere()
        AddDefinitions(NewDefinition(1, 0, MsgBoxAction("A")))
        DefinitionManager.InactiveDefinitions.Add(NewDefinition(RemoteID, 0, MsgBoxAction("B")))
        ' Only index 0 exists in each list, so index 1 and -1 give Nothing.
        Assert.Null(Controller.GetDefinition(1))
        Assert.Null(Controller.GetDefinition(-1))
        Assert.Null(Controller.GetInactiveDefinition(1))
        Assert.NotNull(Controller.GetInactiveDefinition(0))
        ' DecliningHandler (ID 300) has no options window and ID 77 is not loaded, so both give
        ' False; the remote plugin opens its options and gives True.
        PluginManager.Plugins.Add(New DecliningHandler)
        Assert.False(Controller.OpenPluginOptions(300))
        Assert.False(Controller.OpenPluginOptions(77))
        Assert.True(Controller.OpenPluginOptions(RemoteID))
    End Sub

    <Fact> Public Sub ControllerReportsTheInstanceID()
        ProgramManagment.InstanceID = 3
        Try
            Assert.Equal(3, Controller.InstanceID)
        Finally
            ' InstanceID is shared state, so it is reset even when the assertion fails.
            ProgramManagment.InstanceID = 0
        End Try
    End Sub
End Class
