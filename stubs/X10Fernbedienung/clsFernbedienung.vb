''' <summary>
''' Stand-in for the X10 remote-control device plugin (X10Fernbedienung.dll). There is no remote
''' receiver here: its options window shows the remote's keys, and each key pressed there is
''' handed to the host as the event of that key, so definitions on that key run.
''' </summary>
Public Class clsFernbedienung
    Implements IInput

    Private Shared ReadOnly Keys() As String = {"Power", "Play", "Stop", "Lauter", "Leiser", "Kanal +", "Kanal -", "OK"}
    Private Host As IHost
    Private OptionWindow As Form

    Public ReadOnly Property PluginID() As Integer Implements IPlugin.PluginID
        Get
            Return 2
        End Get
    End Property

    Public ReadOnly Property PluginName() As String Implements IPlugin.PluginName
        Get
            Return "X10 Fernbedienung"
        End Get
    End Property

    Public ReadOnly Property PluginType() As EnumPluginType Implements IPlugin.PluginType
        Get
            Return EnumPluginType.Input
        End Get
    End Property

    Public ReadOnly Property HasOptionWindow() As Boolean Implements IPlugin.HasOptionWindow
        Get
            Return True
        End Get
    End Property

    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IPlugin.LoadPlugin
        Host = mHost
    End Sub

    Public Sub UnloadPlugin() Implements IPlugin.UnloadPlugin
        If OptionWindow IsNot Nothing Then OptionWindow.Dispose()
    End Sub

    Public Function GetEventList() As String() Implements IInput.GetEventList
        Return Keys
    End Function

    Public Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean Implements IInput.CatchAddinfo
        TheEvent.Description = "Fernbedienung: Taste " & Keys(TheEvent.EventID)
        Return True
    End Function

    Public Sub EventLoadedToDefinitionList(ByRef TheEvent As StrucEvent) Implements IInput.EventLoadedToDefinitionList
    End Sub

    Public Sub DefinitionListCleared() Implements IInput.DefinitionListCleared
    End Sub

    ''' <summary>
    ''' Presses a key of the remote: the host runs the definitions on that key.
    ''' </summary>
    Public Sub PressKey(ByVal EventID As Integer)
        Host.EventRaised(New StrucEvent(PluginID, EventID, "", "Fernbedienung: Taste " & Keys(EventID)))
    End Sub

    ''' <summary>
    ''' A window with one button for each key of the remote.
    ''' </summary>
    Public Sub ShowOptions() Implements IPlugin.ShowOptions
        If OptionWindow Is Nothing OrElse OptionWindow.IsDisposed Then
            OptionWindow = New Form With {.Text = "X10 Fernbedienung", .FormBorderStyle = FormBorderStyle.FixedToolWindow, .ClientSize = New Size(250, 30 * ((Keys.Length + 1) \ 2) + 10)}
            For i As Integer = 0 To Keys.Length - 1
                Dim EventID As Integer = i
                Dim KeyButton As New Button With {.Text = Keys(i), .Name = "cmdKey" & i, .Bounds = New Rectangle(10 + 120 * (i Mod 2), 10 + 30 * (i \ 2), 110, 24)}
                AddHandler KeyButton.Click, Sub() PressKey(EventID)
                OptionWindow.Controls.Add(KeyButton)
            Next
        End If
        OptionWindow.Show()
        OptionWindow.Activate()
    End Sub
End Class
