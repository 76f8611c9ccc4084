' Shows a dialog where the user picks one message-importance level with radio buttons and records
' that choice in the public foraction field. Pressing OK stores the chosen Information value and a
' matching German description in foraction, then closes the dialog with OK. Cancel closes the
' dialog with Cancel and leaves foraction unchanged.
Imports X10Interfaces
Public Class frmInfowichtigkeit

    ''' <summary>
    ''' The caller reads this field after the dialog closes. Only AdditionalInformation and
    ''' Description are written here.
    ''' </summary>
    Public foraction As StrucAction
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Select Case True runs the first case whose radio button is checked. If none is checked,
        ' foraction keeps its earlier values, but the dialog still returns OK.
        Select Case True
            Case optAlle.Checked
                foraction.AdditionalInformation = Information.ALLE
                foraction.Description = "Infowichtigkeit ändern: Alle Meldungen"
            Case optNurBestätigungen.Checked
                foraction.AdditionalInformation = Information.NURBESTÄTIGUNGEN
                foraction.Description = "Infowichtigkeit ändern: Nur Bestätigungen"
            Case optNurWichtBestätigungen.Checked
                foraction.AdditionalInformation = Information.NURWICHTIGEBESTÄTIGUNGEN
                foraction.Description = "Infowichtigkeit ändern: Nur wichtige Bestätigungen"
            Case optWichtiges.Checked
                foraction.AdditionalInformation = Information.NURWICHTIGE
                foraction.Description = "Infowichtigkeit ändern: Nur Wichtiges"
            Case optFehler.Checked
                foraction.AdditionalInformation = Information.NURFEHLER
                foraction.Description = "Infowichtigkeit ändern: Nur Fehler"
            Case optSchwereFehler.Checked
                foraction.AdditionalInformation = Information.NURSCHWERERFEHLER
                foraction.Description = "Infowichtigkeit ändern: Nur schwere Fehler"
            Case optNichts.Checked
                foraction.AdditionalInformation = Information.NICHTS
                foraction.Description = "Infowichtigkeit ändern: Nichts"
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInfowichtigkeit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
