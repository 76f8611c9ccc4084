Imports X10Interfaces

''' <summary>
''' Input plugin with two events, program start (ID 0) and definition-list load (ID 1), that passes
''' an event to the host only when a loaded definition uses it.
''' </summary>
Public Class clsX10ReceiverInput
    Implements IInput

    ''' <summary>
    ''' Holds one flag for each event ID, at indexes 0 and 1, matching the two names from
    ''' GetEventList. A flag is set when a definition with that ID is loaded and cleared when the
    ''' list is cleared.
    ''' </summary>
    Private EventIsNeeded(1) As Boolean
    Private Const MyPluginID As Integer = 1

    Public Sub DefinitionListCleared() Implements IInput.DefinitionListCleared
        For i As Integer = 0 To EventIsNeeded.Length - 1
            EventIsNeeded(i) = False
        Next
    End Sub

    ''' <summary>
    ''' Sets the event's Description from its ID instead of collecting extra input. IDs other than 0
    ''' and 1 keep their description, and every event returns True.
    ''' </summary>
    Public Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean Implements IInput.CatchAddinfo
        'As we do not need AddInfo, we simply reset it to our own available info'
        Select Case TheEvent.EventID
            Case 0
                TheEvent.Description = "X10Receiver.NET wird gestartet"
            Case 1
                TheEvent.Description = "Diese Definitionsliste wird geladen"
        End Select
        Return True
    End Function

    Public Sub EventLoadedToDefinitionList(ByRef TheEvent As StrucEvent) Implements IInput.EventLoadedToDefinitionList
        ' The ID indexes the two-element flag array directly, so an ID outside 0 to 1 throws.
        EventIsNeeded(TheEvent.EventID) = True
    End Sub

    Public Function GetEventList() As String() Implements X10Interfaces.IInput.GetEventList
        Return New String() {"Programmstart", _
                             "Definitionsliste wird geladen"}
    End Function

    Public ReadOnly Property HasOptionWindow() As Boolean Implements IInput.HasOptionWindow
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property PluginID() As Integer Implements IInput.PluginID
        Get
            Return MyPluginID
        End Get
    End Property

    Public ReadOnly Property PluginName() As String Implements IInput.PluginName
        Get
            Return "X10Receiver.NET Input"
        End Get
    End Property

    Public ReadOnly Property PluginType() As EnumPluginType Implements IInput.PluginType
        Get
            Return EnumPluginType.Input
        End Get
    End Property

    Public Sub LoadPlugin(ByRef mHost As IHost) Implements IInput.LoadPlugin

    End Sub

    Public Sub ShowOptions() Implements IInput.ShowOptions

    End Sub

    Public Sub UnloadPlugin() Implements IInput.UnloadPlugin

    End Sub

    ''' <summary>
    ''' The host is notified only if a loaded definition needs this ID, so nothing is raised while
    ''' the definition list is empty. Number must be 0 or 1.
    ''' </summary>
    Public Sub EventIsRaised(ByVal Number As Integer)
        If EventIsNeeded(Number) = True Then
            PluginManager.TheHost.EventRaised( _
                     New StrucEvent(MyPluginID, Number, "", CStr(True)))

        End If
    End Sub

    ''' <summary>
    ''' Fills the implicit return variable named after the function, so the information matches the
    ''' instance properties without creating an instance.
    ''' </summary>
    Public Shared Function GetPluginInformation() As X10Interfaces.StrucPluginInformation
        GetPluginInformation.HasOptionWindow = False
        GetPluginInformation.PluginID = MyPluginID
        GetPluginInformation.PluginName = "X10Receiver.NET Input"
        GetPluginInformation.PluginType = EnumPluginType.Input
    End Function
End Class
