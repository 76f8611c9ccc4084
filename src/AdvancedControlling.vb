Imports System.Windows.Forms
Imports System.Collections.ObjectModel

''' <summary>
''' Contains procedures and functions that give other plugins control of X10Receiver
''' </summary>
Public Class AdvancedControlling
    Implements X10Interfaces.IAdvancedControlling


#Region "Definitionslisten"
    ''' <summary>
    ''' An index outside 0 to Count - 1 returns Nothing instead of throwing, so callers must check
    ''' the result before using it.
    ''' </summary>
    Public Function GetDefinition(ByVal DefIndex As Integer) As X10Interfaces.StrucDefinition Implements X10Interfaces.IAdvancedControlling.GetDefinition

        If DefIndex < 0 Or DefIndex >= DefinitionManager.Definitions.Count Then
            Return Nothing
        End If

        Return DefinitionManager.Definitions.Item(DefIndex)
    End Function


    ''' <summary>
    ''' Returns the collection that DefinitionManager holds. After changing it, call
    ''' CheckDefinitionListHasChanged so it gets saved, and UpdateDefinitionList so the GUI shows
    ''' it.
    ''' </summary>
    Public Function GetDefinitionList() As System.Collections.ObjectModel.Collection(Of X10Interfaces.StrucDefinition) Implements X10Interfaces.IAdvancedControlling.GetDefinitionList
        Return DefinitionManager.Definitions
    End Function

    ''' <summary>
    ''' The flag is raised and X10Receiver updates the GUI List when the right time is reached
    ''' </summary>
    ''' <remarks>Im Gegensatz zum LoadNewDefinitionList Event ist es hier nicht nötig, die Liste zu SPEICHERN</remarks>
    Public Sub UpdateDefinitionList() Implements X10Interfaces.IAdvancedControlling.UpdateDefinitionList
        ' With no main window there is no GUI list to refresh, so this does nothing.
        If ProgramManagment.MainForm Is Nothing Then Exit Sub
        ProgramManagment.MainForm.UpdateDefinitionListWithInvoke()
    End Sub

    Public Sub UpdateSingleDefInList(ByVal DefIndex As Integer) Implements X10Interfaces.IAdvancedControlling.UpdateSingleDefInList
        ' Does nothing when there is no main window or the index does not address an existing
        ' definition.
        If ProgramManagment.MainForm Is Nothing OrElse DefIndex < 0 Or DefIndex >= DefinitionManager.Definitions.Count Then Exit Sub
        ' Control.Invoke runs RefreshItem on the GUI thread and blocks until it finishes, so the
        ' item is refreshed when this returns.
        If ProgramManagment.MainForm.InvokeRequired Then
            ProgramManagment.MainForm.Invoke(New Action(Of Integer)(AddressOf ProgramManagment.MainForm.RefreshItem), DefIndex)
        Else
            ProgramManagment.MainForm.RefreshItem(DefIndex)
        End If
    End Sub

    ''' <summary>
    ''' Adds the definitions not yet being shown in the GUI list to the end of the list
    ''' </summary>
    ''' <remarks>This is needed, if within LoadNewDefinition a definition is added to the list</remarks>
    Public Sub AddLatestToList() Implements X10Interfaces.IAdvancedControlling.AddLatestToList
        ' With no main window there is no GUI list, and the definitions stay only in the
        ' collection.
        If ProgramManagment.MainForm Is Nothing Then Exit Sub
        ' AddLatestToList touches the list control, so it must run on the GUI thread.
        If ProgramManagment.MainForm.InvokeRequired Then
            ProgramManagment.MainForm.Invoke(New X10Interfaces.SimpleDelegate(AddressOf ProgramManagment.MainForm.AddLatestToList))
        Else
            ProgramManagment.MainForm.AddLatestToList()
        End If
    End Sub

    Public Sub SaveDefinitionList() Implements X10Interfaces.IAdvancedControlling.SaveDefinitionList
        SaveIfNeeded()
    End Sub
    Public Sub SaveDefinitionListAndAsk() Implements X10Interfaces.IAdvancedControlling.SaveDefinitionListAndAsk
        SaveIfNeededAndAsk()
    End Sub
    ''' <summary>
    ''' This only sets the changed flag. A later SaveIfNeeded or SaveIfNeededAndAsk then writes the
    ''' list.
    ''' </summary>
    Public Sub CheckDefinitionListHasChanged() Implements X10Interfaces.IAdvancedControlling.CheckDefinitionListHasChanged
        DefinitionManager.DefinitionListHasChanged = True
    End Sub
    Public Sub ShowAddDefDialog() Implements X10Interfaces.IAdvancedControlling.ShowAddDefDialog
        DefinitionManager.DefinitionErstellen()
    End Sub


    ''' <summary>
    ''' The order matters. The input plugin is told first, then the definition is added, shown in
    ''' the GUI list and marked changed. Selection relies on the GUI row already being added at the
    ''' last position.
    ''' </summary>
    Public Function AddDefinition(ByRef TheDef As X10Interfaces.StrucDefinition, ByVal ActivateItInList As Boolean) As Integer Implements X10Interfaces.IAdvancedControlling.AddDefinition
        ' This runs before the definition is added, so if the plugin call throws, the list stays
        ' unchanged.
        InputPlugins.Item(TheDef.Input.PluginID).EventLoadedToDefinitionList(TheDef.Input)
        Definitions.Add(TheDef)
        AddLatestToList()
        DefinitionListHasChanged = True
        If ActivateItInList AndAlso Not ProgramManagment.MainForm Is Nothing Then
            ' The new row is the last one, so its index equals the returned definition index. For
            ' example, after adding to 5 definitions both are 5.
            ProgramManagment.MainForm.lstDefinitions.Items.Item(Definitions.Count - 1).Selected = True
        End If
        ' This is the index of the added definition, valid for GetDefinition and
        ' UpdateSingleDefInList.
        Return Definitions.Count - 1
    End Function

    ''' <summary>
    ''' Returns a new StructDefinition (Initialized with defaults), but not yet initialized Input
    ''' </summary>
    ''' <returns>StructDefinition</returns>
    ''' <remarks>Use this function if you want to create a new definition. You can safely identify this definition as new one if its .NamedEvent is nothing</remarks>
    Public Function GetDefinitionWithoutInput() As X10Interfaces.StrucDefinition Implements X10Interfaces.IAdvancedControlling.GetDefinitionWithoutInput
        ' Each call creates a new frmDefinition just to build the default definition.
        Dim TheForm As New frmDefinition
        Return TheForm.GetDefinitionWithoutInput()
    End Function


    Public Sub ShowEditDefinitionDialog(ByVal DefIndex As Integer) Implements X10Interfaces.IAdvancedControlling.ShowEditDefinitionDialog
        DefinitionBearbeiten(DefIndex)
    End Sub

    ''' <summary>
    ''' Gets only an output handler (filled with default values) without input
    ''' </summary>
    Public Function GetOutputHandlerOnly(ByVal DefaultHandler As X10Interfaces.StrucOutputHandler) As X10Interfaces.StrucDefinition Implements X10Interfaces.IAdvancedControlling.GetOutputHandlerOnly
        Dim TheForm As New frmDefinition
        Return TheForm.GetOutputHandlerOnly(DefaultHandler)
    End Function
    ''' <summary>
    ''' Gets only an output handler (filled with nothing) without input
    ''' </summary>
    Public Function GetOutputHandlerOnly() As X10Interfaces.StrucDefinition Implements X10Interfaces.IAdvancedControlling.GetOutputHandlerOnly
        Dim TheForm As New frmDefinition
        ' Passing Nothing yields an output handler without any default values.
        Return TheForm.GetOutputHandlerOnly(Nothing)
    End Function

    ''' <summary>
    ''' Returns the definition at the given index of the inactive definitions list
    ''' </summary>
    Public Function GetInactiveDefinition(ByVal Index As Integer) As X10Interfaces.StrucDefinition Implements X10Interfaces.IAdvancedControlling.GetInactiveDefinition
        ' Same bounds rule as GetDefinition: an index outside 0 to Count - 1 returns Nothing.
        If Index < 0 Or Index > InactiveDefinitions.Count - 1 Then Return Nothing
        Return InactiveDefinitions(Index)
    End Function

    ''' <summary>
    ''' Returns a Collection containing StrucDefinition Objects, which represent the inactive definitions
    ''' </summary>
    ''' <returns>Collection(Of StrucDefinition)</returns>
    Public Function GetInactiveDefinitionList() As System.Collections.ObjectModel.Collection(Of X10Interfaces.StrucDefinition) Implements X10Interfaces.IAdvancedControlling.GetInactiveDefinitionList
        Return InactiveDefinitions
    End Function
#End Region

#Region "Plugins"

    ''' <summary>
    ''' Gets the List of input Plugins as in-out
    ''' </summary>
    Public Function GetInputPluginList() As X10Interfaces.InputPluginCollection Implements X10Interfaces.IAdvancedControlling.GetInputPluginList
        Return PluginManager.InputPlugins
    End Function
    ''' <summary>
    ''' Gets the List of output Plugins as in-out
    ''' </summary>
    Public Function GetOutputPluginList() As X10Interfaces.OutputPluginCollection Implements X10Interfaces.IAdvancedControlling.GetOutputPluginList
        Return PluginManager.OutputPlugins
    End Function

    ''' <summary>
    ''' Shows Plugin Options
    ''' </summary>
    ''' <param name="PluginID">ID of the plugin</param>
    ''' <returns>Wether it was possible to display the options. False if PluginID was invalid OR / AND Plugin does not offer Option</returns>
    Public Function OpenPluginOptions(ByVal PluginID As Integer) As Boolean Implements X10Interfaces.IAdvancedControlling.OpenPluginOptions
        ' The ID is checked first, so Item is never reached for an unknown plugin.
        If PluginManager.Plugins.Contains(PluginID) = True Then
            ' A plugin without an option window returns False, just like an unknown ID.
            If PluginManager.Plugins(PluginID).HasOptionWindow = False Then Return False
            PluginManager.Plugins.Item(PluginID).ShowOptions()
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Tests whether a Plugin with a certain ID exists
    ''' </summary>
    Public Function PluginExists(ByVal PluginID As Integer) As Boolean Implements X10Interfaces.IAdvancedControlling.PluginExists
        Return PluginManager.Plugins.Contains(PluginID)
    End Function

    ''' <summary>
    ''' Returns the PlugIn having the ID of value PluginID
    ''' </summary>
    Public Function GetPlugin(ByVal PluginID As Integer) As X10Interfaces.IPlugin Implements X10Interfaces.IAdvancedControlling.GetPlugin
        If Not PluginManager.Plugins.Contains(PluginID) Then Return Nothing
        Return PluginManager.Plugins.Item(PluginID)
    End Function

    ''' <summary>
    ''' Returns the list of Plugins as in-out
    ''' </summary>
    Public Function GetPluginList() As X10Interfaces.PluginCollection Implements X10Interfaces.IAdvancedControlling.GetPluginList
        Return PluginManager.Plugins
    End Function
    ''' <summary>
    ''' Returns a list of plugins that can handle Output Handlers
    ''' </summary>
    Public Function GetOutputHandlingPluginList() As X10Interfaces.OutputHandlingPluginCollection Implements X10Interfaces.IAdvancedControlling.GetOutputHandlingPluginList
        Return PluginManager.OutputHandlingPlugins
    End Function
