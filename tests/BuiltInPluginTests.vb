''' <summary>
''' The program's own plugins: the input plugin's events, the actions of the output plugin and the
''' Abwechselnd output handler, and the rules RaiseAnEvent and ExecuteActions rest on.
''' </summary>
Public Class BuiltInPluginTests
    Inherits ProgramTest

    ''' <summary>
    ''' Every StrucAction below with PluginID 11 belongs to this plugin, and Execute runs its action
    ''' numbers directly.
    ''' </summary>
    Private ReadOnly Output As IOutput = PluginManager.OutputPlugins(11)

    ''' <summary>
    ''' Runs an action without any definition or event, so only the action's own effect is checked;
    ''' AdditionalInformation stays empty for actions that take none.
    ''' </summary>
    Private Sub Execute(ByVal ActionID As Integer, Optional ByVal AdditionalInformation As String = "")
        Output.ExecuteAction(ActionID, AdditionalInformation)
    End Sub

    <Fact> Public Sub ListLoadedEventRunsTheDefinitionsOfTheNewList()
        ' The list holds one definition on event 1 of input plugin 1, with action 4 carrying the
        ' text geladen. The one message after loading shows that loading a list raises that event
        ' and runs the definitions of the list just loaded.
        File.WriteAllText(DefinitionManager.ActiveDefinitionList, "<Definitions><Definition><Input PluginID=""1"" EventID=""1"" /><Output PluginID=""11"" ActionID=""4"" AdditionalInformation=""geladen"" /></Definition></Definitions>")
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            DefinitionManager.LoadDefinitionList(DefinitionManager.ActiveDefinitionList)
            Assert.Equal({"geladen"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub AbwechselndRunsTheFirstAndTheSecondActionInTurn()
        ' Both actions show a message; handler 203 is attached and set up through its
        ' CatchAddinfo, with one OK click answering its dialog.
        Dim Def = NewDefinition(RemoteID, 1, MsgBoxAction("erste"), MsgBoxAction("zweite"))
        Using New DialogAnswerer(DialogAnswerer.Click("OK"))
            Def.OutputHandler = New StrucOutputHandler With {.PluginID = 203}
            Assert.True(PluginManager.OutputHandlingPlugins(203).CatchAddinfo(Def.OutputHandler, False))
        End Using
        AddDefinitions(Def)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            ' Three events on one definition give erste, zweite, erste: each event runs one action
            ' in turn, and after the second action the turn goes back to the first.
            For Round As Integer = 1 To 3
                DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 1, "", ""))
            Next
            Assert.Equal({"erste", "zweite", "erste"}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub OpeningAnotherListStopsTheRemainingDefinitions()
        File.WriteAllText(Path.Combine(Folder, "Andere.x10Rec"), "<Definitions />")
        ' Action 1 of plugin 11 opens the given list; the second definition waits on the same
        ' event.
        AddDefinitions(NewDefinition(RemoteID, 1, New StrucAction With {.PluginID = 11, .ActionID = 1, .AdditionalInformation = Path.Combine(Folder, "Andere.x10Rec")}),
                       NewDefinition(RemoteID, 1, MsgBoxAction("danach")))
        ' No answers are prepared, and the asserts find the new empty list active, so the second
        ' definition and its message danach never run; AusführungAbbrechen is false again
        ' afterwards.
        Using Answers As New DialogAnswerer()
            DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 1, "", ""))
        End Using
        Assert.Equal(Path.Combine(Folder, "Andere.x10Rec"), DefinitionManager.ActiveDefinitionList)
        Assert.Empty(DefinitionManager.Definitions)
        Assert.False(DefinitionManager.AusführungAbbrechen)
    End Sub

    <Fact> Public Sub MissingPluginIsReportedAndTheOtherActionsRun()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            ' An action of plugin 99, which no plugin has, is reported by a message, and the next
            ' action weiter still runs.
            DefinitionManager.ExecuteActions(NewDefinition(RemoteID, 1, New StrucAction With {.PluginID = 99}, MsgBoxAction("weiter")).Output)
            Assert.Equal({"Das Plugin mit der ID 99 konnte nicht geladen werden.", "weiter"}, Answers.Texts)
        End Using
        Dim Orphan = NewDefinition(RemoteID, 1, MsgBoxAction("nie"))
        ' Handler 98 cannot be found either: only its report appears, and the definition's action
        ' nie does not run.
        Orphan.OutputHandler = New StrucOutputHandler With {.PluginID = 98}
        AddDefinitions(Orphan)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 1, "", ""))
            Assert.Equal({"Das Plugin mit der ID 98 konnte nicht geladen werden."}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub HandlerThatDeclinesLetsAllActionsRun()
        ' Def names handler 300. Afterwards A and B run in order and its AdditionalInformation
        ' reads gesehen, so the handler received the record yet all actions still ran.
        PluginManager.OutputHandlingPlugins.Add(New DecliningHandler)
        Dim Def = NewDefinition(RemoteID, 1, MsgBoxAction("A"), MsgBoxAction("B"))
        Def.OutputHandler = New StrucOutputHandler With {.PluginID = 300}
        AddDefinitions(Def)
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"), DialogAnswerer.Click("OK"))
            DefinitionManager.RaiseAnEvent(New StrucEvent(RemoteID, 1, "", ""))
            Assert.Equal({"A", "B"}, Answers.Texts)
        End Using
        Assert.Equal("gesehen", Def.OutputHandler.AdditionalInformation)
    End Sub

    <Fact> Public Sub ActionsOnTheListTheWindowAndTheInfoDisplay()
        MarkStarted()
        AddDefinitions(NewDefinition(RemoteID, 1, MsgBoxAction("A")))
        ' The list is marked as changed before action 0 saves it; the saved file then holds event
        ' 1 of the definition added here.
        DefinitionManager.DefinitionListHasChanged = True
        Execute(0)
        Assert.Contains("EventID=""1""", File.ReadAllText(DefinitionManager.ActiveDefinitionList))
        Dim Display = CType(Info, frmStandardInfo)
        Assert.Equal({"True", "Die Definitionsliste wurde gespeichert"}, {CStr(Display.Visible), Display.lblText.Text})
        ' Action 17 hides the info display, 5 shows its text, and 19 disposes it; Info afterwards
        ' is again a frmStandardInfo.
        Execute(17)
        Assert.False(Display.Visible)
        Execute(5, "Meldung")
        Assert.Equal({"True", "Meldung"}, {CStr(Display.Visible), Display.lblText.Text})
        Execute(19)
        Assert.True(Display.IsDisposed)
        Assert.IsType(Of frmStandardInfo)(Info)

        ' Actions 6 and 8 show the main window, 7 hides it, and 10 hides its additional info.
        Execute(6)
        Dim Main = ProgramManagment.MainForm
        Assert.True(Main.Visible)
        Execute(7)
        Assert.False(Main.Visible)
        Execute(8)
        Assert.True(Main.Visible)
        Execute(10)
        Assert.False(Main.ZusInfVisible)
    End Sub

    <Fact> Public Sub ActionsWithDialogs()
        Dim Level As New StrucAction With {.PluginID = 11, .ActionID = 14}
        ' Action 14 opens frmInfowichtigkeit; choosing optFehler and OK stores the threshold in
        ' AdditionalInformation, and executing the action applies it as NurFehler.
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmInfowichtigkeit)(Sub(f)
                                                                                f.optFehler.Checked = True
                                                                                f.OK_Button.PerformClick()
                                                                            End Sub))
            Assert.True(Output.CatchAddInfo(Level, False))
        End Using
        Execute(Level.ActionID, Level.AdditionalInformation)
        Assert.Equal(EnumInfowichtigkeit.NurFehler, Info.InfoWichtigkeit)

        Dim Message As New StrucAction With {.PluginID = 11, .ActionID = 4}
        ' Action 4 with empty typed text is refused: CatchAddInfo returns False.
        Using New DialogAnswerer(DialogAnswerer.Type(""))
            Assert.False(Output.CatchAddInfo(Message, False))
        End Using
        Dim Plain As New StrucAction With {.PluginID = 11, .ActionID = 15}
        ' Action 15 needs no input and only gets its description.
        Assert.True(Output.CatchAddInfo(Plain, False))
        Assert.Equal("RAM-Verbrauch minimieren", Plain.Description)

        ' The list path is quoted, so that a path with spaces reaches the second instance whole.
        Dim List = Path.Combine(Folder, "mit Leerzeichen.x10Rec")
        File.WriteAllText(List, "<Definitions />")
        Dim Second As New StrucAction With {.PluginID = 11, .ActionID = 21}
        ' Action 21 asks twice, for a number and for a list, and joins them as 3 followed by the
        ' quoted path.
        Using New DialogAnswerer(DialogAnswerer.Type("3"), DialogAnswerer.Type(List))
            Assert.True(Output.CatchAddInfo(Second, False))
        End Using
        Assert.Equal("3 """ & List & """", Second.AdditionalInformation)

        ' Action 13 shows frmAbout, whose title is the only text collected.
        Using Answers As New DialogAnswerer(DialogAnswerer.Work(Of frmAbout)(Sub(f) f.OK_Button.PerformClick()))
            Execute(13)
            Assert.Equal("Über X10Receiver.NET", Answers.Texts.Single())
        End Using
    End Sub
End Class
