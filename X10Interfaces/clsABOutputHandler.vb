''' <summary>
''' Ein OutputHandler, der bei jedem Auslösen zwischen der ersten Action (A) und der zweiten
''' Action (B) wählt. Abgeleitete Klassen entscheiden in GetABValue; ihr Zustand liegt in der
''' AdditionalInformation des OutputHandlers.
''' </summary>
Public MustInherit Class clsABOutputHandler
    Implements IOutputHandling

    Protected Host As IHost

    ''' <summary>
    ''' False wählt A (die erste Action), True wählt B (die zweite).
    ''' </summary>
    Protected MustOverride Function GetABValue(ByRef ForAddInfo As String) As Boolean
    ''' <summary>
    ''' Der Anfangszustand für die AdditionalInformation des OutputHandlers.
    ''' </summary>
    Protected MustOverride Function GetAddInfo(ByVal DefaultValue As String) As String
    Protected MustOverride Function GetEventDescA() As String
    Protected MustOverride Function GetEventDescB() As String

    Public MustOverride ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID
    Public MustOverride ReadOnly Property PluginName() As String Implements IPlugin.PluginName

    Public Overridable ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.Logik
        End Get
    End Property

    Public ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return False
        End Get
    End Property

    Public Function CatchAddinfo(ByRef TheHandler As StrucOutputHandler, ByVal IsEdit As Boolean) As Boolean Implements IOutputHandling.CatchAddinfo
        TheHandler.AdditionalInformation = GetAddInfo(TheHandler.AdditionalInformation)
        MessageBox.Show("Die erste Action der Definition wird """ & GetEventDescA() & """, die zweite """ & GetEventDescB() & """.", PluginName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return True
    End Function

    Public Function DoHandlingForActions(ByVal Actions As clsActionCollection, ByRef AdditionalInformation As String) As Boolean Implements IOutputHandling.DoHandlingForActions
        Dim Index As Integer = If(GetABValue(AdditionalInformation), 1, 0)
        If Index < Actions.Count Then Host.ExecuteSingleAction(Actions(Index))
        Return True
    End Function

    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        Host = mHost
    End Sub

    Public Sub ShowOptions() Implements IPlugin.ShowOptions
    End Sub

    Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
    End Sub
End Class