#End Region

#Region "Anwendungseinstellungen und -informationen"
    Public Function GetAppPath() As String Implements X10Interfaces.IAdvancedControlling.GetAppPath
        Return ProgramManagment.ProgramFolder
    End Function

    ''' <summary>
    ''' Opens the Definition List at the given path
    ''' </summary>
    Public Sub OpenDefinitionList(ByVal DefPath As String) Implements X10Interfaces.IAdvancedControlling.OpenDefinitionList
        ' The order matters. The user is asked to save the current list before plugins are told it
        ' is unloaded, and only then is the new list loaded.
        DefinitionManager.SaveIfNeededAndAsk()
        PluginManager.SendDefinitionListUnloaded()
        DefinitionManager.LoadDefinitionList(DefPath)
    End Sub

    ''' <summary>
    ''' Saves the Definition List (without asking) if needed
    ''' </summary>
    Public Sub SaveIfNeeded() Implements X10Interfaces.IAdvancedControlling.SaveIfNeeded
        DefinitionManager.SaveIfNeeded()
    End Sub
    ''' <summary>
    ''' Saves the Definition List (with asking!, same as the save on closing) if needed
    ''' </summary>
    Public Sub SaveIfNeededAndAsk() Implements X10Interfaces.IAdvancedControlling.SaveIfNeededAndAsk
        DefinitionManager.SaveIfNeededAndAsk()
    End Sub

    Public Function GetSettingsFolder() As String Implements X10Interfaces.IAdvancedControlling.GetSettingsFolder
        Return ProgramManagment.SettingsFolder
    End Function


    ''' <summary>
    ''' Interrupts the currently running run through of Definition actions
    ''' </summary>
    Public Sub ActionAusführungAbbrechen() Implements X10Interfaces.IAdvancedControlling.ActionAusführungAbbrechen
        ' This only sets the flag and returns at once. The running action loop has to notice it to
        ' stop.
        DefinitionManager.AusführungAbbrechen = True
    End Sub

    ''' <summary>
    ''' Selects an item in the GUI Definition list with a certain index
    ''' </summary>
    Public Sub SelectDefInList(ByVal Index As Integer) Implements X10Interfaces.IAdvancedControlling.SelectDefInList
        If ProgramManagment.MainForm Is Nothing Then Exit Sub
        ' The index is passed on unchecked.
        ProgramManagment.MainForm.SelectItemInList(Index)
    End Sub


    Public Function GetMainWindowsHandle() As System.IntPtr Implements X10Interfaces.IAdvancedControlling.GetMainWindowsHandle
        ' Nothing for IntPtr is IntPtr.Zero, so callers get Zero when there is no main window.
        If ProgramManagment.MainForm Is Nothing Then Return Nothing
        ' Reading Handle makes Windows Forms create the window handle if it does not exist yet.
        Return ProgramManagment.MainForm.Handle
    End Function

    Public Function GetMainWindow() As System.Windows.Forms.Form Implements X10Interfaces.IAdvancedControlling.GetMainWindow
        Return ProgramManagment.MainForm
    End Function

    Public Function GetSetting(ByVal SettingName As String) As String Implements X10Interfaces.IAdvancedControlling.GetSetting
        Return X10Interfaces.modExchange.Settings.GetSetting(SettingName)
    End Function

    Public Function GetSettingWithDefault(ByVal SettingName As String, ByVal DefaultValue As String) As String Implements X10Interfaces.IAdvancedControlling.GetSettingWithDefault
        Return X10Interfaces.modExchange.Settings.GetSettingWithDefault(SettingName, DefaultValue)
    End Function

    Public Sub RaiseError(ByVal Ex As System.Exception, ByVal AddInf As String) Implements X10Interfaces.IAdvancedControlling.RaiseError
        ProgramManagment.HandleException(Ex, AddInf)
    End Sub

    Public Sub SaveSetting(ByVal SettingName As String, ByVal SettingValue As String) Implements X10Interfaces.IAdvancedControlling.SaveSetting
        X10Interfaces.modExchange.Settings.SaveSetting(SettingName, SettingValue)
    End Sub
#End Region


#Region "Alles mit GUI-Thread zu tun!"

    Public ReadOnly Property InstanceID As Integer Implements X10Interfaces.IAdvancedControlling.InstanceID
        Get
            Return ProgramManagment.InstanceID
        End Get
    End Property

    ''' <summary>
    ''' Raises a doevents
    ''' </summary>
    ''' <remarks>Hint: Using DoEvents inside a plugin could cause problem for other PlugIns!</remarks>
    Public Sub DoEvents() Implements X10Interfaces.IAdvancedControlling.DoEvents
        ' This processes pending window messages, so event handlers, including other plugins'
        ' code, can run again before it returns.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Tells X10Receiver to execute an assigned delegate function
    ''' </summary>
    Public Function Invoke(ByVal method As System.Delegate) As Object Implements X10Interfaces.IAdvancedControlling.Invoke
        ' BeginInvoke queues the delegate and returns without waiting, unlike the overload with
        ' arguments.
        Return X10Interfaces.clsSendmessageReceiver.Instance.BeginInvoke(method)
    End Function

    Public Function Invoke(ByVal method As System.Delegate, ByVal ParamArray args() As Object) As Object Implements X10Interfaces.IAdvancedControlling.Invoke
        ' This uses Invoke rather than BeginInvoke, so the delegate's result is returned to the
        ' caller.
        Return X10Interfaces.clsSendmessageReceiver.Instance.Invoke(method, args)
    End Function
#End Region

#Region "Funktionen des MainForm erzwingen"
    ''' <summary>
    ''' Hides the main window
    ''' </summary>
    Public Sub HideMainWindow() Implements X10Interfaces.IAdvancedControlling.HideMainWindow
        ProgramManagment.HideMainForm()
    End Sub
    Public Sub ShowHideMainWindow() Implements X10Interfaces.IAdvancedControlling.ShowHideMainWindow
        ProgramManagment.ShowHideMainForm()
    End Sub
    Public Sub ShowMainWindow() Implements X10Interfaces.IAdvancedControlling.ShowMainWindow
        ProgramManagment.ShowMainForm()
    End Sub
#End Region

End Class
