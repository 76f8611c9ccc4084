Imports X10Interfaces

''' <summary>
''' The standard info display: a small window in the lower right corner that shows a message when
''' its level reaches the chosen threshold (InfoWichtigkeit, kept in the settings).
''' </summary>
Public Class frmStandardInfo
    Implements IInfo

    Public Overloads Sub Show(ByVal Wichtigkeit As EnumInfowichtigkeit, ByVal Text As String) Implements IInfo.Show
        If Wichtigkeit < InfoWichtigkeit Then Exit Sub
        lblText.Text = Text
        Dim Area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Location = New Point(Area.Right - Width, Area.Bottom - Height)
        MyBase.Show()
    End Sub

    ''' <summary>
    ''' Lets the user choose the threshold in frmInfowichtigkeit.
    ''' </summary>
    Public Sub ShowOptions() Implements IInfo.ShowOptions
        Dim Dialog As New frmInfowichtigkeit
        Dialog.foraction = New StrucAction
        If Dialog.ShowDialog = DialogResult.OK AndAlso Dialog.foraction.AdditionalInformation <> "" Then
            ProgramManagment.ChangeInfoWichtigkeit(CInt(Dialog.foraction.AdditionalInformation))
        End If
    End Sub

    Public Sub InfoAusblenden() Implements IInfo.InfoAusblenden
        Hide()
    End Sub

    Public Sub Destroy() Implements IInfo.Destroy
        Dispose()
    End Sub

    Public Property InfoWichtigkeit() As EnumInfowichtigkeit Implements IInfo.InfoWichtigkeit
        Get
            Return CInt(Settings.GetSettingWithDefault("InfoWichtigkeit", Information.ALLE))
        End Get
        Set(ByVal value As EnumInfowichtigkeit)
            Settings.Setting("InfoWichtigkeit") = CInt(value)
        End Set
    End Property

    Private Sub frmStandardInfo_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user only hides the window, so the next message can show it again.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub
End Class
