<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdInfoOptions = New System.Windows.Forms.Button
        Me.chkCloseMWandX10 = New System.Windows.Forms.CheckBox
        Me.chkStartupUpdate = New System.Windows.Forms.CheckBox
        Me.chkTrayDoubleClick = New System.Windows.Forms.CheckBox
        Me.chkShowAtStartup = New System.Windows.Forms.CheckBox
        Me.chkAutorun = New System.Windows.Forms.CheckBox
        Me.chkFadeMain = New System.Windows.Forms.CheckBox
        Me.cmdUpdate = New System.Windows.Forms.Button
        Me.cmdPluginDownloader = New System.Windows.Forms.Button
        Me.cmdPluginListe = New System.Windows.Forms.Button
        Me.lblStartDefList = New System.Windows.Forms.Label
        Me.cmdStartDefList = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(12, 242)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(343, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Schließen"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdInfoOptions)
        Me.GroupBox1.Controls.Add(Me.chkCloseMWandX10)
        Me.GroupBox1.Controls.Add(Me.chkStartupUpdate)
        Me.GroupBox1.Controls.Add(Me.chkTrayDoubleClick)
        Me.GroupBox1.Controls.Add(Me.chkShowAtStartup)
        Me.GroupBox1.Controls.Add(Me.chkAutorun)
        Me.GroupBox1.Controls.Add(Me.chkFadeMain)
        Me.GroupBox1.Controls.Add(Me.cmdUpdate)
        Me.GroupBox1.Controls.Add(Me.cmdPluginDownloader)
        Me.GroupBox1.Controls.Add(Me.cmdPluginListe)
        Me.GroupBox1.Controls.Add(Me.lblStartDefList)
        Me.GroupBox1.Controls.Add(Me.cmdStartDefList)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(341, 224)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Programmeinstellungen"
        '
        'cmdInfoOptions
        '
        Me.cmdInfoOptions.Location = New System.Drawing.Point(6, 192)
        Me.cmdInfoOptions.Name = "cmdInfoOptions"
        Me.cmdInfoOptions.Size = New System.Drawing.Size(329, 24)
        Me.cmdInfoOptions.TabIndex = 2
        Me.cmdInfoOptions.Text = "Infoanzeige konfigurieren"
        Me.cmdInfoOptions.UseVisualStyleBackColor = True
        '
        'chkCloseMWandX10
        '
        Me.chkCloseMWandX10.AutoSize = True
        Me.chkCloseMWandX10.Location = New System.Drawing.Point(6, 169)
        Me.chkCloseMWandX10.Name = "chkCloseMWandX10"
        Me.chkCloseMWandX10.Size = New System.Drawing.Size(294, 17)
        Me.chkCloseMWandX10.TabIndex = 12
        Me.chkCloseMWandX10.Text = "Schließen des Hauptfensters beendet X10Receiver.NET"
        Me.chkCloseMWandX10.UseVisualStyleBackColor = True
        '
        'chkStartupUpdate
        '
        Me.chkStartupUpdate.Location = New System.Drawing.Point(173, 81)
        Me.chkStartupUpdate.Name = "chkStartupUpdate"
        Me.chkStartupUpdate.Size = New System.Drawing.Size(157, 36)
        Me.chkStartupUpdate.TabIndex = 11
        Me.chkStartupUpdate.Text = "Beim Starten im Hintergrund nach  Updates suchen"
        Me.chkStartupUpdate.UseVisualStyleBackColor = True
        '
        'chkTrayDoubleClick
        '
        Me.chkTrayDoubleClick.AutoSize = True
        Me.chkTrayDoubleClick.Location = New System.Drawing.Point(6, 146)
        Me.chkTrayDoubleClick.Name = "chkTrayDoubleClick"
        Me.chkTrayDoubleClick.Size = New System.Drawing.Size(144, 17)
        Me.chkTrayDoubleClick.TabIndex = 3
        Me.chkTrayDoubleClick.Text = "Doppelklick auf Trayicon"
        Me.chkTrayDoubleClick.UseVisualStyleBackColor = True
        '
        'chkShowAtStartup
        '
        Me.chkShowAtStartup.AutoSize = True
        Me.chkShowAtStartup.Location = New System.Drawing.Point(169, 123)
        Me.chkShowAtStartup.Name = "chkShowAtStartup"
        Me.chkShowAtStartup.Size = New System.Drawing.Size(132, 17)
        Me.chkShowAtStartup.TabIndex = 9
        Me.chkShowAtStartup.Text = "Beim Starten anzeigen"
        Me.chkShowAtStartup.UseVisualStyleBackColor = True
        '
        'chkAutorun
        '
        Me.chkAutorun.AutoSize = True
        Me.chkAutorun.Location = New System.Drawing.Point(6, 123)
        Me.chkAutorun.Name = "chkAutorun"
        Me.chkAutorun.Size = New System.Drawing.Size(122, 17)
        Me.chkAutorun.TabIndex = 8
        Me.chkAutorun.Text = "Mit Windows &starten"
        Me.chkAutorun.UseVisualStyleBackColor = True
        '
        'chkFadeMain
        '
        Me.chkFadeMain.AutoSize = True
        Me.chkFadeMain.Location = New System.Drawing.Point(169, 146)
        Me.chkFadeMain.Name = "chkFadeMain"
        Me.chkFadeMain.Size = New System.Drawing.Size(170, 17)
        Me.chkFadeMain.TabIndex = 7
        Me.chkFadeMain.Text = "Einblendeeffekt (Hauptfenster)"
        Me.chkFadeMain.UseVisualStyleBackColor = True
        '
        'cmdUpdate
        '
        Me.cmdUpdate.Location = New System.Drawing.Point(6, 85)
        Me.cmdUpdate.Name = "cmdUpdate"
        Me.cmdUpdate.Size = New System.Drawing.Size(161, 27)
        Me.cmdUpdate.TabIndex = 6
        Me.cmdUpdate.Text = "Nach &Updates suchen"
        Me.cmdUpdate.UseVisualStyleBackColor = True
        '
        'cmdPluginDownloader
        '
        Me.cmdPluginDownloader.Location = New System.Drawing.Point(173, 52)
        Me.cmdPluginDownloader.Name = "cmdPluginDownloader"
        Me.cmdPluginDownloader.Size = New System.Drawing.Size(160, 27)
        Me.cmdPluginDownloader.TabIndex = 5
        Me.cmdPluginDownloader.Text = "&Neue Plugins herunterladen"
        Me.cmdPluginDownloader.UseVisualStyleBackColor = True
        '
        'cmdPluginListe
        '
        Me.cmdPluginListe.Location = New System.Drawing.Point(6, 52)
        Me.cmdPluginListe.Name = "cmdPluginListe"
        Me.cmdPluginListe.Size = New System.Drawing.Size(161, 27)
        Me.cmdPluginListe.TabIndex = 4
        Me.cmdPluginListe.Text = "Plugin&liste anzeigen"
        Me.cmdPluginListe.UseVisualStyleBackColor = True
        '
        'lblStartDefList
        '
        Me.lblStartDefList.Location = New System.Drawing.Point(173, 26)
        Me.lblStartDefList.Name = "lblStartDefList"
        Me.lblStartDefList.Size = New System.Drawing.Size(161, 20)
        Me.lblStartDefList.TabIndex = 3
        '
        'cmdStartDefList
        '
        Me.cmdStartDefList.Location = New System.Drawing.Point(6, 19)
        Me.cmdStartDefList.Name = "cmdStartDefList"
        Me.cmdStartDefList.Size = New System.Drawing.Size(161, 27)
        Me.cmdStartDefList.TabIndex = 2
        Me.cmdStartDefList.Text = "&Startdefinitionsliste festlegen"
        Me.cmdStartDefList.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "x10Rec"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Filter = "X10Receiver.Net Definitionslisten|*.x10Rec"
        Me.OpenFileDialog1.Title = "Bitte wählen Sie eine Definitionsliste"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(365, 277)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "X10Receiver.NET Optionen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdStartDefList As System.Windows.Forms.Button
    Friend WithEvents lblStartDefList As System.Windows.Forms.Label
    Friend WithEvents cmdPluginDownloader As System.Windows.Forms.Button
    Friend WithEvents cmdPluginListe As System.Windows.Forms.Button
    Friend WithEvents cmdUpdate As System.Windows.Forms.Button
    Friend WithEvents chkFadeMain As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkAutorun As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowAtStartup As System.Windows.Forms.CheckBox
    Friend WithEvents chkTrayDoubleClick As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartupUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents chkCloseMWandX10 As System.Windows.Forms.CheckBox
    Friend WithEvents cmdInfoOptions As System.Windows.Forms.Button

End Class
