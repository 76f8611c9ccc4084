''' <summary>
''' Was der X10Receiver.NET und seine Plugins gemeinsam benutzen.
''' </summary>
Public Module modExchange
    ''' <summary>
    ''' Die Einstellungen des laufenden X10Receiver.NET.
    ''' </summary>
    Public Settings As clsSettingsManager

    ''' <summary>
    ''' Stellt die Frage und übergibt die Antwort des Benutzers an Callback.
    ''' </summary>
    Public Sub GetMsgBox(ByVal Text As String, ByVal Title As String, ByVal Buttons As MessageBoxButtons, ByVal Icon As MessageBoxIcon, ByVal Callback As Action(Of MsgBoxResult))
        Callback(CType(MessageBox.Show(Text, Title, Buttons, Icon), MsgBoxResult))
    End Sub
End Module
