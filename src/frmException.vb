Public Class frmException
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Meldet eine Exception und gibt die Auswahl des Users an den Aufrufer zurück
    ''' </summary>
    ''' <param name="Ex">Die Exception die aufgetreten ist</param>
    ''' <param name="AddInf">Die Zusatzinformation, die angibt, wobei der Fehler aufgetreten ist.</param>
    ''' <returns>Das DialogResult aus der Auswahl des Users</returns>
    Public Function ExceptionRaised(ByVal Ex As Exception, ByVal AddInf As String) As DialogResult

        ' "G" gives date and time in the current culture's format.
        txtFehler.Text = "Fehlermeldung vom " & Format(Now, "G") & ":" & vbNewLine & _
            "ZusatzInfo: " & AddInf & vbNewLine & _
            GetLongExString(Ex)

        ' Blocks until the user chooses; OK comes only from the OK button, Cancel from the quit
        ' button, Esc or closing the window.
        Return Me.ShowDialog()


    End Function
    ''' <summary>
    ''' Erzeugt eine ausführliche Beschreibung der Exception inklusive aller InnerExceptions
    ''' </summary>
    ''' <param name="Ex">Die Exception, die beschrieben werden soll</param>
    Shared Function GetLongExString(ByVal Ex As Exception) As String
        ' With Resume Next, any line here that throws is skipped and its text left out, so a
        ' report is still returned for the error dialog.
        On Error Resume Next 'nur zur Sicherheit wegen des Functionen von diese Function, weil dies ist die Function die Errors behandeln ;-)
        Dim crtEx As Exception = Ex
        If crtEx Is Nothing Then Return "Ex was Nothing (in GetLongExString())"
        Dim info As String = "Exception:" & vbNewLine

        info &= "Typ: " & crtEx.GetType().Name & vbNewLine
        info &= "Message: " & crtEx.Message & vbNewLine
        info &= "StackTrace: " & crtEx.StackTrace.ToString() & vbNewLine
        info &= "Source: " & crtEx.Source & vbNewLine

        If crtEx.Data.Count = 0 Then
            info &= "Keine Daten in .Data vorhanden" & vbNewLine
        Else 'Custom Data-Keys are loops through here
            info &= "Daten in .Data: " & vbNewLine
            Dim dicKey As Object
            For Each dicKey In crtEx.Data.Keys
                info &= dicKey.ToString() & " => " & crtEx.Data(dicKey).ToString() & vbNewLine
            Next
        End If
        If crtEx.InnerException Is Nothing Then
            info &= "Keine InnerException"
        Else 'loops recursively through innerexceptions
            info &= "================ InnerException START ================" & vbNewLine
            ' Each inner exception is rendered in the same format and nested between the markers,
            ' so a chain of n causes gives n nested blocks.
            info &= GetLongExString(crtEx.InnerException) & vbNewLine
            info &= "================ InnerException ENDE =================" 'Trennlinie sollte die Inner exceptions sehr deutlich gegenüber dem Rest hervorheben
        End If

        Return info
    End Function

    Private Sub cmdLogMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLogMessage.Click
        Dim strMsg As String = InputBox("Bitte geben Sie die Nachricht an Lannozo ein, die noch ins Logfile geschrieben werden soll.", "Nachricht an Lannozo")
        ' InputBox returns an empty string on Cancel, so cancelling writes nothing.
        If strMsg <> "" Then
            ProgramManagment.Log("Persönliche Nachricht: " + strMsg)
        End If
    End Sub

    Private Sub cmdUploadLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdUploadLog.Click
        If MessageBox.Show("Wollen Sie noch eine Kontaktadresse (Email) angeben, damit wir Sie benachrichtigen können, wenn der Bug behoben wurde?", "Kontaktadresse", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim strMsg As String = InputBox("Bitte geben Sie Ihre Email-Adresse ein.", "Email-Adresse")
            If strMsg <> "" Then
                ProgramManagment.Log("=================== KONTAKTADRESSE ==================" + vbNewLine + "lautet: " + strMsg)
            End If
        End If


        ' The extra info is written before uploading so that it is part of the uploaded file; the
        ' upload runs whether or not an address was given.
        ProgramManagment.WriteAdvancedInfoToLogfile()
        ProgramManagment.UploadLog()
    End Sub
End Class
