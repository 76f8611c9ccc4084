<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmException
    Inherits System.Windows.Forms.Form

#Region "Vom Windows Form Designer generierter Code"
    ''' <summary>
    ''' Überschreibt den Löschvorgang, um eine Bereinigung der Komponentenliste zu erzwingen.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmException))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtFehler = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdLogMessage = New System.Windows.Forms.Button
        Me.cmdUploadLog = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(396, 465)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(185, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Programmausführung fortsetzen"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(396, 436)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(184, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "X10Receiver.NET beenden"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(569, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Während der Programmausführung von X10Receiver.NET ist ein Fehler aufgetreten. We" & _
            "itere Informationen zum Fehler:"
        '
        'txtFehler
        '
        Me.txtFehler.BackColor = System.Drawing.SystemColors.Control
        Me.txtFehler.Location = New System.Drawing.Point(15, 25)
        Me.txtFehler.Multiline = True
        Me.txtFehler.Name = "txtFehler"
        Me.txtFehler.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFehler.Size = New System.Drawing.Size(566, 312)
        Me.txtFehler.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 340)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(569, 93)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'cmdLogMessage
        '
        Me.cmdLogMessage.Location = New System.Drawing.Point(12, 436)
        Me.cmdLogMessage.Name = "cmdLogMessage"
        Me.cmdLogMessage.Size = New System.Drawing.Size(219, 23)
        Me.cmdLogMessage.TabIndex = 4
        Me.cmdLogMessage.Text = "Persönliche Nachricht ins Logfile schreiben"
        '
        'cmdUploadLog
        '
        Me.cmdUploadLog.Location = New System.Drawing.Point(12, 465)
        Me.cmdUploadLog.Name = "cmdUploadLog"
        Me.cmdUploadLog.Size = New System.Drawing.Size(219, 23)
        Me.cmdUploadLog.TabIndex = 5
        Me.cmdUploadLog.Text = "Logfile hochladen"
        '
        'frmException
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(592, 499)
        Me.Controls.Add(Me.cmdUploadLog)
        Me.Controls.Add(Me.cmdLogMessage)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtFehler)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmException"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "X10: Es ist ein Fehler aufgetreten"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFehler As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdLogMessage As System.Windows.Forms.Button
    Friend WithEvents cmdUploadLog As System.Windows.Forms.Button

#End Region

End Class
