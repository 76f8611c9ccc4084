<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportieren
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportieren))
        Me.cmdDatei = New System.Windows.Forms.Button
        Me.txtFile = New System.Windows.Forms.TextBox
        Me.cmdÖffnen = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstDefinitionen = New System.Windows.Forms.CheckedListBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.cmdSchließen = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.cmdAlle = New System.Windows.Forms.Button
        Me.cmdKeine = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cmdDatei
        '
        Me.cmdDatei.Location = New System.Drawing.Point(381, 11)
        Me.cmdDatei.Name = "cmdDatei"
        Me.cmdDatei.Size = New System.Drawing.Size(30, 20)
        Me.cmdDatei.TabIndex = 0
        Me.cmdDatei.Text = "..."
        Me.cmdDatei.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(50, 11)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(325, 20)
        Me.txtFile.TabIndex = 1
        '
        'cmdÖffnen
        '
        Me.cmdÖffnen.Location = New System.Drawing.Point(417, 12)
        Me.cmdÖffnen.Name = "cmdÖffnen"
        Me.cmdÖffnen.Size = New System.Drawing.Size(54, 19)
        Me.cmdÖffnen.TabIndex = 2
        Me.cmdÖffnen.Text = "Öffnen"
        Me.cmdÖffnen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Datei:"
        '
        'lstDefinitionen
        '
        Me.lstDefinitionen.CheckOnClick = True
        Me.lstDefinitionen.FormattingEnabled = True
        Me.lstDefinitionen.Location = New System.Drawing.Point(12, 37)
        Me.lstDefinitionen.Name = "lstDefinitionen"
        Me.lstDefinitionen.ScrollAlwaysVisible = True
        Me.lstDefinitionen.Size = New System.Drawing.Size(459, 274)
        Me.lstDefinitionen.TabIndex = 4
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*.x10Rec"
        Me.OpenFileDialog1.FileName = "Definitionen.x10Rec"
        Me.OpenFileDialog1.Filter = "X10Receiver Definitionslisten|*.x10Rec"
        Me.OpenFileDialog1.ShowReadOnly = True
        Me.OpenFileDialog1.Title = "Bitte wählen Sie eine Definitionslistendatei"
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Location = New System.Drawing.Point(381, 317)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(90, 29)
        Me.cmdSchließen.TabIndex = 5
        Me.cmdSchließen.Text = "Schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(177, 317)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(198, 29)
        Me.cmdImport.TabIndex = 6
        Me.cmdImport.Text = "Ausgewählte Definitionen importieren"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'cmdAlle
        '
        Me.cmdAlle.Location = New System.Drawing.Point(12, 317)
        Me.cmdAlle.Name = "cmdAlle"
        Me.cmdAlle.Size = New System.Drawing.Size(70, 29)
        Me.cmdAlle.TabIndex = 7
        Me.cmdAlle.Text = "Alle"
        Me.cmdAlle.UseVisualStyleBackColor = True
        '
        'cmdKeine
        '
        Me.cmdKeine.Location = New System.Drawing.Point(88, 317)
        Me.cmdKeine.Name = "cmdKeine"
        Me.cmdKeine.Size = New System.Drawing.Size(83, 29)
        Me.cmdKeine.TabIndex = 8
        Me.cmdKeine.Text = "Keine"
        Me.cmdKeine.UseVisualStyleBackColor = True
        '
        'frmImportieren
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 358)
        Me.Controls.Add(Me.cmdKeine)
        Me.Controls.Add(Me.cmdAlle)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.lstDefinitionen)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdÖffnen)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.cmdDatei)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmImportieren"
        Me.Text = "Definitionen importieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDatei As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents cmdÖffnen As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstDefinitionen As System.Windows.Forms.CheckedListBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents cmdAlle As System.Windows.Forms.Button
    Friend WithEvents cmdKeine As System.Windows.Forms.Button
End Class
