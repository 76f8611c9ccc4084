' Discovers, instantiates and registers plugins for the host program, keeping them in shared
' module-level collections sorted by role. LoadPlugins scans the Plugins folder for DLLs and
' registers the built-in receiver plugins first. It then hands each file to CreatePlugin, which
' reflects over the assembly, creates each concrete plugin type, and either loads it against
' TheHost or records it as deactivated. AdvancedCreatePlugin does the same for a single plugin ID.
' Initializehosts must run before loading, since plugins receive TheHost, and UnloadPlugins tears
' the collections down again.
Imports X10Interfaces
Imports System.Reflection
Imports System.IO
Imports System.Net
Imports System.Collections.ObjectModel

Module PluginManager
    ''' <summary>
    ''' Host object passed to each plugin's LoadPlugin; set by Initializehosts and cleared by
    ''' DestroyHosts.
    ''' </summary>
    Public WithEvents TheHost As IHost

    Public AdvancedController As IAdvancedControlling

    ''' <summary>
    ''' Information about plugins found but skipped because their ID is deactivated. Filled by the
    ''' built-in registration and by both reflection loaders; UnloadPlugins does not clear it.
    ''' </summary>
    Public AvailableDeactPlugins As New Collection(Of StrucPluginInformation)

    ''' <summary>
    ''' Plugins holds only reflection-loaded plugins, while the role collections below also hold the
    ''' built-in ones. One plugin can sit in several role collections when its PluginType combines
    ''' flags.
    ''' </summary>
    Public Plugins As PluginCollection
    Public InputPlugins As InputPluginCollection
    Public OutputPlugins As OutputPluginCollection
    Public OutputHandlingPlugins As OutputHandlingPluginCollection
    Public TheX10InputPlugin As clsX10ReceiverInput

    ''' <summary>
    ''' Deactivated IDs with each ID wrapped in ampersands, e.g. "&amp;11&amp;&amp;203&amp;".
    ''' Lookups test for "&amp;" &amp; ID &amp; "&amp;", so ID 1 does not match "&amp;11&amp;". It
    ''' must be set (LoadPlugins does this) before either create method runs, since Contains is
    ''' called on it.
    ''' </summary>
    Public DeactPlugins As String

    Public Function LoadPlugins() As Boolean
        ' The search is recursive, so DLLs in subfolders of Plugins are loaded too.
        Dim PluginFiles As ReadOnlyCollection(Of String) = Microsoft.VisualBasic.FileIO.FileSystem.GetFiles(ProgramManagment.ProgramFolder & "\Plugins\", FileIO.SearchOption.SearchAllSubDirectories, "*.dll")

        ' Returning here happens before the collections are recreated, so they keep whatever they
        ' held before.
        If PluginFiles.Count = 0 Then Return False

        InputPlugins = New InputPluginCollection
        OutputPlugins = New OutputPluginCollection
        OutputHandlingPlugins = New OutputHandlingPluginCollection
        Plugins = New PluginCollection

        DeactPlugins = X10Interfaces.modExchange.Settings.Setting("DeactivatedPlugins")

        ' Built-in plugins are registered first, so they count toward the minimum check below.
        AddX10ReceiverPlugins()

        For Each PluginFile As String In PluginFiles
            ' Any file whose full path contains "Interop." is never passed to CreatePlugin.
            If Not PluginFile.Contains("Interop.") Then CreatePlugin(PluginFile)
        Next

        ' At least one input and one output plugin, built-in or loaded, are required. Otherwise
        ' the user may reset the deactivation list, and False is returned either way.
        If InputPlugins.Count = 0 Or OutputPlugins.Count = 0 Then
            If MessageBox.Show("Es muss mindestens ein InputPlugin und mindestens ein OutputPlugin aktiviert sein. Wollen Sie die Liste der deaktivieren Plugins zurücksetzen, bevor das Programm beendet wird?", "Zu wenige Plugins installiert", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.Yes Then
                X10Interfaces.modExchange.Settings.Setting("DeactivatedPlugins") = ""
                X10Interfaces.modExchange.Settings.Save()
            End If
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Loads one assembly and registers every concrete type in it that implements a plugin
    ''' interface. All errors are logged or shown rather than thrown, so one bad file does not stop
    ''' the scan in LoadPlugins.
    ''' </summary>
    Friend Sub CreatePlugin(ByVal uncDllPath As String)

        Try

            Dim PluginAssembly As Assembly
            Try
                PluginAssembly = System.Reflection.Assembly.LoadFrom(uncDllPath)
            Catch ex As Exception
                ' Load failures of the listed helper libraries are ignored silently.
                ' InfoReplacement gets a dedicated message when the failure is a
                ' ReflectionTypeLoadException.
                Select Case Path.GetFileName(uncDllPath)
                    Case "x10net.dll", "inpout32.dll", "Interop.X10.dll", "Interop.EARTHLib.dll", "Interop.lglight.dll", "lglight.dll", "lglcd_dda_dll.dll"
                    Case "InfoReplacement.dll"
                        If TypeOf ex Is ReflectionTypeLoadException Then
                            MessageBox.Show("Das InfoReplacement-Plugin erfordert das .NET-Framework 3.5 zur Anzeige des Designs. Es ist offensichtlich nicht installiert.")
                        Else
                            ProgramManagment.Log("Fehler beim Pluginladen, genauer beim Assemblyladen von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
                        End If
                    Case Else
                        ProgramManagment.Log("Fehler beim Pluginladen, genauer beim Assemblyladen von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
                End Select
                Exit Sub
            End Try

            Dim PluginInterface As Type
            For Each PluginInterface In PluginAssembly.GetTypes

                ' FindInterfaces returns the implemented interfaces accepted by TypeFilter; a
                ' non-zero count converts to True.
                If PluginInterface.FindInterfaces(AddressOf TypeFilter, "").Length Then
                    If PluginInterface.IsInterface = False AndAlso PluginInterface.IsAbstract = False Then
                        Try

                            ' Needs a public parameterless constructor. A failure here or in
                            ' LoadPlugin is caught per type, so other types in the same assembly
                            ' still load.
                            Dim x As IPlugin = CType(System.Activator.CreateInstance(PluginInterface), IPlugin)

                            If DeactPlugins.Contains("&" & x.PluginID & "&") Then
                                AvailableDeactPlugins.Add(StrucPluginInformation.GetInfo(x))
                            Else
                                x.LoadPlugin(TheHost)
                                Plugins.Add(x)
                                ' PluginType is a flag set, so a plugin with both sending and
                                ' receiving flags lands in both OutputPlugins and InputPlugins.
                                If CBool(x.PluginType And PluginType.ISendingX10Data) Then OutputPlugins.Add(x)
                                If CBool(x.PluginType And PluginType.IReceivingX10Data) Then InputPlugins.Add(x)
                                If CBool(x.PluginType And PluginType.IBeingAnX10Output) Then OutputHandlingPlugins.Add(x)
                            End If

                        Catch ex As Exception
                            If Path.GetFileName(uncDllPath) = "X10Fernbedienung.dll" Then MessageBox.Show("Das Fernbedienungsplugin konnte nicht geladen werden. Dies liegt vermutlich daran, dass kein Treiber für Ihre Fernbedienung, der mit dem X10Receiver.NET zusammenarbeiten kann, installiert ist. Versuchen Sie es doch bitte mit dem X10Driver von www.plugin-portal.example.")
                            ProgramManagment.Log("Fehler beim Pluginladen oben von " & uncDllPath & " und dem Typ " & PluginInterface.FullName & ": " & vbNewLine & frmException.GetLongExString(ex))
                        End Try
                    End If
                End If
            Next
        Catch ex As Exception
            ProgramManagment.Log("Fehler beim Pluginladen unten von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Works like CreatePlugin, but only keeps types whose PluginID equals FixToPluginID, and
    ''' returns the first such plugin that is activated and loaded. It returns Nothing when the
    ''' assembly fails to load, no type matches, or every match is deactivated.
    ''' </summary>
    Friend Function AdvancedCreatePlugin(ByVal uncDllPath As String, ByVal FixToPluginID As Integer) As IPlugin

        Try

            Dim PluginAssembly As Assembly
            Try
                PluginAssembly = System.Reflection.Assembly.LoadFrom(uncDllPath)
            Catch ex As Exception
                Select Case Path.GetFileName(uncDllPath)
                    Case "InfoReplacement.dll"
                        If TypeOf ex Is ReflectionTypeLoadException Then
                            MessageBox.Show("Das InfoReplacement-Plugin erfordert das .NET-Framework 3.5 zur Anzeige des Designs. Es ist offensichtlich nicht installiert.")
                        Else
                            ProgramManagment.Log("Fehler beim erweiterten Pluginladen (ID " & FixToPluginID & "), genauer beim Assemblyladen von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
                        End If
                    Case Else
                        ProgramManagment.Log("Fehler beim erweiterten Pluginladen (ID " & FixToPluginID & "), genauer beim Assemblyladen von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
                End Select
                Return Nothing
            End Try

            Dim PluginInterface As Type
            For Each PluginInterface In PluginAssembly.GetTypes

                If PluginInterface.FindInterfaces(AddressOf TypeFilter, "").Length Then
                    If PluginInterface.IsInterface = False AndAlso PluginInterface.IsAbstract = False Then
                        Try

                            Dim x As IPlugin = CType(System.Activator.CreateInstance(PluginInterface), IPlugin)

                            ' Every candidate type is still instantiated, only to read its ID
                            ' before being skipped.
                            If x.PluginID <> FixToPluginID Then Continue For

                            If DeactPlugins.Contains("&" & x.PluginID & "&") Then
                                AvailableDeactPlugins.Add(StrucPluginInformation.GetInfo(x))
                            Else
                                x.LoadPlugin(TheHost)
                                Plugins.Add(x)
                                If CBool(x.PluginType And PluginType.ISendingX10Data) Then OutputPlugins.Add(x)
                                If CBool(x.PluginType And PluginType.IReceivingX10Data) Then InputPlugins.Add(x)
                                If CBool(x.PluginType And PluginType.IBeingAnX10Output) Then OutputHandlingPlugins.Add(x)
                                Return x
                            End If

                        Catch ex As Exception
                            ProgramManagment.Log("Fehler beim erweiterten Pluginladen (ID " & FixToPluginID & ") oben von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
                        End Try

                    End If
                End If
            Next

        Catch ex As Exception
            ProgramManagment.Log("Fehler beim erweiterten Pluginladen (ID " & FixToPluginID & ") unten von " & uncDllPath & ": " & vbNewLine & frmException.GetLongExString(ex))
        End Try

        Return Nothing

    End Function

    ''' <summary>
    ''' Matches by simple interface name only, so any interface named IPlugin, IInput, IOutput or
    ''' IOutputHandling qualifies regardless of namespace; filterCriteria is ignored.
    ''' </summary>
    Private Function TypeFilter(ByVal t As Type, ByVal filterCriteria As Object) As Boolean
        Return t.Name = "IInput" OrElse t.Name = "IOutput" OrElse t.Name = "IOutputHandling" OrElse t.Name = "IPlugin"
    End Function

    ''' <summary>
    ''' Registers the three plugins built into the program under the fixed IDs 1, 11 and 203. They
    ''' go only into their role collections, not into Plugins, and the output one is added without
    ''' LoadPlugin being called.
    ''' </summary>
    Private Sub AddX10ReceiverPlugins()

        If DeactPlugins.Contains("&1&") = False Then
            TheX10InputPlugin = New clsX10ReceiverInput
            TheX10InputPlugin.LoadPlugin(TheHost)
            InputPlugins.Add(TheX10InputPlugin)
        Else
            AvailableDeactPlugins.Add(clsX10ReceiverInput.GetPluginInformation)
        End If

        If DeactPlugins.Contains("&11&") = False Then
            OutputPlugins.Add(New clsX10ReceiverOutput)
        Else
            AvailableDeactPlugins.Add(clsX10ReceiverOutput.GetPluginInformation)
        End If

        If DeactPlugins.Contains("&203&") = False Then
            Dim x As New clsOutHandlerAbwechselnd
            x.LoadPlugin(TheHost)
            OutputHandlingPlugins.Add(x)
        Else
            AvailableDeactPlugins.Add(clsOutHandlerAbwechselnd.GetPluginInformation)
        End If

    End Sub


    ''' <summary>
    ''' UnloadPlugin is called only for members of Plugins, so built-in plugins are just dropped
    ''' from their collections. Errors from a plugin's UnloadPlugin are swallowed so the rest still
    ''' unload. Setting the collections to Nothing means LoadPlugins must run again before they are
    ''' used.
    ''' </summary>
    Public Sub UnloadPlugins()
        If Plugins Is Nothing = False Then
            For Each x In Plugins
                Try
                    x.UnloadPlugin()
                Catch ex As Exception

                End Try
            Next
            Plugins.Clear()
            InputPlugins.Clear()
            OutputPlugins.Clear()
            OutputHandlingPlugins.Clear()

            Plugins = Nothing
            InputPlugins = Nothing
            OutputPlugins = Nothing
            OutputHandlingPlugins = Nothing
        End If
    End Sub

    Public Sub Initializehosts()
        TheHost = New clsHost
        AdvancedController = New AdvancedControlling
    End Sub

    Public Sub DestroyHosts()
        TheHost = Nothing
        AdvancedController = Nothing
    End Sub

    Public Sub SendDefinitionListUnloaded()
        ' Reaches every input plugin, built-in ones included; InputPlugins must not be Nothing
        ' here, so this requires a prior successful load.
        For Each x As IInput In InputPlugins
            x.DefinitionListCleared()
        Next
    End Sub

    Public Sub PluginIsMissing(ByVal PluginID As Integer)
        ' Asks an online service for the file name belonging to PluginID. A reply of "unknown" or
        ' any download error falls back to the message without a file name.
        Dim wb As New WebClient
        Dim FileName As String = ""
        Try
            FileName = wb.DownloadString("http://v1.plugin-portal.example/plugins/filefromid.calculate.php?PluginID=" & PluginID)
            If FileName = "unknown" Then FileName = ""
        Catch
        End Try
        If FileName = "" Then
            MessageBox.Show("Das Plugin mit der ID " & PluginID & " konnte nicht geladen werden.")
        Else
            MessageBox.Show("Das Plugin mit der ID " & PluginID & " aus der Datei " & FileName & " konnte nicht geladen werden. Bitte wechseln Sie über das Plugin-Menü zum PluginDownloader, löschen Sie die Datei aus der linken Liste, wenn sie existiert, und laden Sie sie dann erneut herunter.")
        End If
    End Sub

End Module
