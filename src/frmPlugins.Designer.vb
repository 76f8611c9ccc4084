<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlugins
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlugins))
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblPluginTyp = New System.Windows.Forms.Label
        Me.cmdOptions = New System.Windows.Forms.Button
        Me.lstEventsOrActions = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblPluginID = New System.Windows.Forms.Label
        Me.lblPluginName = New System.Windows.Forms.Label
        Me.cmdSchließen = New System.Windows.Forms.Button
        Me.cmdDownload = New System.Windows.Forms.Button
        Me.lstPlugins = New System.Windows.Forms.CheckedListBox
        Me.cmdDeactUnneeded = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Plugins (aktivierte sind angehakt):"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.lblPluginTyp)
        Me.GroupBox1.Controls.Add(Me.cmdOptions)
        Me.GroupBox1.Controls.Add(Me.lstEventsOrActions)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.lblPluginID)
        Me.GroupBox1.Controls.Add(Me.lblPluginName)
        Me.GroupBox1.Location = New System.Drawing.Point(281, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(266, 377)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Erweiterte Informationen zum gewählten Plugin"
        '
        'lblPluginTyp
        '
        Me.lblPluginTyp.AutoSize = True
        Me.lblPluginTyp.Location = New System.Drawing.Point(6, 16)
        Me.lblPluginTyp.Name = "lblPluginTyp"
        Me.lblPluginTyp.Size = New System.Drawing.Size(57, 13)
        Me.lblPluginTyp.TabIndex = 5
        Me.lblPluginTyp.Text = "PluginTyp:"
        '
        'cmdOptions
        '
        Me.cmdOptions.Location = New System.Drawing.Point(6, 66)
        Me.cmdOptions.Name = "cmdOptions"
        Me.cmdOptions.Size = New System.Drawing.Size(254, 28)
        Me.cmdOptions.TabIndex = 4
        Me.cmdOptions.Text = "Optionen für Plugin anzeigen"
        Me.cmdOptions.UseVisualStyleBackColor = True
        '
        'lstEventsOrActions
        '
        Me.lstEventsOrActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstEventsOrActions.FormattingEnabled = True
        Me.lstEventsOrActions.Location = New System.Drawing.Point(9, 113)
        Me.lstEventsOrActions.Name = "lstEventsOrActions"
        Me.lstEventsOrActions.Size = New System.Drawing.Size(251, 251)
        Me.lstEventsOrActions.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 97)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Vorhandene Events bzw. Actions:"
        '
        'lblPluginID
        '
        Me.lblPluginID.AutoSize = True
        Me.lblPluginID.Location = New System.Drawing.Point(6, 50)
        Me.lblPluginID.Name = "lblPluginID"
        Me.lblPluginID.Size = New System.Drawing.Size(50, 13)
        Me.lblPluginID.TabIndex = 1
        Me.lblPluginID.Text = "PluginID:"
        '
        'lblPluginName
        '
        Me.lblPluginName.AutoSize = True
        Me.lblPluginName.Location = New System.Drawing.Point(6, 33)
        Me.lblPluginName.Name = "lblPluginName"
        Me.lblPluginName.Size = New System.Drawing.Size(67, 13)
        Me.lblPluginName.TabIndex = 0
        Me.lblPluginName.Text = "PluginName:"
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSchließen.Location = New System.Drawing.Point(12, 367)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(263, 22)
        Me.cmdSchließen.TabIndex = 5
        Me.cmdSchließen.Text = "Schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'cmdDownload
        '
        Me.cmdDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownload.Location = New System.Drawing.Point(12, 325)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(116, 36)
        Me.cmdDownload.TabIndex = 6
        Me.cmdDownload.Text = "Weitere Plugins herunterladen"
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'lstPlugins
        '
        Me.lstPlugins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPlugins.FormattingEnabled = True
        Me.lstPlugins.Location = New System.Drawing.Point(11, 25)
        Me.lstPlugins.Name = "lstPlugins"
        Me.lstPlugins.Size = New System.Drawing.Size(264, 289)
        Me.lstPlugins.Sorted = True
        Me.lstPlugins.TabIndex = 7
        '
        'cmdDeactUnneeded
        '
        Me.cmdDeactUnneeded.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDeactUnneeded.Location = New System.Drawing.Point(134, 325)
        Me.cmdDeactUnneeded.Name = "cmdDeactUnneeded"
        Me.cmdDeactUnneeded.Size = New System.Drawing.Size(141, 36)
        Me.cmdDeactUnneeded.TabIndex = 8
        Me.cmdDeactUnneeded.Text = "Nicht benötigte Plugins deaktivieren"
        Me.cmdDeactUnneeded.UseVisualStyleBackColor = True
        '
        'frmPlugins
        '
        Me.AcceptButton = Me.cmdSchließen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 401)
        Me.Controls.Add(Me.cmdDeactUnneeded)
        Me.Controls.Add(Me.lstPlugins)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPlugins"
        Me.Text = "Pluginliste und Plugineinstellungen"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstEventsOrActions As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblPluginID As System.Windows.Forms.Label
    Friend WithEvents lblPluginName As System.Windows.Forms.Label
    Friend WithEvents cmdOptions As System.Windows.Forms.Button
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents lblPluginTyp As System.Windows.Forms.Label
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents lstPlugins As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdDeactUnneeded As System.Windows.Forms.Button
End Class
