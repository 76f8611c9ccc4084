''' <summary>
''' Was jedes Plugin können muss. Der X10Receiver.NET findet Plugins in Plugins\*.dll über diese
''' Schnittstellen und reicht ihnen in LoadPlugin seinen Host weiter.
''' </summary>
Public Interface IPlugin
    ReadOnly Property PluginID() As Integer
    ReadOnly Property PluginName() As String
    ReadOnly Property PluginType() As EnumPluginType
    ReadOnly Property HasOptionWindow() As Boolean
    Sub LoadPlugin(ByRef mHost As IHost)
    Sub ShowOptions()
    Sub UnloadPlugin()
End Interface

''' <summary>
''' Ein Plugin, das Ereignisse liefert. Die EventID eines Ereignisses ist seine Position in
''' GetEventList.
''' </summary>
Public Interface IInput
    Inherits IPlugin
    Function GetEventList() As String()
    Function CatchAddinfo(ByRef TheEvent As StrucEvent, ByVal IsEdit As Boolean) As Boolean
    Sub EventLoadedToDefinitionList(ByRef TheEvent As StrucEvent)
    Sub DefinitionListCleared()
End Interface

''' <summary>
''' Ein Plugin, das Actions ausführt. Die ActionID ist die Position in GetActionList.
''' </summary>
Public Interface IOutput
    Inherits IPlugin
    Function GetActionList() As String()
    Function CatchAddInfo(ByRef TheAction As StrucAction, ByVal IsEdit As Boolean) As Boolean
    Sub ExecuteAction(ByRef ActionID As Integer, ByRef AdditionalInformation As String)
End Interface

''' <summary>
''' Ein Plugin, das entscheidet, welche Actions einer Definition laufen. Gibt
''' DoHandlingForActions False zurück, führt der Host alle Actions selbst aus.
''' </summary>
Public Interface IOutputHandling
    Inherits IPlugin
    Function CatchAddinfo(ByRef TheHandler As StrucOutputHandler, ByVal IsEdit As Boolean) As Boolean
    Function DoHandlingForActions(ByVal Actions As clsActionCollection, ByRef AdditionalInformation As String) As Boolean
End Interface

''' <summary>
''' Der Host, den jedes Plugin in LoadPlugin erhält.
''' </summary>
Public Interface IHost
    Sub EventRaised(ByRef TheEvent As StrucEvent)
    Function GetVersion() As Version
    Function GetAdvancedController() As IAdvancedControlling
    Sub ExecuteSingleAction(ByRef TheAction As StrucAction)
    Sub RaiseActionCollection(ByRef TheActions As clsActionCollection)
End Interface

Public Interface IDefinitionControlling
    Sub AddLatestToList()
End Interface

''' <summary>
''' Weitergehende Steuerung des X10Receiver.NET durch Plugins.
''' </summary>
Public Interface IAdvancedControlling
    Inherits IDefinitionControlling
    Function GetDefinition(ByVal DefIndex As Integer) As StrucDefinition
    Function GetDefinitionList() As Collection(Of StrucDefinition)
    Sub UpdateDefinitionList()
    Sub UpdateSingleDefInList(ByVal DefIndex As Integer)
    Sub SaveDefinitionList()
    Sub SaveDefinitionListAndAsk()
    Sub CheckDefinitionListHasChanged()
    Sub ShowAddDefDialog()
    Function AddDefinition(ByRef TheDef As StrucDefinition, ByVal ActivateItInList As Boolean) As Integer
    Function GetDefinitionWithoutInput() As StrucDefinition
    Sub ShowEditDefinitionDialog(ByVal DefIndex As Integer)
    Function GetOutputHandlerOnly(ByVal DefaultHandler As StrucOutputHandler) As StrucDefinition
    Function GetOutputHandlerOnly() As StrucDefinition
    Function GetInactiveDefinition(ByVal Index As Integer) As StrucDefinition
    Function GetInactiveDefinitionList() As Collection(Of StrucDefinition)
    Function GetInputPluginList() As InputPluginCollection
    Function GetOutputPluginList() As OutputPluginCollection
    Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean
    Function PluginExists(ByVal PluginID As Integer) As Boolean
    Function GetPlugin(ByVal PluginID As Integer) As IPlugin
    Function GetPluginList() As PluginCollection
    Function GetOutputHandlingPluginList() As OutputHandlingPluginCollection
    Function GetAppPath() As String
    Sub OpenDefinitionList(ByVal DefPath As String)
    Sub SaveIfNeeded()
    Sub SaveIfNeededAndAsk()
    Function GetSettingsFolder() As String
    Sub ActionAusführungAbbrechen()
    Sub SelectDefInList(ByVal Index As Integer)
    Function GetMainWindowsHandle() As IntPtr
    Function GetMainWindow() As Form
    Function GetSetting(ByVal SettingName As String) As String
    Function GetSettingWithDefault(ByVal SettingName As String, ByVal DefaultValue As String) As String
    Sub RaiseError(ByVal Ex As Exception, ByVal AddInf As String)
    Sub SaveSetting(ByVal SettingName As String, ByVal SettingValue As String)
    ReadOnly Property InstanceID() As Integer
    Sub DoEvents()
    Function Invoke(ByVal method As [Delegate]) As Object
    Function Invoke(ByVal method As [Delegate], ByVal ParamArray args() As Object) As Object
    Sub HideMainWindow()
    Sub ShowHideMainWindow()
    Sub ShowMainWindow()
End Interface

''' <summary>
''' Ein Eintrag einer Pluginliste: ein geladenes Plugin oder nur seine Informationen.
''' </summary>
Public Interface IPluginInList
    ReadOnly Property PluginID() As Integer
    ReadOnly Property Plugin() As IPlugin
    ReadOnly Property HasOptionWindow() As Boolean
    ReadOnly Property PluginType() As EnumPluginType
    ReadOnly Property PluginIsAvailable() As Boolean
    ReadOnly Property PluginName() As String
End Interface

''' <summary>
''' Eine Infoanzeige. Die aktuelle steht in modInfo.Info; ein Plugin darf seine eigene einsetzen.
''' </summary>
Public Interface IInfo
    Sub Show(ByVal Wichtigkeit As EnumInfowichtigkeit, ByVal Text As String)
    Sub ShowOptions()
    Sub InfoAusblenden()
    Sub Destroy()
    Property InfoWichtigkeit() As EnumInfowichtigkeit
End Interface

Public Delegate Sub SimpleDelegate()
