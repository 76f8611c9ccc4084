Imports System.Xml
Imports System.IO
Imports System.Net
Imports X10Interfaces.modExchange

Public Module modUpdate

    ''' <summary>
    ''' Maps local file names to their version info and downloads the server's update list into the
    ''' settings folder. It returns a list whose first element is a status and whose other elements
    ''' are local files for which the server lists a newer version.
    ''' </summary>
    Public Function UpdatesAvailable() As List(Of String)
        'Returns a List(of String), element 0 is "ok", if update files could be read or "invalidserial", "parsingerror", 
        'or "error" if there was an error. The key is needed, too.'

        'May throw an IO-Exception if the update files are locked by another instance.
        'Do not throw (only display) if addinupdater is executed at the beginning.

        Dim results As New List(Of String)
        results.Add("ok")

        'Get Files and Versions'
        Dim localFileList As New Dictionary(Of String, FileVersionInfo)
        ' Only DLLs directly in the Plugins folder are read; subfolders are skipped.
        For Each datei As String In Directory.GetFiles(ProgramFolder & "\Plugins", "*.dll", SearchOption.TopDirectoryOnly)
            localFileList.Add(System.IO.Path.GetFileName(datei), FileVersionInfo.GetVersionInfo(datei))
        Next
        Dim ActualVersionInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(ProgramFolder & "\X10Receiver.NET.exe")
        localFileList.Add("X10Receiver.NET.exe", ActualVersionInfo)
        localFileList.Add("Updater.exe", FileVersionInfo.GetVersionInfo(ProgramFolder & "\Updater.exe"))
        ' A copy of X10Interfaces.dll among the plugins is dropped so the program-folder copy is
        ' compared instead. Without this, the Add below would throw on the duplicate key.
        If localFileList.ContainsKey("X10Interfaces.dll") Then
            localFileList.Remove("X10Interfaces.dll")
        End If
        localFileList.Add("X10Interfaces.dll", FileVersionInfo.GetVersionInfo(ProgramFolder & "\X10Interfaces.dll"))

        Dim updateFilePath As String = SettingsFolder & "\Files.info"

        Dim WC As New WebClient
        'Delete the old Files.info file
        If System.IO.File.Exists(updateFilePath) Then
            ' A leftover list must go first. If it is in use, the check aborts. If access is
            ' denied, Updater.exe is asked to delete it.
            Try
                File.Delete(updateFilePath)
            Catch ex As IOException
                MsgBox("Der Updatevorgang kann nicht ausgeführt werden, weil die Datei Files.info (vermutlich von einer anderen Instanz des X10Receiver.NET) gebraucht wird.")
                results(0) = "downloaderror"
                Return results
            Catch ex As UnauthorizedAccessException
                Dim prozess As Process = Process.Start(ProgramFolder & "\Updater.exe", "-deletefile " & updateFilePath)
                ' Waits at most six seconds. If the helper is still running or the file still
                ' exists, the status becomes autherror.
                prozess.WaitForExit(6000)
                If prozess.HasExited = False OrElse System.IO.File.Exists(updateFilePath) Then
                    System.Windows.Forms.MessageBox.Show("Es wurde versucht, die Datei Files.info zu löschen. Leider ist dieser Versuch nicht gelungen. Bitte löschen Sie die Datei manuell: " & updateFilePath)
                    results(0) = "autherror"
                    Return results

                End If

            End Try
        End If

        'Download updateList'
        Dim TimeStamp As String = Now.ToFileTime.ToString
        Try
            ' The query string carries the executable's private version part and the current file
            ' time, so each request URL differs.
            WC.DownloadFile("http://v1.updates.example/plugins/update.php?Version=" & ActualVersionInfo.FilePrivatePart & "&Now=" & TimeStamp, updateFilePath)
        Catch ex As Exception

            Log("DOWNLOAD ERROR during update:" & vbNewLine & frmException.GetLongExString(ex))
            results(0) = "downloaderror"
            Return results
        End Try

        ' Covers a download that returned without leaving a file behind.
        If File.Exists(updateFilePath) = False Then
            results(0) = "downloaderror"
            Return results
        End If

        'Parse updateList'
        Dim reader As XmlTextReader = New XmlTextReader(updateFilePath)
        ' With no resolver, no external DTDs or entities are fetched while reading.
        reader.XmlResolver = Nothing

        Try
            'Loopen
            While (reader.Read())
                If reader.NodeType = XmlNodeType.Element Then
                    If reader.Name = "File" Then
                        Dim Dateiname As String = reader.GetAttribute("Filename")
                        ' Entries for files not present locally are ignored, so this list never
                        ' adds new files.
                        If localFileList.ContainsKey(Dateiname) Then
                            Dim currentVersionInfo As FileVersionInfo = localFileList(Dateiname)

                            Dim iMajor As Integer = CType(reader.GetAttribute("Major"), Integer)
                            Dim iMinor As Integer = CType(reader.GetAttribute("Minor"), Integer)
                            Dim iBuild As Integer = CType(reader.GetAttribute("Build"), Integer)
                            Dim iPrivate As Integer = CType(reader.GetAttribute("Private"), Integer)
                            ' A name that was already added is not compared again if the list
                            ' repeats it.
                            If Not results.Contains(Dateiname) Then

                                If iMajor > currentVersionInfo.FileMajorPart _
                                OrElse (iMinor > currentVersionInfo.FileMinorPart And iMajor = currentVersionInfo.FileMajorPart) _
                                OrElse (iBuild > currentVersionInfo.FileBuildPart And iMajor = currentVersionInfo.FileMajorPart And iMinor = currentVersionInfo.FileMinorPart) _
                                OrElse (iPrivate > currentVersionInfo.FilePrivatePart And iMajor = currentVersionInfo.FileMajorPart And iMinor = currentVersionInfo.FileMinorPart And iBuild = currentVersionInfo.FileBuildPart) Then
                                    results.Add(Dateiname) 'is newer'
                                End If
                            End If
                        End If
                    End If
                End If
            End While

            ' The reader must be closed before the list file can be deleted. A failed delete is
            ' ignored because the next run removes or replaces the file first.
            reader.Close()
            reader = Nothing
            Try
                File.Delete(updateFilePath)
            Catch
            End Try
            Return results

        Catch ex As XmlException
            Try
                reader.Close()
            Catch
            End Try
            Dim Reader2 As System.IO.StreamReader = New System.IO.StreamReader(updateFilePath)
            Dim ErrorMSG As String = Reader2.ReadToEnd
            Reader2.Close()
            Try
                File.Delete(updateFilePath)
            Catch
            End Try
            If ErrorMSG = "invalidserial" Or ErrorMSG = "error" Or ErrorMSG = "invalidserial2" Then
                results(0) = ErrorMSG
                Return results
            End If
            results(0) = "parsingerror"
            Return results
        End Try

    End Function

    'Startupupdater returns "close" when the program goes and checks if the Updater is newer'
    Public Function StartupUpdate(ByVal Silent As Boolean) As String
        ' Returns "close" when an Updater.exe copy run was started or the server reported
        ' invalidserial2, and the caller should then exit. Otherwise it returns a message to show,
        ' or an empty string.
        Dim results As List(Of String) = UpdatesAvailable()
        If results(0) = "ok" Then
            ' Removing the status leaves only file names.
            results.RemoveAt(0)
            If results.Count > 0 Then
                ' Files go through the cache when the OS major version is above 5 or when the main
                ' executable or interface library must be replaced. Updater.exe then copies them
                ' after this program exits; in all other cases plugins are overwritten in place
                ' while running.
                If Environment.OSVersion.Version.Major > 5 _
                Or results.Contains("X10Receiver.NET.exe") _
                Or results.Contains("X10Interfaces.dll") Then
                    If DownloadToCache(results) = False Then
                        ' A failed Updater.exe update ends the check with no message here, because
                        ' UpdateUpdater has already shown one.
                        Return ""
                    Else
                        Try
                            'Downloaded, start Copy with Updater'
                            Process.Start(ProgramFolder & "\Updater.exe", "-docopy")
                        Catch ex As System.ComponentModel.Win32Exception
                            MessageBox.Show("Der Updatevorgang wurde abgebrochen, weil die erforderlichen Rechte nicht zur Verfügung stehen oder vom Nutzer nicht gewährt wurden.")

                            Return ""
                        End Try
                        Return "close"

                    End If
                Else
                    DirectlyDownloadUpdates(results)
                    If Silent = False Then
                        Return "Neue Updates heruntergeladen"
                    Else
                        Return ""
                    End If
                End If
            Else
                Return ""
            End If
        Else
            ' Silent mode swallows every error, including invalidserial2, which otherwise returns
            ' close.
            If Silent Then Return ""
            Select Case results(0)
                Case "invalidserial"
                    Return "Fehler beim Update: ungültiger Serial"
                Case "parsingerror"
                    Return "Fehler beim Parsen der Updateliste"
                Case "error"
                    Return "Fehler beim Update"
                Case "downloaderror"
                    Return "Downloadfehler beim Update"
                Case "autherror"
                    Return "Zugriffsverletzung beim Update"
                Case "invalidserial2"
                    Return "close"
                Case Else
                    Return "Unbekannter Fehler beim Update: " & results(0)
            End Select
        End If
    End Function

    Public Function CheckForForceUpdate() As Boolean
        ' Counts the days since the stored LastUpdateCheck file time. The default "0" is the
        ' earliest file time, so a missing setting always exceeds 30 days.
        Dim LastCheck As Integer = Now.Subtract(Date.FromFileTime(CType(Settings.GetSettingWithDefault("LastUpdateCheck", "0"), Long))).Days
        ' A negative count means the stored time lies in the future, which also triggers a check.
        If LastCheck > 30 Or LastCheck < 0 Then 'Check for Updates for security or if laste update is in the future
            ' Returns True only when a forced silent update started the copy step. The check time
            ' is saved only when no update is forced, and every other path returns the default
            ' False.
            If UpdateNeedsToBeForced() Then
                Return StartupUpdate(True) = "close"
            Else
                Settings.Setting("LastUpdateCheck") = Now.ToFileTime.ToString
            End If
        End If
    End Function

    ''' <summary>
    ''' Compares this executable's version with a dotted four-part version read from the server.
    ''' Returns True only when this one is strictly lower.
    ''' </summary>
    Public Function UpdateNeedsToBeForced() As Boolean
        Try
            'Parsing:'
            Dim mWebClient As New WebClient
            Dim content As String = mWebClient.DownloadString("http://v1.updates.example/plugins/ForceUpdateUpToVersion.info")
            mWebClient.Dispose()
            ' The parts stay strings and are converted to numbers in each comparison below.
            Dim Teile() As String = content.Split(CChar("."))

            'if our Version is smaller, return true'
            Dim ActualVersion As FileVersionInfo = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)
            If ActualVersion.FileMajorPart > Teile(0) Then Return False
            If ActualVersion.FileMajorPart < Teile(0) Then Return True
            If ActualVersion.FileMinorPart > Teile(1) Then Return False
            If ActualVersion.FileMinorPart < Teile(1) Then Return True
            If ActualVersion.FileBuildPart > Teile(2) Then Return False
            If ActualVersion.FileBuildPart < Teile(2) Then Return True
            If ActualVersion.FilePrivatePart >= Teile(3) Then Return False
            Return True
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes each file straight over its installed copy while the program runs. StartupUpdate uses
    ''' it only on OS major version 5 or lower, and only when neither the executable nor the
    ''' interface library is listed.
    ''' </summary>
    Public Sub DirectlyDownloadUpdates(ByVal Files As List(Of String))
        Dim WC As New WebClient
        For Each File In Files
            ' These names belong in the program folder; every other name is treated as a plugin.
            If File = "Updater.exe" OrElse File = "PluginDownloader.exe" OrElse File = "X10Interfaces.dll" Then

                'Copy'
                'The updater updates itself directly'
                Try
                    WC.DownloadFile("http://v1.updates.example/plugins/" & File, ProgramManagment.ProgramFolder & "\" & File)
                Catch ex As IOException
                    System.Windows.Forms.MessageBox.Show("Die Datei " & File & " konnte wegen eines I/O-Fehlers nicht aktualisiert werden. Eventuell ist sie schreibgeschützt oder es läuft eine weitere X10Receiver.NET.exe, die den Zugriff blockiert.")
                    Log("Konnte wegen IOException " & File & " nicht updaten")
                End Try

            Else

                'Copy'
                Try
                    WC.DownloadFile("http://v1.updates.example/plugins/" & File, ProgramManagment.ProgramFolder & "\Plugins\" & File)
                Catch ex As IOException
                    System.Windows.Forms.MessageBox.Show("Die Datei " & File & " konnte wegen eines I/O-Fehlers nicht aktualisiert werden. Eventuell ist sie schreibgeschützt oder es läuft eine weitere X10Receiver.NET.exe, die den Zugriff blockiert.")
                    Log("Konnte wegen IOException " & File & " nicht updaten")
                End Try
            End If
        Next
        WC.Dispose()
    End Sub

    ''' <summary>
    ''' Stages the files in the Update directory under the settings folder, for Updater.exe to copy.
    ''' Returns False only when updating Updater.exe itself fails.
    ''' </summary>
    Public Function DownloadToCache(ByVal Files As List(Of String)) As Boolean
        ' UpdateUpdater first replaces Updater.exe directly and removes it from Files. Files is
        ' the same list object the caller holds, so Updater.exe is not staged below.
        Dim WC As New WebClient

        'Downloads the files from Files to Settings\Update
        If UpdateUpdater(Files) = False Then
            Return False
        End If
        ' A previous staging folder is removed so stale files are not copied. If access is denied,
        ' Updater.exe deletes it, and a failure is only logged.
        If Directory.Exists(SettingsFolder & "\Update") Then
            'Delete it from a previous Update'
            Try
                Directory.Delete(SettingsFolder & "\Update", True)
            Catch ex As UnauthorizedAccessException
                Dim prozess As Process = Process.Start(ProgramFolder & "\Updater.exe", "-deletefolder " & Chr(34) & SettingsFolder & "\Update" & Chr(34))
                prozess.WaitForExit(6000)
                If prozess.HasExited = False OrElse System.IO.Directory.Exists(SettingsFolder & "\Update") Then
                    Log("Could not Delete Directories in DownloadToCache()")
                End If
            End Try
        End If
        ' Creation failures are only logged; the downloads below then fail with their own
        ' exceptions.
        Try
            Directory.CreateDirectory(ProgramManagment.SettingsFolder & "\Update")
            Directory.CreateDirectory(ProgramManagment.SettingsFolder & "\Update\Plugins")
        Catch ex As Exception
            Log("Could not Create Directories in DownloadToCache(): " & frmException.GetLongExString(ex))
        End Try

        For Each file In Files
            ' Same split as DirectlyDownloadUpdates, with the main executable added. Download
            ' errors are not caught and propagate to the caller.
            If file = "Updater.exe" OrElse file = "PluginDownloader.exe" OrElse file = "X10Interfaces.dll" OrElse file = "X10Receiver.NET.exe" Then
                WC.DownloadFile("http://v1.updates.example/plugins/" & file, SettingsFolder & "\Update\" & file)
            Else
                WC.DownloadFile("http://v1.updates.example/plugins/" & file, SettingsFolder & "\Update\Plugins\" & file)
            End If
        Next
        WC.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' When Updater.exe is listed, downloads it straight into the program folder and removes it
    ''' from the list. A failure shows a message and returns False, which stops the whole update.
    ''' </summary>
    Private Function UpdateUpdater(ByVal Files As List(Of String)) As Boolean
        If Files.Contains("Updater.exe") Then
            Dim WC As New WebClient
            Try
                WC.DownloadFile("http://v1.updates.example/plugins/Updater.exe", ProgramFolder & "\Updater.exe")
            Catch ex As UnauthorizedAccessException
                MessageBox.Show("Es wurde versucht, ein Update für die Updater.exe herunterzuladen. Leider hat der X10Receiver.NET keinen Schreibzugriff darauf. Bitte starten Sie den X10Receiver.NET mit Administratorrechten erneut (Rechtsklick auf die Datei, anschließend ""Als Administrator ausführen"". Vielen Dank für Ihr Verständnis!")
                Return False
            Catch ex As WebException
                ' WebClient wraps the file-write error in a WebException, so denied access is
                ' recognized from the inner exception.
                If TypeOf ex.InnerException Is UnauthorizedAccessException Then
                    MessageBox.Show("Es wurde versucht, ein Update für die Updater.exe herunterzuladen. Leider hat der X10Receiver.NET keinen Schreibzugriff darauf. Bitte starten Sie den X10Receiver.NET mit Administratorrechten erneut (Rechtsklick auf die Datei, anschließend ""Als Administrator ausführen"". Vielen Dank für Ihr Verständnis!")
                Else
                    HandleException(ex, "Beim Updaten der Updater.exe aufgetreten.")
                End If
                Return False
            Catch ex As Exception
                HandleException(ex, "Beim Updaten der Updater.exe aufgetreten.")
                Return False
            End Try

            WC.Dispose()

            Files.Remove("Updater.exe")
        End If
        Return True
    End Function

    ''' <summary>
    ''' Silent mode downloads every listed update. Otherwise the user selects files, and selecting
    ''' none cancels. DontShowErrors suppresses only the error messages; Silent suppresses only the
    ''' no-updates notice.
    ''' </summary>
    Public Sub RuntimeUpdate(ByVal Silent As Boolean, ByVal DontShowErrors As Boolean)
        Dim results As List(Of String) = UpdatesAvailable()
        If results(0) = "ok" Then
            results.RemoveAt(0)
            If results.Count > 0 Then
                If Silent Then
                    ' The main form is hidden before downloading because the program ends once the
                    ' copy step starts.
                    HideMainForm()
                    If DownloadToCache(results) = False Then
                        Exit Sub
                    End If
                Else
                    Dim updateFrom As New frmUpdate
                    Dim realList As List(Of String) = updateFrom.SelectFilesToUpdate(results)
                    If realList Is Nothing OrElse realList.Count = 0 Then
                        Exit Sub
                    Else

                        HideMainForm()
                        If DownloadToCache(realList) = False Then Exit Sub
                    End If
                End If
                'Downloaded, start Copy with Updater'
                Process.Start(ProgramFolder & "\Updater.exe", "-docopy")
                ' The program exits so Updater.exe can overwrite its files.
                ProgramEnd(False)
            Else
                If Silent = False Then
                    MessageBox.Show("Es sind gegenwärtig keine Updates verfügbar.", "X10Receiver.NET")
                End If
            End If
        Else
            If DontShowErrors Then Exit Sub
            Select Case results(0)
                Case "invalidserial"
                    MessageBox.Show("Fehler beim Update: ungültiger Serial")
                Case "parsingerror"
                    MessageBox.Show("Fehler beim Parsen der Updateliste")
                Case "error"
                    MessageBox.Show("Fehler beim Update")
                Case "downloaderror"
                    MessageBox.Show("Downloadfehler beim Update.")
                Case "autherror"
                    MessageBox.Show("Zugriffsverletzung beim Update")
                Case "invalidserial2"
                    MessageBox.Show("Fehler beim Update: ungültiger Serial")
                Case Else
                    MessageBox.Show("Unbekannter Fehler beim Update: " & results(0))
            End Select
        End If
    End Sub

    Public Sub DownloadPlugins()
        ' On OS major version above 5, the plugin download runs in Updater.exe and this program
        ' must exit first. On older systems, a downloader form opens in this process.
        If (System.Environment.OSVersion.Version.Major > 5) Then
            Dim test As DialogResult = MessageBox.Show("Sie müssen, um neue Plugins herunterladen zu können, den X10Receiver.NET beenden. Wollen Sie den Vorgang fortsetzen?", "X10Receiver.NET muss beendet werden!", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If test = DialogResult.Yes Then
                Process.Start(ProgramFolder & "\Updater.exe", "-doplugindownload")
                ProgramEnd(False)
            End If
        Else

            Dim neu As New frmPluginDownloader
            neu.Show()

        End If
    End Sub

End Module
