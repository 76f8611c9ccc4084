Option Explicit On

Public Class clsHost : Implements X10Interfaces.IHost

    ''' <summary>
    ''' An input module raised an event
    ''' </summary>
    Public Sub EventRaised(ByRef TheEvent As X10Interfaces.StrucEvent) Implements X10Interfaces.IHost.EventRaised
        ' The event is passed by reference as received, so changes made during handling reach the
        ' input module.
        RaiseAnEvent(TheEvent)
    End Sub

    Public Function GetVersion() As System.Version Implements X10Interfaces.IHost.GetVersion
        ' This is the version of the host application, not of the calling plugin.
        Return My.Application.Info.Version
    End Function

    ''' <summary>
    ''' Returns an object from whose class more functions can be executed. For example: Set an Input root to a certain value, thus triggering the according event.
    ''' </summary>
    ''' <value>X10Interfaces.IAdvancedControlling</value>
    ''' <returns>IAdvancedControlling</returns>
    Public Function GetAdvancedController() As X10Interfaces.IAdvancedControlling Implements X10Interfaces.IHost.GetAdvancedController
        Return AdvancedController
    End Function

    Public Sub ExecuteSingleAction(ByRef TheAction As X10Interfaces.StrucAction) Implements X10Interfaces.IHost.ExecuteSingleAction
        Try
            ' Any exception here, including one from looking up an unknown plugin ID, goes to
            ' HandleException and does not reach the caller.
            OutputPlugins.Item(TheAction.PluginID).ExecuteAction(TheAction.ActionID, TheAction.AdditionalInformation)
        Catch ex As Exception
            ProgramManagment.HandleException(ex, "Aus ExecuteSingleAction")
        End Try
    End Sub

    ''' <summary>
    ''' Executes the actions configured in the command collection object within X10Receiver
    ''' </summary>
    Public Sub RaiseActionCollection(ByRef TheActions As X10Interfaces.clsActionCollection) Implements X10Interfaces.IHost.RaiseActionCollection
        ' There is no Try here, so an exception from one action skips the rest of the collection
        ' and reaches the caller.
        For Each CurrentAction As X10Interfaces.StrucAction In TheActions
            OutputPlugins.Item(CurrentAction.PluginID).ExecuteAction(CurrentAction.ActionID, CurrentAction.AdditionalInformation)
        Next
    End Sub


End Class
