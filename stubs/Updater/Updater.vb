Imports System.Net
Imports System.Xml

''' <summary>
''' Stand-in for Updater.exe, the helper beside X10Receiver.NET.exe that does the file work the
''' program can't do while it runs:
'''   -deletefile P / -deletefolder P  deletes the file or the folder P
'''   -docopy            copies Update\ and Update\Plugins\ of the settings folder into the program
'''                      folder and its Plugins\, then starts the program again with -autoupdated
'''   -docopy2           copies only Update\Plugins\ into Plugins\ and returns
'''   -dodeletion        deletes the plugin files named in ToDelete.info, starts the program again
'''   -doplugindownload  downloads each DLL the update server lists that Plugins\ lacks, with the
'''                      DLLs requireddlls names for it, and starts the program again
''' Where the program ends itself after starting the helper, the helper waits for that first.
''' </summary>
Module Updater
    ' The program starts the helper as ProgramFolder & "\Updater.exe"; under Mono that backslash
    ' stays in the path of the assembly.
    Private ReadOnly ProgramFolder As String = Path.GetDirectoryName(GetType(Updater).Assembly.Location.Replace("\"c, "/"c))
    Private ReadOnly PluginFolder As String = Path.Combine(ProgramFolder, "Plugins")
    Private ReadOnly SettingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "X10Receiver.NET")
    Private Const Server As String = "http://v1.updates.example/plugins/"

    Sub Main(ByVal Args() As String)
        Dim Target = String.Join(" ", Args.Skip(1)).Trim(""""c)
        Select Case Args(0)
            Case "-deletefile"
                File.Delete(Target)
            Case "-deletefolder"
                Directory.Delete(Target, True)
            Case "-docopy"
                WaitForProgramEnd()
                CopyFiles(Path.Combine(SettingsFolder, "Update"), ProgramFolder)
                CopyFiles(Path.Combine(SettingsFolder, "Update", "Plugins"), PluginFolder)
                StartProgram("-autoupdated")
            Case "-docopy2"
                CopyFiles(Path.Combine(SettingsFolder, "Update", "Plugins"), PluginFolder)
            Case "-dodeletion"
                WaitForProgramEnd()
                Dim List = Path.Combine(SettingsFolder, "ToDelete.info")
                For Each Name In File.ReadAllLines(List).Where(Function(l) l.Trim() <> "")
                    File.Delete(Path.Combine(PluginFolder, Path.GetFileName(Name.Trim())))
                Next
                File.Delete(List)
                StartProgram("")
            Case "-doplugindownload"
                WaitForProgramEnd()
                DownloadPlugins()
                StartProgram("")
        End Select
    End Sub

    Private Sub CopyFiles(ByVal FromFolder As String, ByVal ToFolder As String)
        If Not Directory.Exists(FromFolder) Then Exit Sub
        For Each Source In Directory.GetFiles(FromFolder)
            File.Copy(Source, Path.Combine(ToFolder, Path.GetFileName(Source)), True)
        Next
    End Sub

    Private Sub DownloadPlugins()
        Using Client As New WebClient
            Dim List As New XmlDocument With {.XmlResolver = Nothing}
            List.LoadXml(Client.DownloadString(Server & "update.php"))
            For Each Entry As XmlElement In List.SelectNodes("//File")
                Dim Name = Path.GetFileName(Entry.GetAttribute("Filename"))
                If Not Name.EndsWith(".dll", StringComparison.OrdinalIgnoreCase) OrElse Name = "X10Interfaces.dll" OrElse File.Exists(Path.Combine(PluginFolder, Name)) Then Continue For
                Client.DownloadFile(Server & Name, Path.Combine(PluginFolder, Name))
                Dim Required = Client.DownloadString(Server & "requireddlls.calculate.php?ForDLL=" & Uri.EscapeDataString(Name))
                If Required = "none" Then Continue For
                For Each Needed In Required.Split(","c).Select(AddressOf Path.GetFileName)
                    If Not File.Exists(Path.Combine(PluginFolder, Needed)) Then Client.DownloadFile(Server & Needed, Path.Combine(PluginFolder, Needed))
                Next
            Next
        End Using
    End Sub

    ''' <summary>Waits (at most 30 seconds) until no X10Receiver.NET runs any more.</summary>
    Private Sub WaitForProgramEnd()
        Dim Timeout = Now.AddSeconds(30)
        While Process.GetProcessesByName("X10Receiver.NET").Length > 0 AndAlso Now < Timeout
            Threading.Thread.Sleep(200)
        End While
    End Sub

    Private Sub StartProgram(ByVal Arguments As String)
        Process.Start(Path.Combine(ProgramFolder, "X10Receiver.NET.exe"), Arguments)
    End Sub
End Module
