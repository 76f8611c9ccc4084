''' <summary>
''' Ein unsichtbares Fenster mit dem Titel aus Initialisieren, über das eine zweite Kopie des
''' Programms Nachrichten schickt. Jede Nachricht an das Fenster wird als MessageReceived gemeldet.
''' Über Instance laufen außerdem Invoke und BeginInvoke auf dem GUI-Thread.
''' </summary>
Public Class clsSendmessageReceiver
    Inherits Form

    Public Shared Event MessageReceived(ByRef m As Message)

    Public Shared Instance As clsSendmessageReceiver

    Public Shared Sub Initialisieren(ByVal Title As String)
        Instance = New clsSendmessageReceiver
        Instance.Text = Title
        Instance.ShowInTaskbar = False
        Instance.CreateHandle()
    End Sub

    Public Shared ReadOnly Property hWnd() As IntPtr
        Get
            Return Instance.Handle
        End Get
    End Property

    Public Shared Sub DestroyWindow()
        If Instance Is Nothing Then Exit Sub
        Instance.Dispose()
        Instance = Nothing
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        RaiseEvent MessageReceived(m)
        MyBase.WndProc(m)
    End Sub
End Class
