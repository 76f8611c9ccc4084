''' <summary>
''' Ein Ereignis eines InputPlugins. Mit DontCompareAddInfo passt es auf jede AdditionalInformation.
''' </summary>
Public Class StrucEvent
    Public PluginID As Integer
    Public EventID As Integer
    Public AdditionalInformation As String = ""
    Public Description As String = ""
    Public DontCompareAddInfo As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal PluginID As Integer, ByVal EventID As Integer, ByVal AdditionalInformation As String, ByVal Description As String)
        Me.New(PluginID, EventID, AdditionalInformation, Description, False)
    End Sub

    Public Sub New(ByVal PluginID As Integer, ByVal EventID As Integer, ByVal AdditionalInformation As String, ByVal Description As String, ByVal DontCompareAddInfo As Boolean)
        Me.PluginID = PluginID
        Me.EventID = EventID
        Me.AdditionalInformation = AdditionalInformation
        Me.Description = Description
        Me.DontCompareAddInfo = DontCompareAddInfo
    End Sub
End Class

''' <summary>
''' Eine Action eines OutputPlugins.
''' </summary>
Public Class StrucAction
    Public PluginID As Integer
    Public ActionID As Integer
    Public AdditionalInformation As String = ""
    Public Description As String = ""

    Public Function Clone() As StrucAction
        Return CType(MemberwiseClone(), StrucAction)
    End Function
End Class

Public Class StrucOutputHandler
    Public PluginID As Integer
    Public AdditionalInformation As String = ""
End Class

Public Class clsActionCollection
    Inherits Collection(Of StrucAction)
End Class

''' <summary>
''' Eine Definition: ein Ereignis (Input), die Actions (Output) und optional ein OutputHandler.
''' </summary>
Public Class StrucDefinition
    Public Input As StrucEvent
    Public Output As clsActionCollection
    Public OutputHandler As StrucOutputHandler

    ''' <summary>
    ''' Kopiert Input, jede Action und den OutputHandler, so dass Änderungen an der Kopie das
    ''' Original nicht berühren.
    ''' </summary>
    Public Function Clone() As StrucDefinition
        Dim Copy As New StrucDefinition
        If Input IsNot Nothing Then Copy.Input = New StrucEvent(Input.PluginID, Input.EventID, Input.AdditionalInformation, Input.Description, Input.DontCompareAddInfo)
        If Output IsNot Nothing Then
            Copy.Output = New clsActionCollection
            For Each TheAction As StrucAction In Output
                Copy.Output.Add(TheAction.Clone)
            Next
        End If
        If OutputHandler IsNot Nothing Then
            Copy.OutputHandler = New StrucOutputHandler
            Copy.OutputHandler.PluginID = OutputHandler.PluginID
            Copy.OutputHandler.AdditionalInformation = OutputHandler.AdditionalInformation
        End If
        Return Copy
    End Function
End Class

''' <summary>
''' Die Angaben eines Plugins, ohne dass es geladen sein muss.
''' </summary>
Public Structure StrucPluginInformation
    Public PluginID As Integer
    Public PluginName As String
    Public PluginType As EnumPluginType
    Public HasOptionWindow As Boolean

    Public Shared Function GetInfo(ByVal Plugin As IPlugin) As StrucPluginInformation
        Dim Info As StrucPluginInformation
        Info.PluginID = Plugin.PluginID
        Info.PluginName = Plugin.PluginName
        Info.PluginType = Plugin.PluginType
        Info.HasOptionWindow = Plugin.HasOptionWindow
        Return Info
    End Function
End Structure

''' <summary>
''' Plugins nach PluginID. Item mit einer unbekannten ID wirft eine KeyNotFoundException.
''' </summary>
Public Class PluginKeyedCollection(Of T As IPlugin)
    Inherits KeyedCollection(Of Integer, T)

    Protected Overrides Function GetKeyForItem(ByVal item As T) As Integer
        Return item.PluginID
    End Function
End Class

Public Class PluginCollection
    Inherits PluginKeyedCollection(Of IPlugin)
End Class

Public Class InputPluginCollection
    Inherits PluginKeyedCollection(Of IInput)
End Class

Public Class OutputPluginCollection
    Inherits PluginKeyedCollection(Of IOutput)
End Class

Public Class OutputHandlingPluginCollection
    Inherits PluginKeyedCollection(Of IOutputHandling)
End Class
