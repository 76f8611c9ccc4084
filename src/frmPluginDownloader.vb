Imports System.IO

Public Class frmPluginDownloader
    ''' <summary>
    ''' One entry per File element read from the server list; any version attribute missing from the
    ''' element stays 0.
    ''' </summary>
    Private Structure StrucFileOnServer
        Dim FileName As String
        Dim VMajor, VMinor, VBuild, VPrivate As Integer
    End Structure

    Dim TempFile As String = ProgramManagment.SettingsFolder & "\Files.info"
    ''' <summary>
    ''' Kept in the same order as lstRemotePlugins, so a list index also indexes this list; both are
    ''' cleared and filled together in LoadRemoteFiles.
    ''' </summary>
    Dim RemoteFiles As New List(Of StrucFileOnServer)
    Dim PluginFolder As String = ProgramManagment.ProgramFolder & "\Plugins\"

    Private Sub LoadLocalFiles()
        lstLocalPlugins.Items.Clear()
        ' Only *.dll files directly in the plugin folder are listed, by bare file name, which is
        ' also the name compared against the remote list.
        For Each File As String In Directory.GetFiles(PluginFolder, "*.dll", SearchOption.TopDirectoryOnly)
            lstLocalPlugins.Items.Add(Path.GetFileName(File))
        Next
        ' The delete button is only disabled here; a successful download turns it back on.
        If lstLocalPlugins.Items.Count = 0 Then cmdLöschen.Enabled = False
    End Sub

    Private Function LoadRemoteFiles() As Boolean
        Try
            Dim wc As New System.Net.WebClient
            ' The temp file is removed before the download and again after parsing, so a stale
            ' list from an earlier run is never read.
            If IO.File.Exists(TempFile) Then IO.File.Delete(TempFile)
            lstRemotePlugins.Items.Clear()
            RemoteFiles.Clear()
            wc.DownloadFile("http://downloads.example/plugins/update.php", TempFile)
            Dim x As New Xml.XmlTextReader(TempFile)
            ' Without a resolver, the reader does not fetch external resources that the downloaded
            ' XML may reference.
            x.XmlResolver = Nothing
            Do While x.Read()
                If x.NodeType = Xml.XmlNodeType.Element Then
                    If x.Name = "File" Then
                        Dim f As New StrucFileOnServer
                        ' Attributes are walked in document order, and each recognised name fills
                        ' its field; a non-numeric version makes CInt throw, and the Catch then
                        ' fails the whole load.
                        While x.MoveToNextAttribute
                            Select Case x.Name
                                Case "Filename"
                                    f.FileName = x.Value
                                    ' Continue Do leaves the attribute loop before the Add below,
                                    ' so a File element with one of these names never reaches
                                    ' either list.
                                    If f.FileName = "X10Receiver.NET.exe" OrElse f.FileName = "X10Interfaces.dll" OrElse f.FileName = "Updater.exe" Then Continue Do
                                Case "Major"
                                    f.VMajor = CInt(x.Value)
                                Case "Minor"
                                    f.VMinor = CInt(x.Value)
                                Case "Build"
                                    f.VBuild = CInt(x.Value)
                                Case "Private"
                                    f.VPrivate = CInt(x.Value)
                            End Select
                        End While
                        RemoteFiles.Add(f)
                        lstRemotePlugins.Items.Add(f.FileName)
                    End If
                End If
            Loop
            x.Close()
            x = Nothing
            IO.File.Delete(TempFile)
            Return True
        Catch
            Return False
        End Try
    End Function

