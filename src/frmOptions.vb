' Options dialog that loads the saved settings and the per-user autorun entry into checkboxes,
' then writes each change back as soon as the user makes it. Some of these changes are also
' applied at once to the running main form. The Loading flag keeps the handlers quiet while Load
' fills the checkboxes. Settings.Save runs only when the form closes, so every way of leaving the
' dialog persists what was changed.
Imports System.Windows.Forms
Imports System.IO
Imports X10Interfaces.modExchange
Imports X10Interfaces.modInfo
Imports Microsoft.Win32

Public Class frmOptions

    ''' <summary>
    ''' Stays True until Load has set every checkbox, so the assignments made there do not fire
    ''' handlers that write the settings or the registry.
    ''' </summary>
    Dim Loading As Boolean = True

    Private Sub frmOptions_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Runs on every close path, including OK_Button and cmdPluginListe, which both call
        ' Me.Close; until this point the handlers' changes exist only in memory.
        Settings.Save()

    End Sub

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Autorun counts as on when the value name exists under the current user's Run key; if
            ' the key is missing, OpenSubKey returns Nothing and the Catch leaves the box
            ' unchecked.
            If Array.IndexOf(Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run").GetValueNames(), "X10Receiver.NET") >= 0 Then
                chkAutorun.Checked = True
            End If
        Catch
        End Try
        chkShowAtStartup.Checked = Settings.Setting("ShowAtStartup")
        chkFadeMain.Checked = Settings.Setting("FadeMainForm")
        ' Only the file name is shown, while the full path stays in the settings, where
        ' cmdStartDefList_Click reads it to choose the dialog's starting folder.
        lblStartDefList.Text = Path.GetFileName(Settings.Setting("StartupDefinitionList"))
        chkStartupUpdate.Checked = Settings.Setting("StartupUpdate")
        chkTrayDoubleClick.Checked = Settings.Setting("TrayIconDoubleClick")
        chkCloseMWandX10.Checked = Settings.Setting("CloseMWandX10")

        ' From here on, CheckedChanged events come from the user and are persisted.
        Loading = False

    End Sub

    Private Sub chkFadeMain_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFadeMain.CheckedChanged
        If Loading = False Then
            Settings.Setting("FadeMainForm") = chkFadeMain.Checked
            ' MainForm may not exist yet, so the setting is saved regardless and is pushed to the
            ' live form only when it does.
            If Not ProgramManagment.MainForm Is Nothing Then ProgramManagment.MainForm.bFadeEnabled = chkFadeMain.Checked
        End If

    End Sub

    Private Sub cmdPluginListe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPluginListe.Click
        frmPlugins.Show()
        Me.Close()

    End Sub

    Private Sub cmdPluginDownloader_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPluginDownloader.Click
        modUpdate.DownloadPlugins()

    End Sub

    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        modUpdate.RuntimeUpdate(False, False)

    End Sub

    Private Sub cmdStartDefList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStartDefList.Click
        With OpenFileDialog1
            ' The dialog opens in the folder of the current list; on OK the full path is stored
            ' and the label shows only the name.
            .InitialDirectory = Path.GetDirectoryName(Settings.Setting("StartupDefinitionList"))
            If .ShowDialog = Global.System.Windows.Forms.DialogResult.OK Then
                Settings.Setting("StartupDefinitionList") = .FileName
                lblStartDefList.Text = Path.GetFileName(.FileName)
            End If
        End With

    End Sub

    Private Sub chkAutorun_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutorun.CheckedChanged
        If Loading = False Then
            With Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion")
                ' The outer key is opened read-only; Run is reopened with write access because
                ' SetValue and DeleteValue need it. DeleteValue with False does not throw when the
                ' value is already absent.
                Dim RunKey As RegistryKey = .OpenSubKey("Run", True)
                If chkAutorun.Checked Then
                    RunKey.SetValue("X10Receiver.NET", Application.ExecutablePath, RegistryValueKind.String)
                Else
                    RunKey.DeleteValue("X10Receiver.NET", False)
                End If
                RunKey.Close()
                .Close()
            End With
        End If

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.Close()

    End Sub

    Private Sub chkShowAtStartup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAtStartup.CheckedChanged
        If Loading = False Then
            Settings.Setting("ShowAtStartup") = chkShowAtStartup.Checked
        End If

    End Sub

    Private Sub chkStartupUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStartupUpdate.CheckedChanged
        If Loading = False Then
            Settings.Setting("StartupUpdate") = chkStartupUpdate.Checked
        End If

    End Sub

    Private Sub chkTrayDoubleClick_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTrayDoubleClick.CheckedChanged
        If Loading = False Then
            Settings.Setting("TrayIconDoubleClick") = chkTrayDoubleClick.Checked
        End If

    End Sub

    Private Sub chkCloseMWandX10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCloseMWandX10.CheckedChanged
        If Loading = False Then
            Settings.Setting("CloseMWandX10") = chkCloseMWandX10.Checked
            ' As with fading, the running main form is updated only if it exists.
            If Not ProgramManagment.MainForm Is Nothing Then
                ProgramManagment.MainForm.ShutDownOnExit = chkCloseMWandX10.Checked
            End If
        End If

    End Sub

    Private Sub cmdInfoOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInfoOptions.Click
        Info.ShowOptions()

    End Sub

End Class
