' Turns successive calls into a strict alternation between two outcomes. The alternation rests on
' one state string that holds either "1" or "2". GetAddInfo seeds that state with "1". Each
' GetABValue call reads the state, flips it and returns True only when it was "2".
Imports X10Interfaces
''' <summary>
''' Gibt abwechselnd A und B zurück
''' </summary>
Public Class clsOutHandlerAbwechselnd
    Inherits clsABOutputHandler

    ''' <summary>
    ''' Any state other than "2", including empty or Nothing, counts as "1": it returns False and
    ''' stores "2". Starting from "1", the calls yield False, True, False, True.
    ''' </summary>
    Protected Overrides Function GetABValue(ByRef ForAddInfo As String) As Boolean
        If ForAddInfo = "2" Then
            ForAddInfo = "1"
            Return True
        Else
            ForAddInfo = "2"
            Return False
        End If
    End Function
    ''' <summary>
    ''' DefaultValue is ignored, so every new instance starts at "1".
    ''' </summary>
    Protected Overrides Function GetAddInfo(ByVal DefaultValue As String) As String
        Return "1"
    End Function

    Protected Overrides Function GetEventDescA() As String
        Return "Jedes erste Mal Ausführen"
    End Function

    Protected Overrides Function GetEventDescB() As String
        Return "Jedes zweite Mal Ausführen"
    End Function
    Public Overrides ReadOnly Property PluginID() As Integer
        Get
            Return 203
        End Get
    End Property

    Public Overrides ReadOnly Property PluginName() As String
        Get
            Return "Abwechselnd"
        End Get
    End Property

    ''' <summary>
    ''' Shadows hides the base version so this shared metadata can be read without an instance; 203
    ''' and "Abwechselnd" must match the instance properties.
    ''' </summary>
    Public Shared Shadows Function GetPluginInformation() As StrucPluginInformation
        Dim returnV As StrucPluginInformation
        returnV.HasOptionWindow = False
        returnV.PluginID = 203
        returnV.PluginName = "Abwechselnd"
        returnV.PluginType = EnumPluginType.Logik
        Return returnV
    End Function

End Class
