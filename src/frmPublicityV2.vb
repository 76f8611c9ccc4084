''' <summary>
''' Shows an informational dialog at most once per saved settings: ShowIfNeeded checks the
''' PublicityShown setting and sets it to True before showing the modal form. It saves the settings
''' only after the form has closed and been disposed. The button closes the form, and the link
''' starts the web page.
''' </summary>
Public Class frmPublicityV2

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

    Public Shared Sub ShowIfNeeded()
        If X10Interfaces.Settings.GetSettingWithDefault("PublicityShown", "False") = "False" Then
            X10Interfaces.Settings.Setting("PublicityShown") = "True"
            Dim f As New frmPublicityV2
            f.ShowDialog()
            f.Dispose()
            X10Interfaces.Settings.Save()
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.product-site.example/")
    End Sub
End Class
