<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPluginDownloader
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPluginDownloader))
        Me.cmdSchließen = New System.Windows.Forms.Button()
        Me.grpPluginDownloader = New System.Windows.Forms.GroupBox()
        Me.lstLocalPlugins = New System.Windows.Forms.CheckedListBox()
        Me.lblRemVersion = New System.Windows.Forms.Label()
        Me.lblLocVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.lstRemotePlugins = New System.Windows.Forms.ListBox()
        Me.cmdLöschen = New System.Windows.Forms.Button()
        Me.grpPluginDownloader.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSchließen.Location = New System.Drawing.Point(12, 420)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(411, 34)
        Me.cmdSchließen.TabIndex = 14
        Me.cmdSchließen.Text = "Den PluginDownloader schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'grpPluginDownloader
        '
        Me.grpPluginDownloader.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPluginDownloader.Controls.Add(Me.lstLocalPlugins)
        Me.grpPluginDownloader.Controls.Add(Me.lblRemVersion)
        Me.grpPluginDownloader.Controls.Add(Me.lblLocVersion)
        Me.grpPluginDownloader.Controls.Add(Me.Label1)
        Me.grpPluginDownloader.Controls.Add(Me.Label2)
        Me.grpPluginDownloader.Controls.Add(Me.cmdDownload)
        Me.grpPluginDownloader.Controls.Add(Me.lstRemotePlugins)
        Me.grpPluginDownloader.Controls.Add(Me.cmdLöschen)
        Me.grpPluginDownloader.Location = New System.Drawing.Point(12, 12)
        Me.grpPluginDownloader.Name = "grpPluginDownloader"
        Me.grpPluginDownloader.Size = New System.Drawing.Size(411, 402)
        Me.grpPluginDownloader.TabIndex = 13
        Me.grpPluginDownloader.TabStop = False
        Me.grpPluginDownloader.Text = "Plugins herunterladen"
        '
        'lstLocalPlugins
        '
        Me.lstLocalPlugins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstLocalPlugins.FormattingEnabled = True
        Me.lstLocalPlugins.Location = New System.Drawing.Point(9, 32)
        Me.lstLocalPlugins.Name = "lstLocalPlugins"
        Me.lstLocalPlugins.Size = New System.Drawing.Size(192, 304)
        Me.lstLocalPlugins.Sorted = True
        Me.lstLocalPlugins.TabIndex = 11
        '
        'lblRemVersion
        '
        Me.lblRemVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblRemVersion.AutoSize = True
        Me.lblRemVersion.Location = New System.Drawing.Point(204, 347)
        Me.lblRemVersion.Name = "lblRemVersion"
        Me.lblRemVersion.Size = New System.Drawing.Size(45, 13)
        Me.lblRemVersion.TabIndex = 10
        Me.lblRemVersion.Text = "Version:"
        '
        'lblLocVersion
        '
        Me.lblLocVersion.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLocVersion.AutoSize = True
        Me.lblLocVersion.Location = New System.Drawing.Point(6, 347)
        Me.lblLocVersion.Name = "lblLocVersion"
        Me.lblLocVersion.Size = New System.Drawing.Size(45, 13)
        Me.lblLocVersion.TabIndex = 9
        Me.lblLocVersion.Text = "Version:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Bereits installierte Plugins:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(204, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Verfügbare Plugins:"
        '
        'cmdDownload
        '
        Me.cmdDownload.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownload.Location = New System.Drawing.Point(207, 363)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(198, 33)
        Me.cmdDownload.TabIndex = 5
        Me.cmdDownload.Text = "Dieses Plugin herunterladen"
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'lstRemotePlugins
        '
        Me.lstRemotePlugins.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstRemotePlugins.FormattingEnabled = True
        Me.lstRemotePlugins.Location = New System.Drawing.Point(207, 32)
        Me.lstRemotePlugins.Name = "lstRemotePlugins"
        Me.lstRemotePlugins.Size = New System.Drawing.Size(198, 303)
        Me.lstRemotePlugins.TabIndex = 3
        '
        'cmdLöschen
        '
        Me.cmdLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdLöschen.Location = New System.Drawing.Point(9, 363)
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(192, 33)
        Me.cmdLöschen.TabIndex = 4
        Me.cmdLöschen.Text = "Gewählte Plugins deinstallieren"
        Me.cmdLöschen.UseVisualStyleBackColor = True
        '
        'frmPluginDownloader
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(435, 466)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.grpPluginDownloader)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPluginDownloader"
        Me.Text = "PluginDownloader"
        Me.grpPluginDownloader.ResumeLayout(False)
        Me.grpPluginDownloader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents grpPluginDownloader As System.Windows.Forms.GroupBox
    Friend WithEvents lblRemVersion As System.Windows.Forms.Label
    Friend WithEvents lblLocVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents lstRemotePlugins As System.Windows.Forms.ListBox
    Friend WithEvents cmdLöschen As System.Windows.Forms.Button
    Friend WithEvents lstLocalPlugins As System.Windows.Forms.CheckedListBox
End Class
