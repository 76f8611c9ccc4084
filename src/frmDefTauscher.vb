''' <summary>
''' A form for exchanging definition list files (*.x10Rec) between the local settings folder and a
''' remote server. On load, it lists the local files by scanning the folder, and lists the remote
''' files by fetching a text index from the server. A download saves the chosen remote file into the
''' settings folder, replacing any local file of the same name. An upload sends a local or freely
''' chosen file through ProgramManagment.UploadFile, but only after the user types a confirmation
''' word. Each list is rebuilt from scratch by its Refresh method after any change.
''' </summary>
Public Class frmDefTauscher 

    ''' <summary>
    ''' DirectoryInfo keeps the path it was given when the form was constructed, so listing and
    ''' deleting use that path, while download and upload read SettingsFolder again on each click.
    ''' </summary>
    Private ListFolder As New IO.DirectoryInfo(ProgramManagment.SettingsFolder)
    ''' <summary>
    ''' One WebClient serves both the index fetch and the file downloads. Its calls are synchronous,
    ''' so the form waits until each transfer ends.
    ''' </summary>
    Private Downloader As New System.Net.WebClient

    Private Sub frmDefTauscher_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshLocal() : RefreshRemote()
    End Sub

    Sub RefreshLocal()
        ' Only file names reach the list. Delete and upload rebuild the full path from the
        ' selected name.
        Dim files As IO.FileInfo() = ListFolder.GetFiles("*.x10Rec", IO.SearchOption.TopDirectoryOnly)
        lstLokal.Items.Clear()
        ' After the loop, the delete button is enabled only if at least one file was found. An
        ' empty folder leaves it disabled.
        For Each f As IO.FileInfo In files
            lstLokal.Items.Add(f.Name)
        Next : cmdLöschen.Enabled = files.Length > 0
    End Sub

    Sub RefreshRemote()
        ' The list is cleared before the fetch, so a failed connection leaves it empty. The Exit
        ' Sub in the handler skips the cmdDownload.Enabled update, so the button keeps its
        ' previous state.
        lstRemote.Items.Clear()
        Dim data As String() = Nothing
        Try
            ' Splitting on CR and LF as separate characters gives an empty entry between the two
            ' halves of each CRLF. For example, "a.x10Rec" CRLF "b.x10Rec" becomes "a.x10Rec", "",
            ' "b.x10Rec".
            data = Downloader.DownloadString("http://v1.updates.example/deflists/list.php").Split(vbCrLf.ToCharArray)
        Catch ex As System.Net.WebException
            MsgBox("Die Verbindung zum Lannozo-Server konnte nicht hergestellt werden. " & "Wenn Sie sicher sind, dass Ihre Internetverbindung funktioniert, versuchen Sie es bitte später erneut.") : Exit Sub
        End Try
        For Each line As String In data
            ' The empty entries from the split, and any line without this exact, case-sensitive
            ' ending, are dropped here.
            If line.EndsWith(".x10Rec") Then
                lstRemote.Items.Add(line)
            End If
        Next : cmdDownload.Enabled = lstRemote.Items.Count > 0
    End Sub

    Private Sub cmdLöschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLöschen.Click
        ' Button2 (No) is the default, so pressing Enter does not delete.
        If MessageBox.Show("Wollen Sie die Definitionsliste """ & _
        lstLokal.Text & _
        """ wirklich löschen?", "Wirklich löschen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        Try
            ' RefreshLocal runs only if the delete succeeded. A failure shows the exception text
            ' and leaves the list unchanged.
            FileIO.FileSystem.DeleteFile(ListFolder.FullName & "\" & lstLokal.Text)
            RefreshLocal()
        Catch ex As Exception
            MessageBox.Show("Fehler beim Löschen: " & ex.Message)
        End Try
    End Sub

    Private Sub cmdSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchließen.Click
        Close()
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        ' A click with nothing selected does nothing.
        If lstRemote.SelectedIndex = -1 Then Exit Sub
        Dim newFile As String = ProgramManagment.SettingsFolder & "\" & lstRemote.Text
        Try
            ' Names with a directory part are rejected before any download. For example,
            ' "..\x.x10Rec" gives "x.x10Rec" here, which differs from the input, so it throws.
            If IO.Path.GetFileName(lstRemote.Text) <> lstRemote.Text Then
                Throw New ArgumentException("Ungültiger Dateiname: " & lstRemote.Text)
            End If
            ' Downloaded beside the list first, so that a failed download leaves a local list as it was.
            Downloader.DownloadFile("http://v1.updates.example/deflists/" & lstRemote.Text, newFile & ".download")
            ' The old list is removed only after the new one has fully arrived in the temporary
            ' file.
            If FileIO.FileSystem.FileExists(newFile) = True Then
                FileIO.FileSystem.DeleteFile(newFile)
            End If
            ' Move does not overwrite an existing target, which is why the delete above must come
            ' first.
            IO.File.Move(newFile & ".download", newFile)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Download: " & ex.Message)
        End Try
        ' This runs after success and after failure alike, so the local list always reflects the
        ' folder.
        RefreshLocal()
    End Sub

    Private Sub cmdAktualisieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAktualisieren.Click
        RefreshRemote()
    End Sub

    Private Sub cmdRefreshLocal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefreshLocal.Click
        RefreshLocal()
    End Sub

    Private Sub cmdUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpload.Click
        If lstLokal.SelectedIndex = -1 Then Exit Sub

        ' Only the exact, case-sensitive word "upload" continues. The preset text, or Cancel
        ' (which returns an empty string), exits.
        If InputBox("Vielen Dank, dass Sie Ihre Definitionsliste hochladen wollen. " & _
        "Allerdings nerft es extrem, wenn jemand einfach nur als kleinen Test obs auch funktioniert eine Definitionsliste hochlädt und ich die dann anschauen muss " & _
        "(extra FTPProgramm aufmachen), um zu sehen, dass es die ohnehin schon zum Download gibt. " & _
        "Wenn Sie wirklich diese Definitionsliste hochladen wollen, soll dieses Fenster Sie natürlich nicht daran hindern. " & _
        "Geben Sie einfach unten ""upload"" ohne "" ein.", "Spamschutz - nicht abschrecken lassen!", _
        "ich will doch nicht uploaden") <> "upload" Then Exit Sub

        Try
            Dim file As New IO.FileInfo(ProgramManagment.SettingsFolder & "\" & lstLokal.Text)
            ' A False return is turned into an exception, so every failure ends in the same
            ' "Fehler beim Upload" message.
            If ProgramManagment.UploadFile(file) = False Then Throw New Exception("Uploadfehler")
            MessageBox.Show("Lannozo bedankt sich für Ihren Beitrag zum X10Receiver.NET. " + _
            "Nach einer kurzen Prüfung durch uns wird Ihre Definitionsliste für jeden sichtbar im Definitionslistentauscher zum Download bereitstehen. " + _
            "Bei Anmerkungen oder Fragen wenden Sie sich bitte an info@updates.example." _
            , "Erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show("Fehler beim Upload: " & ex.Message)
        End Try
    End Sub

    Private Sub cmdFromElsewhereUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFromElsewhereUpload.Click
        Dim dialog As New OpenFileDialog
        With dialog
            .AddExtension = True
            .CheckFileExists = True
            .DefaultExt = ".x10Rec"
            .Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
            .InitialDirectory = ProgramManagment.SettingsFolder
            .Title = "Bitte wählen Sie die hochzuladende Definitionsliste"
        End With
        ' The confirmation comes before the file dialog, so declining never opens the dialog.
        If InputBox("Vielen Dank, dass Sie Ihre Definitionsliste hochladen wollen. " & _
        "Allerdings nerft es extrem, wenn jemand einfach nur als kleinen Test obs auch funktioniert eine Definitionsliste hochlädt und ich die dann anschauen muss " & _
        "(extra FTPProgramm aufmachen), um zu sehen, dass es die ohnehin schon zum Download gibt. " & _
        "Wenn Sie wirklich diese Definitionsliste hochladen wollen, soll dieses Fenster Sie natürlich nicht daran hindern. " & _
        "Geben Sie einfach unten ""upload"" ohne "" ein.", "Spamschutz - nicht abschrecken lassen!", _
        "ich will doch nicht uploaden") <> "upload" Then Exit Sub
        ' If the dialog is cancelled, nothing is uploaded.
        If dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                If ProgramManagment.UploadFile(New IO.FileInfo(dialog.FileName)) = False Then Throw New Exception("Uploadfehler")
                MessageBox.Show("Lannozo bedankt sich für Ihren Beitrag zum X10Receiver.NET. " + _
                "Nach einer kurzen Prüfung durch uns wird Ihre Definitionsliste für jeden sichtbar im Definitionslistentauscher zum Download bereitstehen. " + _
                "Bei Anmerkungen oder Fragen wenden Sie sich bitte an kontakt@mail.example." _
                , "Erfolgreich", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Fehler beim Upload: " & ex.Message)
            End Try
        End If
        dialog = Nothing
    End Sub

End Class
