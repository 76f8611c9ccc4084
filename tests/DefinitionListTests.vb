''' <summary>
''' Checks that definition lists survive saving and loading, that a list which cannot be read leaves
''' the open list unchanged, and that clsSettingsManager keeps its values for a new instance. Each
''' test writes its lists into Folder, fills DefinitionManager and then checks the resulting lists,
''' messages and window contents. When a list holds a definition whose plugin is absent, loading it
''' asks about plugins that are not activated, and such definitions are kept apart in
''' InactiveDefinitions.
''' </summary>
Public Class DefinitionListTests
    Inherits ProgramTest

    <Fact> Public Sub SavedListLoadsBackAndKeepsInactiveDefinitions()
        Dim Handled = NewDefinition(RemoteID, 1, MsgBoxAction("a"), MsgBoxAction("b"))
        Handled.Input.AdditionalInformation = "x"
        Handled.Input.DontCompareAddInfo = True
        Handled.OutputHandler = New StrucOutputHandler With {.PluginID = 203, .AdditionalInformation = "2"}
        ' No plugin has ID 99, so on loading this definition is set aside instead of joining
        ' Definitions.
        Dim Missing = NewDefinition(RemoteID, 0, New StrucAction With {.PluginID = 99, .ActionID = 3, .Description = "fehlt"})
        DefinitionManager.Definitions.Add(Handled)
        DefinitionManager.Definitions.Add(Missing)
        DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)

        ' Loaded twice: the second load reads the file that was saved with the inactive definition.
        For Round As Integer = 1 To 2
            ' The question about plugins that are not activated is answered No, and the rest of
            ' the list still loads.
            Using Answers As New DialogAnswerer(DialogAnswerer.Click("No"))
                DefinitionManager.LoadDefinitionList(DefinitionManager.ActiveDefinitionList)
                Assert.Contains("Plugins nicht aktiviert", Answers.Texts(0))
            End Using
            Assert.Equal(1, DefinitionManager.Definitions.Count)
            Dim Loaded = DefinitionManager.Definitions(0)
            Assert.Equal({RemoteID, 1}, {Loaded.Input.PluginID, Loaded.Input.EventID})
            Assert.Equal("x", Loaded.Input.AdditionalInformation)
            Assert.True(Loaded.Input.DontCompareAddInfo)
            Assert.Equal({"a", "b"}, Loaded.Output.Select(Function(a) a.AdditionalInformation))
            ' Handler 203 and its AdditionalInformation 2 come back unchanged, while the inactive
            ' definition has no handler.
            Assert.Equal({203, 2}, {Loaded.OutputHandler.PluginID, CInt(Loaded.OutputHandler.AdditionalInformation)})
            Assert.Equal(99, DefinitionManager.InactiveDefinitions.Single().Output(0).PluginID)
            Assert.Null(DefinitionManager.InactiveDefinitions(0).OutputHandler)
            DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)
        Next
    End Sub

    <Fact> Public Sub ListThatFailsMidwayLeavesTheOpenListAsItWas()
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("alt")))
        DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)
        Dim Opened = DefinitionManager.ActiveDefinitionList
        Dim Broken = Path.Combine(Folder, "Kaputt.x10Rec")
        ' The first definition is valid; the second has PluginID zwei, which is not a number, so
        ' loading fails after part of the list has been read.
        File.WriteAllText(Broken, "<Definitions><Definition><Input PluginID=""2"" EventID=""5"" /></Definition><Definition><Input PluginID=""zwei"" /></Definition></Definitions>")
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            DefinitionManager.LoadDefinitionList(Broken)
            Assert.StartsWith("Beim Laden der Definitionsliste ist ein Fehler aufgetreten", Answers.Texts(0))
        End Using
        ' Neither the open list's name nor its definitions change after the failure.
        Assert.Equal(Opened, DefinitionManager.ActiveDefinitionList)
        Assert.Equal({"alt"}, DefinitionManager.Definitions.Select(Function(d) d.Output(0).AdditionalInformation))

        ' When the open list itself is broken, the main window shows the lists as they now are.
        Dim Main = OpenMainForm()
        Assert.Equal(1, Main.lstDefinitions.Items.Count)
        Main.lstDefinitions.Items(0).Selected = True
        ' The open list now holds no XML. Loading it fails and leaves the definitions and both
        ' lists of the main window empty, though an item was selected.
        File.WriteAllText(Opened, "kein XML")
        Using New DialogAnswerer(DialogAnswerer.Click("OK"))
            DefinitionManager.LoadDefinitionList(Opened)
        End Using
        Assert.Empty(DefinitionManager.Definitions)
        Assert.Empty(Main.lstDefinitions.Items)
        Assert.Empty(Main.cboOut.Items)
    End Sub

    <Fact> Public Sub SettingsAreSavedAndReadBack()
        Dim Manager As New clsSettingsManager(Folder & "\Test.xml")
        ' Markup characters and an umlaut must survive the saved file unchanged.
        Manager.Setting("Text") = "1 <&> ü"
        ' A default that is asked for is also stored: Setting and the reloaded manager both return
        ' 7, while an unknown name gives an empty string.
        Assert.Equal("7", Manager.GetSettingWithDefault("Neu", "7"))
        Assert.Equal("7", Manager.Setting("Neu"))
        Manager.Save()
        Dim Again As New clsSettingsManager(Folder & "\Test.xml")
        Assert.Equal("1 <&> ü", Again.Setting("Text"))
        Assert.Equal("7", Again.GetSetting("Neu"))
        Assert.Equal("", Again.Setting("Unbekannt"))
    End Sub
End Class
