''' <summary>
''' Ein Plugin in der Liste zur Verwendung in Definitionen
''' </summary>
Public Class PluginNameInList
    Inherits PluginInList
    ''' <summary>
    ''' Takes its information from the plugin instance just as the base class does.
    ''' </summary>
    Public Sub New(ByVal ThePlugin As X10Interfaces.IPlugin)
        MyBase.New(ThePlugin)

    End Sub

    ''' <summary>
    ''' Gives only the name, with no type or ID, so two plugins with the same name show up as the
    ''' same text in a list.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return TheInfo.PluginName
    End Function
End Class

''' <summary>
''' Holds plugin information together with an optional live plugin instance, which is the one passed
''' to the second constructor.
''' </summary>
Public Class PluginInList
    Implements X10Interfaces.IPluginInList

    ''' <summary>
    ''' Used when only stored information exists; mPlugin stays Nothing, so Plugin returns Nothing
    ''' and PluginIsAvailable returns False.
    ''' </summary>
    Public Sub New(ByVal xTheInfo As X10Interfaces.StrucPluginInformation)
        TheInfo = xTheInfo
    End Sub

    ''' <summary>
    ''' Name, ID, type and option-window flag all come from GetInfo on this instance and are kept in
    ''' TheInfo.
    ''' </summary>
    Public Sub New(ByVal ThePlugin As X10Interfaces.IPlugin)
        mPlugin = ThePlugin
        TheInfo = X10Interfaces.StrucPluginInformation.GetInfo(ThePlugin)
    End Sub
    Protected TheInfo As X10Interfaces.StrucPluginInformation
    Protected mPlugin As X10Interfaces.IPlugin

    ''' <summary>
    ''' Builds "Name - Type ID". For example, an Input plugin named Foo with ID 3 gives "Foo - Input
    ''' 3", while NoType leaves out the type word and gives "Foo - 3".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim n As String
        Select Case TheInfo.PluginType
            Case X10Interfaces.EnumPluginType.Input
                n = TheInfo.PluginName & " - Input " & TheInfo.PluginID
            Case X10Interfaces.EnumPluginType.Output
                n = TheInfo.PluginName & " - Output " & TheInfo.PluginID
            Case X10Interfaces.EnumPluginType.OutHandler
                n = TheInfo.PluginName & " - OutHandler " & TheInfo.PluginID
            Case X10Interfaces.EnumPluginType.SimplePlugin
                n = TheInfo.PluginName & " - SimplePlugin " & TheInfo.PluginID
            Case X10Interfaces.EnumPluginType.NoType
                n = TheInfo.PluginName & " - " & TheInfo.PluginID

            ' Any type value not listed above, including combined flag values, is labelled
            ' KombinationsPlugin.
            Case Else
                n = TheInfo.PluginName & " - KombinationsPlugin " & TheInfo.PluginID
        End Select
        Return n
    End Function

    ReadOnly Property PluginID() As Integer Implements X10Interfaces.IPluginInList.PluginID
        Get
            Return TheInfo.PluginID
        End Get
    End Property

    ReadOnly Property Plugin() As X10Interfaces.IPlugin Implements X10Interfaces.IPluginInList.Plugin
        Get
            Return mPlugin
        End Get
    End Property

    ReadOnly Property HasOptionWindow() As Boolean Implements X10Interfaces.IPluginInList.HasOptionWindow
        Get
            Return TheInfo.HasOptionWindow
        End Get
    End Property

    ReadOnly Property PluginType() As X10Interfaces.EnumPluginType Implements X10Interfaces.IPluginInList.PluginType
        Get
            Return TheInfo.PluginType
        End Get
    End Property


    ''' <summary>
    ''' Only the constructor that takes a plugin sets mPlugin, so entries built from bare
    ''' information are reported as unavailable.
    ''' </summary>
    ReadOnly Property PluginIsAvailable() As Boolean Implements X10Interfaces.IPluginInList.PluginIsAvailable
        Get
            Return Not (mPlugin Is Nothing)
        End Get
    End Property

    ReadOnly Property PluginName() As String Implements X10Interfaces.IPluginInList.PluginName
        Get
            Return TheInfo.PluginName
        End Get
    End Property

End Class
