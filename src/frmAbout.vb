Public Class frmAbout

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub cmdUploadLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUploadLog.Click
        ' The extra info is written first so that it is part of the uploaded log.
        ProgramManagment.WriteAdvancedInfoToLogfile()
        ProgramManagment.UploadLog()
    End Sub
End Class
