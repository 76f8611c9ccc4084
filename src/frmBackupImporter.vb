' Imports definition-list files from a backup file into the settings folder. On load, the user
' picks a backup file. Its header gives the backup time and the list of contained files, which
' fill a checklist; files not yet in the settings folder start out checked. On import, the file is
' read a second time as Unicode and each entry's data is consumed in order. Only checked names are
' written, after the old file is deleted. The CheckingAll flag lets select-all suppress the
' per-item overwrite question that ItemCheck otherwise asks.
Imports System.IO
Imports System.Environment
Imports System.Text.Encoding

Public Class frmBackupImporter
    ''' <summary>
    ''' Path of the chosen backup, set in Load and read again by cmdImport_Click.
    ''' </summary>
    Private FileName As String

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' Only an explicit No cancels; Yes checks every item after this single warning.
        If MessageBox.Show("Achtung! Wenn Sie den Vorgang fortsetzen, werden alle bereits vorhandenen Definitionslisten, die in der Backupdatei ebenfalls vorhanden sind, überschrieben! Wollen Sie wirklich fortfahren?", _
                           "Achtung", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> DialogResult.No Then
            If lstDefLists.Items.Count = 0 Then Return
            ' While CheckingAll is set, ItemCheck skips its per-file overwrite prompt, because the
            ' warning above already covers every file.
            CheckingAll = True
            For i = 0 To lstDefLists.Items.Count - 1
                lstDefLists.SetItemChecked(i, True)
            Next i
            CheckingAll = False
        End If
    End Sub

    Private Sub cmdUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnSelectAll.Click
        For I As Integer = 0 To lstDefLists.Items.Count - 1
            lstDefLists.SetItemChecked(I, False)
        Next I
    End Sub

    ''' <summary>
    ''' If the dialog is cancelled the form closes before any parsing takes place.
    ''' </summary>
    Private Sub frmBackupImporter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fod As New OpenFileDialog
        fod.AddExtension = True
        fod.CheckFileExists = True
        fod.DefaultExt = ".x10backup"
        fod.Filter = "X10Receiver BackupFiles|*.x10backup"
        fod.InitialDirectory = ProgramManagment.SettingsFolder & "\Backups"
        fod.Title = "Backup öffnen"
        If fod.ShowDialog <> Windows.Forms.DialogResult.OK Then
            Me.Close()
            Return
        Else
            FileName = fod.FileName
        End If
        ' The header is read with the system default encoding here, while cmdImport_Click reads
        ' the same file as Unicode.
        Using sw As New StreamReader(FileName, System.Text.Encoding.Default)
            Dim s As String = sw.ReadLine
            If Not s.StartsWith("BackupTime=") Then
                MessageBox.Show("Datei fehlerhaft! (BackupTime erwartet)", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            Else
                Dim dt As DateTime
                ' The text after the 11-character "BackupTime=" prefix is parsed as a Windows file
                ' time.
                dt = DateTime.FromFileTime(CLng(s.Substring(11)))
                txtBackupzeit.Text = dt.ToLongDateString & " " & dt.ToLongTimeString
            End If
            s = sw.ReadLine
            If Not s.StartsWith("BackupFiles=") Then
                MessageBox.Show("Datei fehlerhaft! (BackupFileList erwartet)", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' The 12-character "BackupFiles=" prefix is stripped, and the remaining names are
            ' split on "&". Empty pieces, such as one left by a trailing "&", are skipped.
            For Each BackupFile As String In s.Substring(12).Split("&"c)
                If BackupFile <> "" Then
                    ' An item starts checked only when no file of that name exists yet, so nothing
                    ' is overwritten by default.
                    lstDefLists.Items.Add(BackupFile, Not New FileInfo(ProgramManagment.SettingsFolder & "\" & BackupFile).Exists)
                End If
            Next
        End Using
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        ' Byte-order-mark detection is off, so the stream is always decoded as Unicode.
        Using sw As New StreamReader(FileName, System.Text.Encoding.Unicode, False)
            sw.ReadLine() '1. Zeile lesen, geht in Daten gleich weiter
            sw.ReadLine() '2. Zeile überspringen
            ' Runs once per list entry, whether checked or not, so the stream advances past every
            ' entry's data in backup order.
            For i = 1 To lstDefLists.Items.Count
                Dim DateiName As String = sw.ReadLine
                ' If the first line read is not a FileName line, one more line is read. This
                ' tolerates a single leftover line between entries.
                If Not DateiName.StartsWith("FileName=") Then DateiName = sw.ReadLine()
                If Not DateiName.StartsWith("FileName=") Then
                    MessageBox.Show("Datei fehlerhaft! (Filename erwartet)", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                Else
                    DateiName = DateiName.Substring(9)
                    Dim s As String = sw.ReadLine()
                    If Not s.StartsWith("Size=") Then
                        MessageBox.Show("Datei fehlerhaft! (FileSize ertwartet)", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return
                    Else
                        ' The stored size minus one is the number of characters read. For example,
                        ' Size=101 gives FileSize 100, so FileDat holds 100 chars, indices 0 to
                        ' 99.
                        Dim FileSize As Integer = CInt(s.Substring(5)) - 1
                        Dim FileDat(FileSize - 1) As Char
                        ' Data is read even for unchecked entries, so the next FileName line can
                        ' still be found.
                        sw.Read(FileDat, 0, FileSize)
                        If lstDefLists.CheckedItems.Contains(DateiName) Then
                            Dim dest As New FileInfo(ProgramManagment.SettingsFolder & "\" & DateiName)
                            ' This rejects names that resolve outside the settings folder. For
                            ' example, "..\x.txt" fails the check and is skipped.
                            If Not IsInSettingsFolder(dest.FullName) Then
                                MessageBox.Show("Datei fehlerhaft! (ungültiger Dateiname: " & DateiName & ")", "Fehler", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Continue For
                            End If
                            Try
                                If dest.Exists Then dest.Delete()
                            Catch ex As IO.IOException
                                MsgBox("Der Importvorgang konnte für " & DateiName & " nicht ausgeführt werden, weil die Datei " & _
                                            dest.FullName & " nicht gelöscht werden konnte.")
                                Continue For
                            Catch ex As UnauthorizedAccessException
                                ' When access is denied, Updater.exe is asked to delete the file.
                                ' The import waits for it for up to 6000 ms.
                                Dim prx As Process = Process.Start(ProgramManagment.ProgramFolder & "\Updater.exe", "-deletefile " & dest.FullName)
                                prx.WaitForExit(6000)
                                dest.Refresh()
                                ' The entry is skipped if the helper is still running or the file
                                ' still exists after the refresh.
                                If Not prx.HasExited OrElse dest.Exists Then
                                    MessageBox.Show("Es wurde versucht, die Datei " & dest.Name & " zu löschen. Leider ist dieser Versuch nicht gelungen. Bitte löschen Sie die Datei manuell und starten Sie den Import dann erneut: " & dest.FullName)
                                    Continue For
                                End If
                            End Try
                            ' Append is False, so the target is written fresh as Unicode.
                            Dim sw2 As New StreamWriter(dest.FullName, False, System.Text.Encoding.Unicode)
                            sw2.Write(FileDat)
                            sw2.Close()
                        End If
                    End If
                End If
            Next
        End Using
        ' This is reached only after all entries are processed; format errors return earlier and
        ' leave the form open.
        Me.Close()
    End Sub

    Private Shared Function IsInSettingsFolder(ByVal target As String) As Boolean
        Dim baseDir As String = Path.GetFullPath(ProgramManagment.SettingsFolder & "\")
        ' The trailing separator stops a sibling folder that shares the name as a prefix from
        ' matching.
        If Not baseDir.EndsWith(Path.DirectorySeparatorChar) Then baseDir &= Path.DirectorySeparatorChar
        Return Path.GetFullPath(target).StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only while cmdSelectAll_Click is checking every item.
    ''' </summary>
    Private CheckingAll As Boolean = False

    Private Sub lstDefLists_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstDefLists.ItemCheck
        ' The question is asked only when an item is being checked outside select-all and its file
        ' already exists in the settings folder.
        If e.NewValue = CheckState.Checked AndAlso Not CheckingAll AndAlso New FileInfo(ProgramManagment.SettingsFolder & "\" & lstDefLists.Items(e.Index)).Exists Then
            If MessageBox.Show("Sind Sie sicher, dass Sie die bereits vorhandene Datei " & lstDefLists.Items(e.Index) & " ersetzen wollen?", "Datei existiert bereits!", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                ' Answering No keeps the item unchecked.
                e.NewValue = CheckState.Unchecked
            End If
        End If
    End Sub
End Class
