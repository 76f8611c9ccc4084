''' <summary>
''' Tests program startup and event dispatch on the fixture prepared by ProgramTest. They cover
''' which plugins load and which are held back by the DeactivatedPlugins setting, and that startup
''' fails when a plugin DLL is missing. They also check that a log write failure is reported in a
''' dialog, and which definitions an event reaches. DialogAnswerer collects the texts of the dialogs
''' answered inside its Using block, so each assertion compares the dialog messages in the order
''' they appeared.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact> Public Sub PluginsLoadFromThePluginsFolderExceptDeactivatedOnes()
        Assert.Same(PluginManager.Plugins(RemoteID), PluginManager.InputPlugins(RemoteID))
        Assert.Equal({1, RemoteID}, PluginManager.InputPlugins.Select(Function(p) p.PluginID))
        Assert.Equal(11, PluginManager.OutputPlugins.Single().PluginID)
        Assert.Equal(203, PluginManager.OutputHandlingPlugins.Single().PluginID)

        ' Plugins are unloaded before the setting changes because the deactivation list takes
        ' effect on the next LoadPlugins call.
        UnloadPlugins()
        ' IDs are separated by "&". Both listed plugins end up in AvailableDeactPlugins instead of
        ' the active lists, so 203 no longer appears as an output-handling plugin.
        Settings.Setting("DeactivatedPlugins") = "&" & RemoteID & "&&203&"
        Assert.True(LoadPlugins())
        Assert.False(PluginManager.Plugins.Contains(RemoteID))
        Assert.Equal({RemoteID, 203}, PluginManager.AvailableDeactPlugins.Select(Function(p) p.PluginID).OrderBy(Function(i) i))
        Assert.Equal(0, PluginManager.OutputHandlingPlugins.Count)
    End Sub

    <Fact> Public Sub NoPluginDllMeansTheProgramDoesNotStart()
        File.Delete(Path.Combine(Folder, "Plugins/X10Fernbedienung.dll"))
        Assert.False(LoadPlugins())
    End Sub

    <Fact> Public Sub LogThatCannotBeWrittenIsReported()
        ' Pointing LogFile at a folder makes the write fail, and Log reports this in a dialog.
        ProgramManagment.LogFile = Folder
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ProgramManagment.Log("Eintrag")
            Assert.StartsWith("Auf die Datei", Answers.Texts(0))
        End Using
    End Sub

    <Fact> Public Sub RaisedEventRunsOnlyTheMatchingDefinitions()
        Dim Other = NewDefinition(RemoteID, 1, MsgBoxAction("andere AddInfo"))
        Other.Input.AdditionalInformation = "A"
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("passt")), Other,
                       NewDefinition(RemoteID, 2, MsgBoxAction("anderes Ereignis")),
                       NewDefinition(1, 1, MsgBoxAction("anderes Plugin")))
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            PluginManager.TheHost.EventRaised(New StrucEvent(RemoteID, 1, "", ""))
            Assert.Equal({"passt"}, Answers.Texts)
        End Using
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            ' With info "B" and the final True, the definition with info "A" runs as well, after
            ' the one without info. Definitions with another event or plugin ID still stay silent.
            PluginManager.TheHost.EventRaised(New StrucEvent(RemoteID, 1, "B", "", True))
            Assert.Equal({"passt", "andere AddInfo"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub ProgramStartEventReachesItsDefinitions()
        AddDefinitions(NewDefinition(1, 0, MsgBoxAction("Programmstart")), NewDefinition(1, 1, MsgBoxAction("Liste geladen")))
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' Event 0 reaches only the event-0 definition, not the event-1 one.
            PluginManager.TheX10InputPlugin.EventIsRaised(0)
            Assert.Equal({"Programmstart"}, Answers.Texts)
        End Using
    End Sub
End Class
