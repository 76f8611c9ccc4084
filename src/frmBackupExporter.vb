' Lists the .x10Rec files in the settings folder as checkable items and writes the ticked ones
' into one UTF-16 backup text file. The file holds a BackupTime line, a BackupFiles line of names,
' and then, for each file, a FileName line, a Size line and the file's full text.
Imports System.IO

Public Class frmBackupExporter

    Private Sub frmBackupExporter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillList()
    End Sub

    Private Sub FillList()
        Dim dir As New DirectoryInfo(ProgramManagment.SettingsFolder)
        ' Items are stored as FileInfo objects because the save loops cast checked items back to
        ' FileInfo.
        For Each File As FileInfo In dir.GetFiles("*.x10Rec")
            lstDefLists.Items.Add(File)
        Next
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdSaveBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveBackup.Click
        Dim sfd As New SaveFileDialog
        sfd.AddExtension = True
        sfd.DefaultExt = ".x10Backup"
        sfd.Filter = "X10Receiver BackupFiles|*.x10backup"
        ' The Backups subfolder is created before the dialog opens, so it can start there.
        sfd.InitialDirectory = ProgramManagment.SettingsFolder & "\Backups"
        If Not FileIO.FileSystem.DirectoryExists(sfd.InitialDirectory) Then
            FileIO.FileSystem.CreateDirectory(sfd.InitialDirectory)
        End If
        sfd.OverwritePrompt = True
        sfd.Title = "Backupdatei speichern"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Using filee As New StreamWriter(sfd.FileName, False, System.Text.Encoding.Unicode)
                ' ToFileTime gives a count of 100-nanosecond ticks since 1601 UTC.
                filee.WriteLine("BackupTime=" & Now.ToFileTime)
                Dim Filenames As String = ""
                For Each file As FileInfo In lstDefLists.CheckedItems
                    ' Each name is followed by "&", so a.x10Rec and b.x10Rec give
                    ' "a.x10Rec&b.x10Rec&".
                    Filenames &= file.Name & "&"
                Next
                filee.WriteLine("BackupFiles=" & Filenames)
                For Each file As FileInfo In lstDefLists.CheckedItems
                    filee.WriteLine("FileName=" & file.Name)
                    Using filex As New StreamReader(file.FullName, System.Text.Encoding.Unicode)
                        ' Size is the byte length divided by 2, a count of UTF-16 units that
                        ' includes any byte order mark. A 22-byte file gives 11, and an odd length
                        ' gives a fraction such as 10.5.
                        filee.WriteLine("Size=" & filex.BaseStream.Length / 2)
                        filee.Write(filex.ReadToEnd)
                        ' Ends the content so the next FileName line starts on its own line.
                        filee.WriteLine()
                    End Using
                Next
            End Using
            ' The form closes only after a save; cancelling the dialog leaves it open.
            Me.Close()
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If Not lstDefLists.Items.Count = 0 Then
            For index As Integer = 0 To lstDefLists.Items.Count - 1
                lstDefLists.SetItemChecked(index, True)
            Next
        End If
    End Sub

    Private Sub cmdUnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUnSelectAll.Click
        For index As Integer = 0 To lstDefLists.Items.Count - 1
            lstDefLists.SetItemChecked(index, False)
        Next
    End Sub
End Class
