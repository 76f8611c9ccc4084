Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Updates, plugin look-ups, the definition-list exchange and uploads against the server
''' stand-in, which the program reaches through http_proxy (set by test.sh).
''' </summary>
Public Class ServerTests
    Inherits ProgramTest

    Private Shared ReadOnly Port As Integer = New Uri(Environment.GetEnvironmentVariable("http_proxy")).Port
    ''' <summary>
    ''' Lying under Folder, the server's files are deleted with the rest when the base Dispose
    ''' removes the folder.
    ''' </summary>
    Private ReadOnly ServerFolder As String = Path.Combine(Folder, "Server")
    ''' <summary>
    ''' Stays Nothing until StartServer runs; Dispose kills the process only when it is set.
    ''' </summary>
    Private Server As Process

    Public Sub New()
        ' The server serves shared definition lists from deflists. The program files are copied so
        ' the update check has local versions of them to compare against.
        Directory.CreateDirectory(Path.Combine(ServerFolder, "deflists"))
        For Each Name In {"X10Receiver.NET.exe", "Updater.exe", "X10Interfaces.dll"}
            File.Copy(Path.Combine(AppFolder, Name), Path.Combine(Folder, Name))
        Next
    End Sub

    Private Sub StartServer()
        ' The server gets the quoted folder and the port as arguments; WaitFor then retries a TCP
        ' connection for up to ten seconds until the server accepts one.
        Server = Process.Start(New ProcessStartInfo(Path.Combine(AppFolder, "../server/X10Server.exe"), """" & ServerFolder & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        WaitFor(Function()
                    Try
                        ' The connection is opened and closed at once; it only proves the port is
                        ' listening.
                        Using New TcpClient("127.0.0.1", Port)
                        End Using
                        Return True
                    Catch ex As SocketException
                        Return False
                    End Try
                End Function)
    End Sub

    ''' <summary>
    ''' Answers the next request on the proxy port with this text, as a broken server might; join
    ''' the thread it returns before the port is used again.
    ''' </summary>
    Private Shared Function AnswerOnce(ByVal Text As String) As Threading.Thread
        ' Only one listener can hold the port, so a server started before this thread ends would
        ' clash with it.
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Dim Answering As New Threading.Thread(Sub()
                                                  Using Client = Listener.AcceptTcpClient(), Stream = Client.GetStream()
                                                      Dim Reader As New StreamReader(Stream)
                                                      ' Skips the request headers up to the blank line; VB
                                                      ' treats Nothing as equal to "", so the loop also
                                                      ' ends if the client closes early.
                                                      While Reader.ReadLine() <> ""
                                                      End While
                                                      ' Content-Length counts characters, which equals the
                                                      ' UTF-8 byte count for the ASCII texts passed here.
                                                      Dim Answer = System.Text.Encoding.UTF8.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Content-Length: " & Text.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & Text)
                                                      Stream.Write(Answer, 0, Answer.Length)
                                                  End Using
                                                  ' Stopping after one answer frees the port, so a
                                                  ' second request finds nothing listening.
                                                  Listener.Stop()
                                              End Sub)
        Answering.Start()
        Return Answering
    End Function

    ''' <summary>Writes an empty assembly whose file version is Version.</summary>
    Private Shared Sub WriteDll(ByVal FilePath As String, ByVal Version As String)
        Dim Name As New Reflection.AssemblyName("Version" & Version.Replace(".", "_")) With {.Version = New Version(Version)}
        Dim Builder = AppDomain.CurrentDomain.DefineDynamicAssembly(Name, Reflection.Emit.AssemblyBuilderAccess.Save, Path.GetDirectoryName(FilePath))
        Builder.DefineDynamicModule(Name.Name, Path.GetFileName(FilePath))
        ' The unmanaged version resource is built from the assembly's name and attributes, so the
        ' written file carries the requested version.
        Builder.DefineVersionInfoResource()
        Builder.Save(Path.GetFileName(FilePath))
    End Sub

    <Fact> Public Sub UpdatesListExactlyTheNewerFiles()
        WriteDll(Path.Combine(ServerFolder, "X10Fernbedienung.dll"), "1.0.1.0")
        WriteDll(Path.Combine(ServerFolder, "X10Interfaces.dll"), "0.9.0.0")
        WriteDll(Path.Combine(ServerFolder, "Neu.dll"), "2.0.0.0")
        File.Copy(Path.Combine(AppFolder, "X10Receiver.NET.exe"), Path.Combine(ServerFolder, "X10Receiver.NET.exe"))
        StartServer()
        Assert.Equal({"ok", "X10Fernbedienung.dll"}, modUpdate.UpdatesAvailable())

        ' With every file unchecked in the list nothing is downloaded and the program goes on.
        Dim Main = OpenMainForm()
        ' The update form opens with the one newer file checked; None clears every check mark
        ' before OK.
        Using New DialogAnswerer(DialogAnswerer.Work(Of frmUpdate)(Sub(f)
                                                                       Assert.Equal({"X10Fernbedienung.dll"}, f.lstFiles.CheckedItems.Cast(Of String))
                                                                       f.cmdNone.PerformClick()
                                                                       Assert.Empty(f.lstFiles.CheckedItems)
                                                                       f.cmdOK.PerformClick()
                                                                   End Sub))
            Main.AufAktualisierungenPrüfenToolStripMenuItem.PerformClick()
        End Using
        ' The main window stays open and the plugins stay loaded, so nothing was downloaded or
        ' restarted.
        Assert.True(Main.Visible)
        Assert.NotNull(PluginManager.Plugins)
    End Sub

    <Fact> Public Sub BrokenOrMissingListIsAnError()
        ' The truncated XML gives "parsingerror"; once the thread has joined, nothing listens on
        ' the port, so the next check gives "downloaderror".
        Dim Answering = AnswerOnce("<Files><File Filename=")
        Assert.Equal({"parsingerror"}, modUpdate.UpdatesAvailable())
        Answering.Join()
        Assert.Equal({"downloaderror"}, modUpdate.UpdatesAvailable())
        Dim Main = OpenMainForm()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' From the menu, the download error is shown to the user as a single message.
            Main.AufAktualisierungenPrüfenToolStripMenuItem.PerformClick()
            Assert.Equal({"Downloadfehler beim Update."}, Answers.Texts)
        End Using
        ' A newer Updater.exe that the server does not have is an error the user is shown.
        StartServer()
        Using Answers As New DialogAnswerer(DialogAnswerer.Work(Of frmException)(Sub(f) f.OK_Button.PerformClick()))
            ' The server has no Updater.exe, so DownloadToCache returns False after showing the
            ' exception form, which is closed with OK.
            Assert.False(modUpdate.DownloadToCache(New List(Of String) From {"Updater.exe"}))
        End Using
    End Sub

    <Fact> Public Sub PluginDownloaderReportsAFailedDownload()
        WriteDll(Path.Combine(ServerFolder, "Neu.dll"), "1.0.0.0")
        StartServer()
        Using Downloader As New frmPluginDownloader
            Downloader.Show()
            Downloader.lstRemotePlugins.SelectedItem = "Neu.dll"
            ' The server is stopped after the plugin was selected, so only the download fails;
            ' clearing Server stops Dispose from killing it again.
            Server.Kill() : Server.WaitForExit() : Server = Nothing
            Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
                Downloader.cmdDownload.PerformClick()
                Assert.Equal({"Fehler beim Herunterladen!"}, Answers.Texts)
            End Using
        End Using
    End Sub

    <Fact> Public Sub NoNewerFileMeansNoUpdates()
        ' The server's copy is the same file as the local one, so the menu reports that no updates
        ' are available.
        File.Copy(Path.Combine(Folder, "Plugins/X10Fernbedienung.dll"), Path.Combine(ServerFolder, "X10Fernbedienung.dll"))
        StartServer()
        Dim Main = OpenMainForm()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            Main.AufAktualisierungenPrüfenToolStripMenuItem.PerformClick()
            Assert.Equal({"Es sind gegenwärtig keine Updates verfügbar."}, Answers.Texts)
        End Using
    End Sub

    <Fact> Public Sub UploadIsTrueOnlyWhenTheServerStoredTheFile()
        File.WriteAllText(Path.Combine(Folder, "Notiz.txt"), "Zeile ä" & vbNewLine & "zwei")
        StartServer()
        ' The text with "ä" and a line break must arrive unchanged. An empty target name gives
        ' False and logs "result error", and a missing local file gives False as well.
        Assert.True(ProgramManagment.UploadFile(New FileInfo(Path.Combine(Folder, "Notiz.txt")), "Hochgeladen.txt"))
        Assert.Equal("Zeile ä" & vbNewLine & "zwei", File.ReadAllText(Path.Combine(ServerFolder, "Hochgeladen.txt")))
        Assert.False(ProgramManagment.UploadFile(New FileInfo(Path.Combine(Folder, "Notiz.txt")), ""))
        Assert.Contains("result error", File.ReadAllText(Path.Combine(Folder, "x10.log")))
        Assert.False(ProgramManagment.UploadFile(New FileInfo(Path.Combine(Folder, "Fehlt.txt"))))
    End Sub

    <Fact> Public Sub ExchangeListsOnlyDefinitionListsAndDownloadsAndUploadsThem()
        ' The one-shot answer lists three names, and only the .x10Rec files appear; the thread is
        ' joined before StartServer needs the port.
        Dim Answering = AnswerOnce("Eins.x10Rec" & vbCrLf & "Notizen.txt" & vbCrLf & "Zwei.x10Rec")
        Using Exchange As New frmDefTauscher
            Exchange.Show()
            Assert.Equal({"Eins.x10Rec", "Zwei.x10Rec"}, Exchange.lstRemote.Items.Cast(Of String))
        End Using
        Answering.Join()

        File.WriteAllText(Path.Combine(ServerFolder, "deflists/Geteilt.x10Rec"), "<Definitions />")
        StartServer()
        Using Exchange As New frmDefTauscher
            Exchange.Show()
            Exchange.lstRemote.SelectedItem = "Geteilt.x10Rec"
            ' Downloading copies the shared list into the program folder.
            Exchange.cmdDownload.PerformClick()
            Assert.Equal("<Definitions />", File.ReadAllText(Path.Combine(Folder, "Geteilt.x10Rec")))
            Exchange.lstLokal.SelectedItem = "Geteilt.x10Rec"
            ' The typed "upload" answers the upload's input prompt, and OK closes the thank-you
            ' message that follows.
            Using Answers As New DialogAnswerer(DialogAnswerer.Type("upload"), DialogAnswerer.Click("OK"))
                Exchange.cmdUpload.PerformClick()
                Assert.StartsWith("Lannozo bedankt sich", Answers.Texts(1))
            End Using
            ' Uploads land in the server folder itself, not in deflists, which is why the list
            ' uploaded below is moved into deflists before it can be listed and downloaded.
            Assert.True(File.Exists(Path.Combine(ServerFolder, "Geteilt.x10Rec")))
            Using New DialogAnswerer(DialogAnswerer.Click("Yes"))
                ' Confirming with Yes deletes the local copy.
                Exchange.cmdLöschen.PerformClick()
            End Using
            Assert.False(File.Exists(Path.Combine(Folder, "Geteilt.x10Rec")))

            ' A list that the program saved (UTF-16) comes back through the exchange and loads.
            AddDefinitions(NewDefinition(RemoteID, 3, MsgBoxAction("geteilt")))
            DefinitionManager.SaveDefinitionList(DefinitionManager.ActiveDefinitionList)
            ' The list view is refreshed so the newly saved definition list can be selected.
            Exchange.RefreshLocal()
            Exchange.lstLokal.SelectedItem = "Definitionen.x10Rec"
            Using New DialogAnswerer(DialogAnswerer.Type("upload"), DialogAnswerer.Click("OK"))
                Exchange.cmdUpload.PerformClick()
            End Using
            File.Move(Path.Combine(ServerFolder, "Definitionen.x10Rec"), Path.Combine(ServerFolder, "deflists/Hochgeladen.x10Rec"))
            Exchange.RefreshRemote()
            Exchange.lstRemote.SelectedItem = "Hochgeladen.x10Rec"
            Exchange.cmdDownload.PerformClick()
        End Using
        Using New DialogAnswerer()
            DefinitionManager.LoadDefinitionList(Path.Combine(Folder, "Hochgeladen.x10Rec"))
        End Using
        ' A single entry shows that loading replaced the in-memory definitions rather than adding
        ' to them.
        Assert.Equal({"geteilt"}, DefinitionManager.Definitions.Select(Function(d) d.Output(0).AdditionalInformation))
    End Sub

    <Fact> Public Sub PluginFileNamedByTheServerIsUsed()
        File.Copy(Path.Combine(Folder, "Plugins/X10Fernbedienung.dll"), Path.Combine(ServerFolder, "X10Fernbedienung.dll"))
        StartServer()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("OK"))
            ' The message names the file that the server reports for the plugin's ID.
            PluginManager.PluginIsMissing(RemoteID)
            Assert.StartsWith("Das Plugin mit der ID 2 aus der Datei X10Fernbedienung.dll konnte nicht geladen werden.", Answers.Texts(0))
        End Using

        ' Deactivated before loading as in ActivatingAPluginWhoseFileIsUnknownWaitsForARestart,
        ' but here the server names the file, so the plugin is activated at once without a
        ' restart.
        Settings.Setting("DeactivatedPlugins") = "&" & RemoteID & "&"
        UnloadPlugins()
        LoadPlugins()
        OpenMainForm().PluginlisteAnzeigenToolStripMenuItem1.PerformClick()
        Dim List = Application.OpenForms.OfType(Of frmPlugins).Single()
        Using Answers As New DialogAnswerer(DialogAnswerer.Click("Yes"), DialogAnswerer.Click("OK"))
            List.lstPlugins.SetItemChecked(List.lstPlugins.Items.Cast(Of PluginInList).ToList.FindIndex(Function(p) p.PluginID = RemoteID), True)
            Assert.Equal("Das Plugin wurde aktiviert und steht nun zur Verfügung.", Answers.Texts(1))
        End Using
        Assert.True(PluginManager.InputPlugins.Contains(RemoteID))
        Assert.Empty(PluginManager.AvailableDeactPlugins)
    End Sub

    Public Overrides Sub Dispose()
        ' The server process is ended before the base Dispose deletes the folder it serves from.
        If Server IsNot Nothing Then Server.Kill() : Server.WaitForExit()
        MyBase.Dispose()
    End Sub
End Class
