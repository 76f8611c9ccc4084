''' <summary>
''' The jobs of the main window's Datei menu, run through its menu items.
''' </summary>
Public Class FileMenuTests
    Inherits ProgramTest

    ''' <summary>Writes a list file with these definitions through SaveDefinitionList.</summary>
    Private Function WriteList(ByVal Name As String, ByVal ParamArray Defs() As StrucDefinition) As String
        Dim Current = DefinitionManager.ActiveDefinitionList
        Dim Saved = DefinitionManager.Definitions.ToList
        DefinitionManager.Definitions.Clear()
        For Each Def In Defs
            DefinitionManager.Definitions.Add(Def)
        Next
        DefinitionManager.ActiveDefinitionList = Path.Combine(Folder, Name)
        DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)
        DefinitionManager.ActiveDefinitionList = Current
        DefinitionManager.Definitions.Clear()
        For Each Def In Saved
            DefinitionManager.Definitions.Add(Def)
        Next
        Return Path.Combine(Folder, Name)
    End Function

    <Fact> Public Sub NewListReplacesTheCurrentOne()
        AddDefinitions(NewDefinition(RemoteID, 0, MsgBoxAction("a")))
        Dim Main = OpenMainForm()
        Using New DialogAnswerer(DialogAnswerer.Type(Path.Combine(Folder, "Neu.x10Rec")))
            Main.NeueDefinitionslisteErstellenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(Path.Combine(Folder, "Neu.x10Rec"), DefinitionManager.ActiveDefinitionList)
        Assert.True(File.Exists(DefinitionManager.ActiveDefinitionList))
        Assert.Empty(DefinitionManager.Definitions)
        Assert.Equal(0, Main.lstDefinitions.Items.Count)
        Assert.EndsWith("Neu.x10Rec", Main.Text)
    End Sub

    <Fact> Public Sub ListOpensFromTheDialogAndFromADrop()
        Dim Other = WriteList("Andere.x10Rec", NewDefinition(RemoteID, 3, MsgBoxAction("b")))
        Dim Main = OpenMainForm()
        Using New DialogAnswerer(DialogAnswerer.Type(Other))
            Main.DefinitionslisteÖffnenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal(3, DefinitionManager.Definitions.Single().Input.EventID)
        Assert.Equal(1, Main.lstDefinitions.Items.Count)
        Assert.EndsWith("Andere.x10Rec", Main.Text)

        Dim Third = WriteList("Dritte.x10Rec", NewDefinition(RemoteID, 4, MsgBoxAction("c")), NewDefinition(RemoteID, 5, MsgBoxAction("d")))
        Dim Drop As New DragEventArgs(New DataObject(DataFormats.FileDrop, {Third}), 0, 0, 0, DragDropEffects.Link, DragDropEffects.Link)
        Main.GetType.GetMethod("lstDefinitions_DragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Main.lstDefinitions, Drop})
        Assert.Equal(2, DefinitionManager.Definitions.Count)
        Assert.EndsWith("Dritte.x10Rec", Main.Text)
    End Sub

    <Fact> Public Sub SaveAndSaveAsWriteTheList()
        Dim Main = OpenMainForm()
        AddDefinitions(NewDefinition(RemoteID, 6, MsgBoxAction("e")))
        DefinitionManager.DefinitionListHasChanged = True
        Main.DefinitionslisteSpeichernToolStripMenuItem.PerformClick()
        Assert.False(DefinitionManager.DefinitionListHasChanged)
        Assert.Contains("EventID=""6""", File.ReadAllText(DefinitionManager.ActiveDefinitionList))

        Using New DialogAnswerer(DialogAnswerer.Type(Path.Combine(Folder, "Kopie.x10Rec")))
            Main.DefinitionslisteSpeicherUnterToolStripMenuItem.PerformClick()
        End Using
        Assert.Contains("EventID=""6""", File.ReadAllText(Path.Combine(Folder, "Kopie.x10Rec")))
        Assert.EndsWith("Kopie.x10Rec", Main.Text)
    End Sub

    <Fact> Public Sub BackupRestoresTheCheckedLists()
        WriteList("Erste.x10Rec", NewDefinition(RemoteID, 1, MsgBoxAction("ä")))
        WriteList("Zweite.x10Rec", NewDefinition(RemoteID, 2, MsgBoxAction("f")), NewDefinition(RemoteID, 3, MsgBoxAction("g")))
        Dim Originals = {"Erste", "Zweite"}.Select(Function(n) File.ReadAllText(Path.Combine(Folder, n & ".x10Rec"))).ToArray
        Dim Backup = Path.Combine(Folder, "Sicherung.x10backup")
        Dim Main = OpenMainForm()
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmBackupExporter)(Sub(f)
                                                                               f.cmdSelectAll.PerformClick()
                                                                               f.cmdUnSelectAll.PerformClick()
                                                                               Assert.Empty(f.lstDefLists.CheckedItems)
                                                                               f.cmdSelectAll.PerformClick()
                                                                               f.cmdSaveBackup.PerformClick()
                                                                           End Sub), DialogAnswerer.Type(Backup))
            Main.BackupexportierenToolStripMenuItem.PerformClick()
        End Using
        Assert.True(File.Exists(Backup))

        File.Delete(Path.Combine(Folder, "Erste.x10Rec"))
        File.WriteAllText(Path.Combine(Folder, "Zweite.x10Rec"), "geändert")
        ' Erste is checked already (it is missing); checking Zweite asks before it is overwritten.
        Using Answers As New DialogAnswerer(DialogAnswerer.Type(Backup), DialogAnswerer.Work(Of frmBackupImporter)(Sub(f)
                                                                                                                     Dim Erste = f.lstDefLists.Items.IndexOf("Erste.x10Rec"), Zweite = f.lstDefLists.Items.IndexOf("Zweite.x10Rec")
                                                                                                                     Assert.Equal({True, False}, {f.lstDefLists.GetItemChecked(Erste), f.lstDefLists.GetItemChecked(Zweite)})
                                                                                                                     f.cmdUnSelectAll.PerformClick()
                                                                                                                     Assert.Empty(f.lstDefLists.CheckedItems)
                                                                                                                     f.lstDefLists.SetItemChecked(Erste, True)
                                                                                                                     f.lstDefLists.SetItemChecked(Zweite, True)
                                                                                                                     f.cmdImport.PerformClick()
                                                                                                                 End Sub), DialogAnswerer.Click("Yes"))
            Main.BackupimportierenToolStripMenuItem.PerformClick()
            Assert.Contains("ersetzen", Answers.Texts(2))
        End Using
        Assert.Equal(Originals, {"Erste", "Zweite"}.Select(Function(n) File.ReadAllText(Path.Combine(Folder, n & ".x10Rec"))))
    End Sub

    <Fact> Public Sub InactiveDefinitionsLoadAgainOnceTheirPluginsAreThere()
        DefinitionManager.InactiveDefinitions.Add(NewDefinition(RemoteID, 1, New StrucAction With {.PluginID = 99, .Description = "fehlt"}))
        DefinitionManager.InactiveDefinitions.Add(NewDefinition(RemoteID, 2, MsgBoxAction("wieder da")))
        Dim Main = OpenMainForm()
        Using Answers As New DialogAnswerer(DialogAnswerer.Work(Of frmInactiveDefinitions)(Sub(f)
                                                                                               f.lstDefinitions.Items(1).Selected = True
                                                                                               f.cmdBearbeiten.PerformClick()
                                                                                               f.cmdSelectAll.PerformClick()
                                                                                               f.cmdErneutLaden.PerformClick()
                                                                                               Assert.Equal(1, f.lstDefinitions.Items.Count)
                                                                                               f.lstDefinitions.Items(0).Selected = True
                                                                                               f.cmdLöschen.PerformClick()
                                                                                               f.cmdClose.PerformClick()
                                                                                           End Sub),
                                            DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                                      f.cmdActionBearbeiten.PerformClick()
                                                                                      f.OK_Button.PerformClick()
                                                                                  End Sub), DialogAnswerer.Type("bearbeitet"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("Yes"))
            Main.InaktiveDefinitionenAnzeigenToolStripMenuItem.PerformClick()
            Assert.Equal("Es fehlen noch folgende Plugins: 99.", Answers.Texts(3))
        End Using
        Assert.Empty(DefinitionManager.InactiveDefinitions)
        Assert.Equal("bearbeitet", DefinitionManager.Definitions.Single().Output(0).AdditionalInformation)
        Assert.Equal(1, Main.lstDefinitions.Items.Count)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
    End Sub

    <Fact> Public Sub SaveWithoutInactiveDefinitionsDropsThem()
        DefinitionManager.InactiveDefinitions.Add(NewDefinition(RemoteID, 1, New StrucAction With {.PluginID = 99}))
        Dim Main = OpenMainForm()
        Using New DialogAnswerer(DialogAnswerer.Click("Yes"))
            Main.OhneInaktiveDefinitionenSpeichernToolStripMenuItem.PerformClick()
        End Using
        Assert.Empty(DefinitionManager.InactiveDefinitions)
        Assert.DoesNotContain("PluginID=""99""", File.ReadAllText(DefinitionManager.ActiveDefinitionList))
    End Sub

    <Fact> Public Sub ClosingTheMainWindowFadesItOutAndKeepsTheProgramRunning()
        Settings.Setting("FadeMainForm") = "True"
        Dim Main = OpenMainForm()
        Main.HauptfensterSchließenToolStripMenuItem.PerformClick()
        Assert.NotNull(ProgramManagment.MainForm)
        WaitFor(Function() ProgramManagment.MainForm Is Nothing)
        Assert.True(Main.IsDisposed)
        Assert.NotNull(PluginManager.Plugins)
    End Sub

    <Fact> Public Sub EndingAsksToSaveAChangedList()
        AddDefinitions(NewDefinition(RemoteID, 7, MsgBoxAction("h")))
        DefinitionManager.DefinitionListHasChanged = True
        RunAndEnd(Sub()
                           Dim Main = OpenMainForm()
                           Using Answers As New DialogAnswerer(DialogAnswerer.Click("Yes"))
                               Main.X10ReceiverNETBeendenToolStripMenuItem.PerformClick()
                               Assert.Equal("Wollen Sie die aktuelle Definitionsliste speichern?", Answers.Texts.Single())
                           End Using
                       End Sub)
        Assert.Contains("EventID=""7""", File.ReadAllText(DefinitionManager.ActiveDefinitionList))
        Assert.Null(PluginManager.Plugins)
        Assert.Null(Info)
        Assert.True(File.Exists(Path.Combine(Folder, "Settings.xml")))
    End Sub

    <Fact> Public Sub ClosingTheMainWindowEndsTheProgramWhenSoSetWithoutFading()
        Settings.Setting("CloseMWandX10") = "True"
        Dim Main = OpenMainForm()
        RunAndEnd(Sub()
                      Main.HauptfensterSchließenToolStripMenuItem.PerformClick()
                      WaitFor(Function() PluginManager.Plugins Is Nothing)
                  End Sub)
        Assert.True(Main.IsDisposed)
        Assert.Null(Info)
    End Sub
End Class
