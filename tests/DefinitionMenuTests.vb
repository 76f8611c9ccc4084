''' <summary>
''' The jobs of the Definitionen menu, the buttons and the additional-information panel of the
''' main window.
''' </summary>
Public Class DefinitionMenuTests
    Inherits ProgramTest

    Private Shared Function Index(ByVal List As ListBox, ByVal PluginID As Integer) As Integer
        Return List.Items.Cast(Of PluginInList).ToList.FindIndex(Function(p) p.PluginID = PluginID)
    End Function

    ''' <summary>Row n shows definition n.</summary>
    Private Shared Sub AssertRowsMatch(ByVal Main As frmMain)
        Assert.Equal(DefinitionManager.Definitions.Select(Function(d) d.Input.Description), Main.lstDefinitions.Items.Cast(Of ListViewItem).Select(Function(r) r.Text))
    End Sub

    Private Shared Sub SelectRows(ByVal Main As frmMain, ByVal ParamArray Rows() As Integer)
        Main.lstDefinitions.SelectedIndices.Clear()
        For Each Row In Rows
            Main.lstDefinitions.Items(Row).Selected = True
        Next
    End Sub

    <Fact> Public Sub DefinitionIsAddedInTheDialog()
        Dim Main = OpenMainForm()
        Using Answers As New DialogAnswerer(DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                                      f.OK_Button.PerformClick()
                                                                                      f.lstInputPlugins.SelectedIndex = Index(f.lstInputPlugins, RemoteID)
                                                                                      f.lstEvents.SelectedIndex = 1
                                                                                      f.cmdChooseEvent.PerformClick()
                                                                                      f.lstActions.SelectedIndex = 4
                                                                                      f.cmdActionHinzufügen.PerformClick()
                                                                                      f.OK_Button.PerformClick()
                                                                                  End Sub), DialogAnswerer.Click("OK"), DialogAnswerer.Type("Hallo"))
            Main.NeueDefinitionHinzufügenToolStripMenuItem.PerformClick()
            Assert.Equal("Bitte einen Input wählen!", Answers.Texts(1))
        End Using
        Dim Def = DefinitionManager.Definitions.Single()
        Assert.Equal({RemoteID, 1}, {Def.Input.PluginID, Def.Input.EventID})
        Assert.Equal({11, 4}, {Def.Output.Single().PluginID, Def.Output(0).ActionID})
        Assert.Equal("Hallo", Def.Output(0).AdditionalInformation)
        Assert.Null(Def.OutputHandler)
        Assert.Equal("MsgBox: ""Hallo""", Main.lstDefinitions.Items(0).SubItems(1).Text)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
    End Sub

    <Fact> Public Sub CancelledEditChangesNothingAndAnAcceptedOneDoes()
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("a"), MsgBoxAction("b")))
        Dim Main = OpenMainForm()
        SelectRows(Main, 0)
        Dim Edit = Sub(f As frmDefinition)
                       f.lstAddedActions.SelectedIndex = 0
                       f.cmdRunter.PerformClick()
                       f.cmdActionBearbeiten.PerformClick()
                       f.lstAddedActions.SelectedIndex = 0
                       f.cmdActionLöschen.PerformClick()
                   End Sub
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                           Edit(f)
                                                                           f.Cancel_Button.PerformClick()
                                                                       End Sub), DialogAnswerer.Type("c"))
            Main.DefinitionBearbeitenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"a", "b"}, DefinitionManager.Definitions(0).Output.Select(Function(a) a.AdditionalInformation))
        Assert.False(DefinitionManager.DefinitionListHasChanged)

        Using New DialogAnswerer(DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                           Edit(f)
                                                                           f.OK_Button.PerformClick()
                                                                       End Sub), DialogAnswerer.Type("c"))
            Main.DefinitionBearbeitenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"c"}, DefinitionManager.Definitions(0).Output.Select(Function(a) a.AdditionalInformation))
        Assert.Equal("MsgBox: ""c""", Main.lstDefinitions.Items(0).SubItems(1).Text)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
    End Sub

    <Fact> Public Sub RowsStayAlignedWithDefinitionsAfterDeleteAndMove()
        For EventID As Integer = 0 To 4
            AddDefinitions(NewDefinition(RemoteID, EventID, MsgBoxAction(CStr(EventID))))
        Next
        Dim Main = OpenMainForm()
        SelectRows(Main, 1, 3)
        Using New DialogAnswerer(DialogAnswerer.Click("Yes"))
            Main.DefinitionlöschenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({0, 2, 4}, DefinitionManager.Definitions.Select(Function(d) d.Input.EventID))
        AssertRowsMatch(Main)

        SelectRows(Main, 2)
        Main.DefinitionNachobenVerschiebenToolStripMenuItem.PerformClick()
        Assert.Equal({0, 4, 2}, DefinitionManager.Definitions.Select(Function(d) d.Input.EventID))
        AssertRowsMatch(Main)
        SelectRows(Main, 0)
        Main.DefinitionNachuntenVerschiebenToolStripMenuItem.PerformClick()
        Assert.Equal({4, 0, 2}, DefinitionManager.Definitions.Select(Function(d) d.Input.EventID))
        AssertRowsMatch(Main)
    End Sub

    <Fact> Public Sub ActionsRunThroughTheHandlerOrWithoutIt()
        Dim Handled = NewDefinition(RemoteID, 1, MsgBoxAction("A"), MsgBoxAction("B"))
        Handled.OutputHandler = New StrucOutputHandler With {.PluginID = 203, .AdditionalInformation = "1"}
        AddDefinitions(Handled, NewDefinition(RemoteID, 2, MsgBoxAction("C"), MsgBoxAction("D")))
        Dim Main = OpenMainForm()
        SelectRows(Main, 0)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            Main.ActionstestenToolStripMenuItem.PerformClick()
            Main.cmdActionsAusführen.PerformClick()
            Assert.Equal("1", Main.lblOutHandlerAddInf.Text)
            Main.cmdOhneOutHandler.PerformClick()
            Assert.Equal({"A", "B", "A", "B"}, Answers.Texts)
        End Using
        SelectRows(Main, 1)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            Main.ActionstestenToolStripMenuItem1.PerformClick()
            Assert.Equal({"C", "D"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub RaisingTheEventOfADefinitionRunsAllDefinitionsOnIt()
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("A")), NewDefinition(RemoteID, 2, MsgBoxAction("B")), NewDefinition(RemoteID, 1, MsgBoxAction("C")))
        Dim Main = OpenMainForm()
        SelectRows(Main, 2)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            Main.cmdEreignisAuslösen.PerformClick()
            Assert.Equal({"A", "C"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub OneHandlerIsAddedToTheChosenDefinitions()
        AddDefinitions(NewDefinition(RemoteID, 0, MsgBoxAction("A")), NewDefinition(RemoteID, 1, MsgBoxAction("B")), NewDefinition(RemoteID, 2, MsgBoxAction("C")))
        Dim Main = OpenMainForm()
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmSelectDefinitions)(Sub(f)
                                                                                  f.cmdAll.PerformClick()
                                                                                  f.cmdNone.PerformClick()
                                                                                  f.lstDefs.SetItemChecked(0, True)
                                                                                  f.lstDefs.SetItemChecked(2, True)
                                                                                  f.OK_Button.PerformClick()
                                                                              End Sub),
                                 DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                           f.lstOutputHandlers.SelectedIndex = Index(f.lstOutputHandlers, 203)
                                                                           f.cmdUseOutputHandler.PerformClick()
                                                                           f.OK_Button.PerformClick()
                                                                       End Sub), DialogAnswerer.Click("OK"))
            Main.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem.PerformClick()
        End Using
        Assert.Equal({"1", Nothing, "1"}, DefinitionManager.Definitions.Select(Function(d) d.OutputHandler?.AdditionalInformation))
        Assert.Equal(203, DefinitionManager.Definitions(2).OutputHandler.PluginID)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
        ' Each definition alternates on its own.
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 0, "", ""))
            DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 2, "", ""))
            Assert.Equal({"A", "C"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub ActionsAreAddedAtTheStartOrTheEnd()
        AddDefinitions(NewDefinition(RemoteID, 0, MsgBoxAction("A")), NewDefinition(RemoteID, 1, MsgBoxAction("B")))
        Dim Main = OpenMainForm()
        For Each Answer In {"Yes", "No"}
            Using New DialogAnswerer(DialogAnswerer.Work(Of frmSelectDefinitions)(Sub(f)
                                                                                      f.lstDefs.SetItemChecked(0, True)
                                                                                      f.lstDefs.SetItemChecked(1, True)
                                                                                      f.OK_Button.PerformClick()
                                                                                  End Sub),
                                     DialogAnswerer.Work(Of frmDefinition)(Sub(f)
                                                                               f.lstActions.SelectedIndex = 4
                                                                               f.cmdActionHinzufügen.PerformClick()
                                                                               f.cmdActionHinzufügen.PerformClick()
                                                                               f.OK_Button.PerformClick()
                                                                           End Sub), DialogAnswerer.Type(Answer & "1"), DialogAnswerer.Type(Answer & "2"), DialogAnswerer.Click(Answer))
                Main.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem.PerformClick()
            End Using
        Next
        Assert.Equal({"Yes1", "Yes2", "A", "No1", "No2"}, DefinitionManager.Definitions(0).Output.Select(Function(a) a.AdditionalInformation))
        Assert.Equal({"Yes1", "Yes2", "B", "No1", "No2"}, DefinitionManager.Definitions(1).Output.Select(Function(a) a.AdditionalInformation))
        ' Each definition has its own actions: a change to one leaves the other as it was.
        DefinitionManager.Definitions(0).Output(0).AdditionalInformation = "geändert"
        DefinitionManager.Definitions(0).Output(4).AdditionalInformation = "geändert"
        Assert.Equal({"Yes1", "Yes2", "B", "No1", "No2"}, DefinitionManager.Definitions(1).Output.Select(Function(a) a.AdditionalInformation))
        Assert.Equal("Mehrere Aktionen", Main.lstDefinitions.Items(1).SubItems(1).Text)
        Assert.True(DefinitionManager.DefinitionListHasChanged)
    End Sub

    <Fact> Public Sub DefinitionsAreImportedWhenTheirPluginsArePresent()
        AddDefinitions(NewDefinition(RemoteID, 0, MsgBoxAction("A")))
        Dim Other = Path.Combine(Folder, "Andere.x10Rec")
        File.WriteAllText(Other, "<Definitions><Definition><Input PluginID=""2"" EventID=""5"" Description=""Fünf"" /><Output PluginID=""11"" ActionID=""4"" AdditionalInformation=""B"" Description=""b"" /></Definition>" &
                                 "<Definition><Input PluginID=""2"" EventID=""6"" Description=""Sechs"" /><Output PluginID=""99"" ActionID=""1"" Description=""fehlt"" /></Definition></Definitions>")
        Dim Main = OpenMainForm()
        Main.AusDateiImportierenToolStripMenuItem.PerformClick()
        Dim Import = Application.OpenForms.OfType(Of frmImportieren).Single()
        Import.txtFile.Text = Other
        Import.cmdÖffnen.PerformClick()
        Assert.Equal({"Fünf ==> b", "Sechs ==> fehlt"}, Import.lstDefinitionen.Items.Cast(Of String))
        Import.cmdAlle.PerformClick()
        Import.cmdKeine.PerformClick()
        Assert.Empty(Import.lstDefinitionen.CheckedItems)
        Import.cmdAlle.PerformClick()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            Import.cmdImport.PerformClick()
            Assert.Contains("""Sechs ==> fehlt"" kann nicht importiert werden", Answers.Texts(0))
        End Using
        Assert.Equal({0, 5}, DefinitionManager.Definitions.Select(Function(d) d.Input.EventID))
        AssertRowsMatch(Main)
    End Sub

    <Fact> Public Sub InformationPanelShowsAndChangesDescriptions()
        AddDefinitions(NewDefinition(RemoteID, 0, MsgBoxAction("A")))
        Dim Main = OpenMainForm()
        Main.ZusätzlicheInformationenAnzeigenToolStripMenuItem.PerformClick()
        Assert.False(Main.fraAddInfo.Visible)
        Assert.Equal("False", Settings.Setting("ZusInfVisible"))
        Main.ZusätzlicheInformationenAnzeigenToolStripMenuItem.PerformClick()
        Assert.True(Main.fraAddInfo.Visible)

        SelectRows(Main, 0)
        Assert.Equal("A", Main.lblOutAddInf.Text)
        Using New DialogAnswerer(DialogAnswerer.Type("Neues Ereignis"), DialogAnswerer.Type("Neue Aktion"))
            Main.cmdChangeInputDesc.PerformClick()
            Main.cmdChangeOutputDesc.PerformClick()
        End Using
        Assert.Equal("Neues Ereignis", DefinitionManager.Definitions(0).Input.Description)
        Assert.Equal({"Neues Ereignis", "Neue Aktion"}, {Main.lstDefinitions.Items(0).Text, Main.lstDefinitions.Items(0).SubItems(1).Text})
        Assert.Equal("Neues Ereignis", Main.lblInBeschreibung.Text)

        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("B")))
        Main.DefinitionslisteaktualisierenToolStripMenuItem.PerformClick()
        AssertRowsMatch(Main)
    End Sub
End Class
