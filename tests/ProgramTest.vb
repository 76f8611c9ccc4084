<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test runs the program's own code on a fresh temporary program and settings folder whose
''' Plugins folder holds the remote-control stand-in plugin, with the hosts and plugins loaded as
''' Main loads them, and an empty definition list.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly Folder As String = Path.Combine(Path.GetTempPath, "x10test-" & Guid.NewGuid.ToString("N"))
    Protected Shared ReadOnly AppFolder As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../bin/app"))
    Protected Const RemoteID As Integer = 2

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Folder, "Plugins"))
        File.Copy(Path.Combine(AppFolder, "Plugins/X10Fernbedienung.dll"), Path.Combine(Folder, "Plugins/X10Fernbedienung.dll"))
        ProgramManagment.ProgramFolder = Folder
        ProgramManagment.SettingsFolder = Folder
        ProgramManagment.LogFile = Folder & "\x10.log"
        Settings = New clsSettingsManager(Folder & "\Settings.xml")
        Settings.Setting("FadeMainForm") = "False"
        Info = New frmStandardInfo
        PluginManager.AvailableDeactPlugins.Clear()
        DefinitionManager.Definitions.Clear()
        DefinitionManager.InactiveDefinitions.Clear()
        DefinitionManager.DefinitionListHasChanged = False
        DefinitionManager.AusführungAbbrechen = False
        DefinitionManager.ActiveDefinitionList = Folder & "\Definitionen.x10Rec"
        DefinitionManager.CreateDefinitionList(DefinitionManager.ActiveDefinitionList)
        Initializehosts()
        Assert.True(LoadPlugins())
    End Sub

    ''' <summary>An output handler that leaves the actions to the host.</summary>
    Protected Class DecliningHandler
        Implements IOutputHandling
        Public ReadOnly Property PluginID As Integer = 300 Implements IPlugin.PluginID
        Public ReadOnly Property PluginName As String = "Ablehnend" Implements IPlugin.PluginName
        Public ReadOnly Property PluginType As EnumPluginType = EnumPluginType.OutputHandling Implements IPlugin.PluginType
        Public ReadOnly Property HasOptionWindow As Boolean Implements IPlugin.HasOptionWindow
        Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        End Sub
        Public Sub ShowOptions() Implements IPlugin.ShowOptions
        End Sub
        Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
        End Sub
        Public Function CatchAddinfo(ByRef TheHandler As StrucOutputHandler, IsEdit As Boolean) As Boolean Implements IOutputHandling.CatchAddinfo
            Return True
        End Function
        Public Function DoHandlingForActions(Actions As clsActionCollection, ByRef AdditionalInformation As String) As Boolean Implements IOutputHandling.DoHandlingForActions
            AdditionalInformation = "gesehen"
            Return False
        End Function
    End Class

    ''' <summary>A definition: event EventID of input plugin InputID runs the given actions.</summary>
    Protected Shared Function NewDefinition(ByVal InputID As Integer, ByVal EventID As Integer, ByVal ParamArray Actions() As StrucAction) As StrucDefinition
        Dim Def As New StrucDefinition
        Def.Input = New StrucEvent(InputID, EventID, "", "Ereignis " & EventID)
        Def.Output = New clsActionCollection
        For Each TheAction In Actions
            Def.Output.Add(TheAction)
        Next
        Return Def
    End Function

    ''' <summary>The built-in action "MsgBox anzeigen" (4) with this text.</summary>
    Protected Shared Function MsgBoxAction(ByVal Text As String) As StrucAction
        Return New StrucAction With {.PluginID = 11, .ActionID = 4, .AdditionalInformation = Text, .Description = "MsgBox: " & Text}
    End Function

    ''' <summary>Adds the definitions as the program does when they are loaded.</summary>
    Protected Shared Sub AddDefinitions(ByVal ParamArray Defs() As StrucDefinition)
        For Each Def In Defs
            DefinitionManager.Definitions.Add(Def)
            PluginManager.InputPlugins(Def.Input.PluginID).EventLoadedToDefinitionList(Def.Input)
        Next
    End Sub

    ''' <summary>Marks the start as finished, as Main does before its message loop.</summary>
    Protected Shared Sub MarkStarted(Optional ByVal Started As Boolean = True)
        GetType(ProgramManagment).GetField("Inited", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Started)
    End Sub

    ''' <summary>Opens the main window as ShowMainForm does.</summary>
    Protected Shared Function OpenMainForm() As frmMain
        ProgramManagment.MainForm = New frmMain
        ProgramManagment.MainForm.Show()
        Return ProgramManagment.MainForm
    End Function

    ''' <summary>Lets the program's timers run until the condition holds (at most ten seconds).</summary>
    Protected Shared Sub WaitFor(ByVal Condition As Func(Of Boolean))
        Dim Timeout = Now.AddSeconds(10)
        While Not Condition() AndAlso Now < Timeout
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Assert.True(Condition())
    End Sub

    ''' <summary>
    ''' Runs a job that ends the program (Application.Exit) and takes off the quit message it
    ''' leaves, so that it does not end the dialogs of later tests.
    ''' </summary>
    Protected Shared Sub RunAndEnd(ByVal Job As Action)
        Try
            Job()
        Finally
            Application.DoEvents()
        End Try
    End Sub

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        MarkStarted(False)
        If ProgramManagment.MainForm IsNot Nothing Then ProgramManagment.MainFormHasClosed()
        For Each Open As Form In Application.OpenForms.Cast(Of Form).ToArray
            Open.Dispose()
        Next
        UnloadPlugins()
        If Info IsNot Nothing Then Info.Destroy()
        Directory.Delete(Folder, True)
    End Sub
End Class