#Region "GUI"
    Private Sub lstRemotePlugins_DoubleClick(sender As Object, e As System.EventArgs) Handles lstRemotePlugins.DoubleClick
        cmdDownload.PerformClick()
    End Sub

    Private Sub lstLocalPlugins_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstLocalPlugins.SelectedIndexChanged
        If lstLocalPlugins.SelectedIndex = -1 Then
            lblLocVersion.Text = "Version:"
        Else
            ' The version comes from the DLL's file version resource, so it can be compared with
            ' the four-part remote version shown for the same name.
            lblLocVersion.Text = "Version: " & FileVersionInfo.GetVersionInfo(PluginFolder & lstLocalPlugins.Text).FileVersion
            ' Selecting a name in one list selects the same name in the other, so both version
            ' labels describe one plugin.
            If lstRemotePlugins.Items.Contains(lstLocalPlugins.SelectedItem) Then lstRemotePlugins.SelectedItem = lstLocalPlugins.SelectedItem
        End If
    End Sub

    Private Sub lstRemotePlugins_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstRemotePlugins.SelectedIndexChanged
        If lstRemotePlugins.SelectedIndex = -1 Then
            lblRemVersion.Text = "Version:"
        Else
            lblRemVersion.Text = "Version: " & CStr(RemoteFiles(lstRemotePlugins.SelectedIndex).VMajor) & "." & CStr(RemoteFiles(lstRemotePlugins.SelectedIndex).VMinor) & "." & CStr(RemoteFiles(lstRemotePlugins.SelectedIndex).VBuild) & "." & CStr(RemoteFiles(lstRemotePlugins.SelectedIndex).VPrivate)
            If lstLocalPlugins.Items.Contains(lstRemotePlugins.SelectedItem) Then lstLocalPlugins.SelectedItem = lstRemotePlugins.SelectedItem
        End If
    End Sub

    Private Sub frmPluginDownloader_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        LoadLocalFiles()
        ' Any exception while fetching or parsing the list ends up here as False, and the form
        ' closes itself during Load.
        If LoadRemoteFiles() = False Then
            MessageBox.Show("Fehler beim Downloaden der Pluginliste.")
            Me.Close()
        End If
    End Sub

    Private Sub cmdSchließen_Click(sender As System.Object, e As System.EventArgs) Handles cmdSchließen.Click
        Me.Close()
    End Sub

    Private Sub cmdDownload_Click(sender As System.Object, e As System.EventArgs) Handles cmdDownload.Click
        If lstRemotePlugins.SelectedIndex = -1 Then Exit Sub
        Dim wc As New System.Net.WebClient
        Try
            ' The server answers "none" or a comma-separated list of file names; for "a.dll,b.dll"
            ' with only a.dll present, the user is asked about b.dll alone.
            Dim l As String = wc.DownloadString("http://downloads.example/plugins/requireddlls.calculate.php?ForDLL=" & lstRemotePlugins.Text)
            If l = "none" Then Exit Try
            Dim s() As String = l.Split(","c)
            Dim MissingFiles As New List(Of String)
            For Each f As String In s
                If Not IO.File.Exists(PluginFolder & f) Then MissingFiles.Add(f)
            Next
            If MissingFiles.Count = 0 Then Exit Try
            For Each f As String In MissingFiles
                If MessageBox.Show("Die folgende Datei wird von " & lstRemotePlugins.Text & " benötigt: " & vbNewLine & vbNewLine & f & vbNewLine & vbNewLine & "Wollen Sie sie ebenfalls herunterladen?", "Benötigte Datei herunterladen?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' Each accepted dependency is saved into the plugin folder and loaded at once,
                    ' before the plugin that needs it.
                    wc.DownloadFile("http://downloads.example/plugins/" & f, PluginFolder & f)
                    PluginManager.CreatePlugin(PluginFolder & f)
                    MessageBox.Show(f & " wurde erfolgreich heruntergeladen und installiert.")
                End If
            Next
        Catch
        End Try

        ' Any failure in the dependency step is swallowed by the empty Catch above, so the main
        ' download is still attempted.
        Dim File As String = PluginFolder & lstRemotePlugins.Text
        ' Existing files are never overwritten here; the user is sent to the update function
        ' instead.
        If IO.File.Exists(File) Then
            MessageBox.Show("Die Datei " & lstRemotePlugins.Text & " existiert bereits. Bitte benutzen Sie die Updatefunktion (Hauptfenster Menü Aktualisieren/Auf Aktualisierungen prüfen), um die aktuellste Version zu erhalten.")
            Exit Sub
        End If
        Try
            ' Only a WebException is handled; any other exception from the download leaves this
            ' handler.
            wc.DownloadFile("http://downloads.example/plugins/" & lstRemotePlugins.Text, File)
        Catch ex As System.Net.WebException
            MessageBox.Show("Fehler beim Herunterladen!")
            Exit Sub
        End Try
        wc.Dispose()
        wc = Nothing
        ' Existence is checked again before the name is listed and the plugin is activated.
        If Not IO.File.Exists(File) Then
            MessageBox.Show("Fehler beim Herunterladen!")
            Exit Sub
        Else
            lstLocalPlugins.Items.Add(lstRemotePlugins.Text)
            cmdLöschen.Enabled = True
            ' The new file is handed to PluginManager.CreatePlugin, so the success message can say
            ' it works without a restart.
            PluginManager.CreatePlugin(File)
            MessageBox.Show("Das Plugin wurde erfolgreich heruntergeladen und aktiviert. Es kann nun (ohne Neustart) verwendet werden.", "Erfolgreich heruntergeladen", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub cmdLöschen_Click(sender As System.Object, e As System.EventArgs) Handles cmdLöschen.Click
        ' Deletion acts on checked items, not on the selected one.
        If lstLocalPlugins.CheckedIndices.Count = 0 Then
            MessageBox.Show("Bitte markieren Sie mindestens eine lokale Plugindatei.")
            Exit Sub
        End If
        If MessageBox.Show("Um die gewählen Plugins zu deinstallieren, müssen Sie den X10Receiver.NET neustarten. Möchten Sie fortfahren?", "Neustart notwendig", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
        ' Checked names are written one per line, and the writer is closed before Updater.exe
        ' starts, so the file is complete when the updater runs with -dodeletion while this
        ' program ends.
        Dim st As New StreamWriter(ProgramManagment.SettingsFolder & "\ToDelete.info")
        For Each sta As String In lstLocalPlugins.CheckedItems
            st.WriteLine(sta)
        Next
        st.Close()
        System.Diagnostics.Process.Start(ProgramManagment.ProgramFolder & "\Updater.exe", "-dodeletion")
        ProgramManagment.ProgramEnd(False)
    End Sub
#End Region

End Class
