<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInactiveDefinitions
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInactiveDefinitions))
        Me.lstDefinitions = New System.Windows.Forms.ListView
        Me.Input = New System.Windows.Forms.ColumnHeader
        Me.OutputHandler = New System.Windows.Forms.ColumnHeader
        Me.Output = New System.Windows.Forms.ColumnHeader
        Me.MissingPlugins = New System.Windows.Forms.ColumnHeader
        Me.ListContext = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DefinitionbearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionlöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.VersucheDefinitionZuLadenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BenötigtePluginsAutomatischHerunterladenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.cmdBearbeiten = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdLöschen = New System.Windows.Forms.Button
        Me.cmdErneutLaden = New System.Windows.Forms.Button
        Me.cmdDownloadPlugins = New System.Windows.Forms.Button
        Me.cmdActivatePlugins = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.ListContext.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDefinitions
        '
        Me.lstDefinitions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDefinitions.BackColor = System.Drawing.SystemColors.Window
        Me.lstDefinitions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Input, Me.OutputHandler, Me.Output, Me.MissingPlugins})
        Me.lstDefinitions.ContextMenuStrip = Me.ListContext
        Me.lstDefinitions.FullRowSelect = True
        Me.lstDefinitions.GridLines = True
        Me.lstDefinitions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDefinitions.HideSelection = False
        Me.lstDefinitions.Location = New System.Drawing.Point(12, 12)
        Me.lstDefinitions.Name = "lstDefinitions"
        Me.lstDefinitions.Size = New System.Drawing.Size(929, 449)
        Me.lstDefinitions.TabIndex = 1
        Me.lstDefinitions.UseCompatibleStateImageBehavior = False
        Me.lstDefinitions.View = System.Windows.Forms.View.Details
        '
        'Input
        '
        Me.Input.Text = "Ereignis"
        Me.Input.Width = 241
        '
        'OutputHandler
        '
        Me.OutputHandler.Text = "OutputHandler"
        Me.OutputHandler.Width = 200
        '
        'Output
        '
        Me.Output.Text = "Auszuführende Aktion(en)"
        Me.Output.Width = 280
        '
        'MissingPlugins
        '
        Me.MissingPlugins.Text = "Fehlende(s) Plugin(s)"
        Me.MissingPlugins.Width = 200
        '
        'ListContext
        '
        Me.ListContext.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefinitionbearbeitenToolStripMenuItem, Me.DefinitionlöschenToolStripMenuItem, Me.ToolStripMenuItem1, Me.VersucheDefinitionZuLadenToolStripMenuItem, Me.BenötigtePluginsAutomatischHerunterladenToolStripMenuItem})
        Me.ListContext.Name = "ListContext"
        Me.ListContext.Size = New System.Drawing.Size(300, 98)
        '
        'DefinitionbearbeitenToolStripMenuItem
        '
        Me.DefinitionbearbeitenToolStripMenuItem.Name = "DefinitionbearbeitenToolStripMenuItem"
        Me.DefinitionbearbeitenToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.DefinitionbearbeitenToolStripMenuItem.Text = "Definition &bearbeiten"
        '
        'DefinitionlöschenToolStripMenuItem
        '
        Me.DefinitionlöschenToolStripMenuItem.Name = "DefinitionlöschenToolStripMenuItem"
        Me.DefinitionlöschenToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.DefinitionlöschenToolStripMenuItem.Text = "Definition &löschen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(296, 6)
        '
        'VersucheDefinitionZuLadenToolStripMenuItem
        '
        Me.VersucheDefinitionZuLadenToolStripMenuItem.Name = "VersucheDefinitionZuLadenToolStripMenuItem"
        Me.VersucheDefinitionZuLadenToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.VersucheDefinitionZuLadenToolStripMenuItem.Text = "Versuche, Definition zu laden"
        '
        'BenötigtePluginsAutomatischHerunterladenToolStripMenuItem
        '
        Me.BenötigtePluginsAutomatischHerunterladenToolStripMenuItem.Name = "BenötigtePluginsAutomatischHerunterladenToolStripMenuItem"
        Me.BenötigtePluginsAutomatischHerunterladenToolStripMenuItem.Size = New System.Drawing.Size(299, 22)
        Me.BenötigtePluginsAutomatischHerunterladenToolStripMenuItem.Text = "Benötigte &Plugins automatisch herunterladen"
        '
        'cmdBearbeiten
        '
        Me.cmdBearbeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBearbeiten.Location = New System.Drawing.Point(745, 467)
        Me.cmdBearbeiten.Name = "cmdBearbeiten"
        Me.cmdBearbeiten.Size = New System.Drawing.Size(75, 23)
        Me.cmdBearbeiten.TabIndex = 2
        Me.cmdBearbeiten.Text = "Bearbeiten"
        Me.cmdBearbeiten.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdClose.Location = New System.Drawing.Point(826, 467)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(115, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdLöschen
        '
        Me.cmdLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLöschen.Location = New System.Drawing.Point(664, 467)
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(75, 23)
        Me.cmdLöschen.TabIndex = 4
        Me.cmdLöschen.Text = "Löschen"
        Me.cmdLöschen.UseVisualStyleBackColor = True
        '
        'cmdErneutLaden
        '
        Me.cmdErneutLaden.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdErneutLaden.Location = New System.Drawing.Point(583, 467)
        Me.cmdErneutLaden.Name = "cmdErneutLaden"
        Me.cmdErneutLaden.Size = New System.Drawing.Size(75, 23)
        Me.cmdErneutLaden.TabIndex = 5
        Me.cmdErneutLaden.Text = "Erneut laden"
        Me.cmdErneutLaden.UseVisualStyleBackColor = True
        '
        'cmdDownloadPlugins
        '
        Me.cmdDownloadPlugins.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDownloadPlugins.Location = New System.Drawing.Point(400, 467)
        Me.cmdDownloadPlugins.Name = "cmdDownloadPlugins"
        Me.cmdDownloadPlugins.Size = New System.Drawing.Size(177, 23)
        Me.cmdDownloadPlugins.TabIndex = 6
        Me.cmdDownloadPlugins.Text = "Benötigte Plugins herunterladen"
        Me.cmdDownloadPlugins.UseVisualStyleBackColor = True
        '
        'cmdActivatePlugins
        '
        Me.cmdActivatePlugins.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActivatePlugins.Location = New System.Drawing.Point(239, 467)
        Me.cmdActivatePlugins.Name = "cmdActivatePlugins"
        Me.cmdActivatePlugins.Size = New System.Drawing.Size(155, 23)
        Me.cmdActivatePlugins.TabIndex = 7
        Me.cmdActivatePlugins.Text = "Benötigte Plugins aktivieren"
        Me.cmdActivatePlugins.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 467)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(155, 23)
        Me.cmdSelectAll.TabIndex = 8
        Me.cmdSelectAll.Text = "Alle markieren"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'frmInactiveDefinitions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(953, 502)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdActivatePlugins)
        Me.Controls.Add(Me.cmdDownloadPlugins)
        Me.Controls.Add(Me.cmdErneutLaden)
        Me.Controls.Add(Me.cmdLöschen)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.lstDefinitions)
        Me.Controls.Add(Me.cmdBearbeiten)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmInactiveDefinitions"
        Me.Text = "Inaktive Definitionen"
        Me.ListContext.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstDefinitions As System.Windows.Forms.ListView
    Friend WithEvents Input As System.Windows.Forms.ColumnHeader
    Friend WithEvents Output As System.Windows.Forms.ColumnHeader
    Friend WithEvents OutputHandler As System.Windows.Forms.ColumnHeader
    Friend WithEvents MissingPlugins As System.Windows.Forms.ColumnHeader
    Friend WithEvents ListContext As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DefinitionbearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionlöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VersucheDefinitionZuLadenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdBearbeiten As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdLöschen As System.Windows.Forms.Button
    Friend WithEvents cmdErneutLaden As System.Windows.Forms.Button
    Friend WithEvents cmdDownloadPlugins As System.Windows.Forms.Button
    Friend WithEvents BenötigtePluginsAutomatischHerunterladenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdActivatePlugins As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
End Class
