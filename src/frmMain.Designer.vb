Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.lstDefinitions = New System.Windows.Forms.ListView
        Me.Input = New System.Windows.Forms.ColumnHeader
        Me.Output = New System.Windows.Forms.ColumnHeader
        Me.ContextDefinitionList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NeueDefinitionErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.DefinitionbearbeitenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionlöschenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionstestenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DateiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeueDefinitionslisteErstellenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionslisteÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.DefinitionslisteSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionslisteSpeicherUnterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.BackupexportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BackupimportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.InaktiveDefinitionenAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OhneInaktiveDefinitionenSpeichernToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.HauptfensterSchließenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X10ReceiverNETBeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeueDefinitionHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.DefinitionBearbeitenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionlöschenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionstestenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.DefinitionNachobenVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionNachuntenVerschiebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AusDateiImportierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DefinitionslisteaktualisierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExtrasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InfoanzeigeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AlleInfosAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurBestätigungenAnzeigenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurWichtigeBestätigungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurWichtigesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurFehlerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NurschwereFehlerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NichtsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InfoanzeigekonfigurierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.PluginlisteAnzeigenMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PluginoptionenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PluginlisteAnzeigenToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PluginDownloadMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.InternetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AufAktualisierungenPrüfenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeiterePluginsHerunterladenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HilfeÖffnenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FeedbackSendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LannozodevuBesuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator
        Me.LizenzKaufenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GutscheinEinlösenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SerialeingebenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.ÜberX10ReceiverNETToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FadeTimer = New System.Windows.Forms.Timer(Me.components)
        Me.fraAddInfo = New System.Windows.Forms.GroupBox
        Me.cmdNeueDefinition = New System.Windows.Forms.Button
        Me.splitAddInf = New System.Windows.Forms.SplitContainer
        Me.grpAddInfInput = New System.Windows.Forms.GroupBox
        Me.cmdChangeInputDesc = New System.Windows.Forms.Button
        Me.lblInBeschreibung = New System.Windows.Forms.Label
        Me.lblInPluginID = New System.Windows.Forms.Label
        Me.lblInEventID = New System.Windows.Forms.Label
        Me.lblInAddInf = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdRunter = New System.Windows.Forms.Button
        Me.cmdHoch = New System.Windows.Forms.Button
        Me.cmdEreignisAuslösen = New System.Windows.Forms.Button
        Me.cmdLöschen = New System.Windows.Forms.Button
        Me.cmdActionsAusführen = New System.Windows.Forms.Button
        Me.cmdBearbeiten = New System.Windows.Forms.Button
        Me.cmdOhneOutHandler = New System.Windows.Forms.Button
        Me.grpAddInfOutHandler = New System.Windows.Forms.GroupBox
        Me.lblOutHandlerAddInf = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblOutHandlerName = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdChangeOutputDesc = New System.Windows.Forms.Button
        Me.lblOutAddInf = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblOutActionID = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblOutPluginID = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cboOut = New System.Windows.Forms.ComboBox
        Me.ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextDefinitionList.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.fraAddInfo.SuspendLayout()
        Me.splitAddInf.Panel1.SuspendLayout()
        Me.splitAddInf.Panel2.SuspendLayout()
        Me.splitAddInf.SuspendLayout()
        Me.grpAddInfInput.SuspendLayout()
        Me.grpAddInfOutHandler.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstDefinitions
        '
        Me.lstDefinitions.AllowDrop = True
        Me.lstDefinitions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstDefinitions.BackColor = System.Drawing.SystemColors.Window
        Me.lstDefinitions.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Input, Me.Output})
        Me.lstDefinitions.ContextMenuStrip = Me.ContextDefinitionList
        Me.lstDefinitions.FullRowSelect = True
        Me.lstDefinitions.GridLines = True
        Me.lstDefinitions.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstDefinitions.HideSelection = False
        Me.lstDefinitions.LabelWrap = False
        Me.lstDefinitions.Location = New System.Drawing.Point(12, 42)
        Me.lstDefinitions.Name = "lstDefinitions"
        Me.lstDefinitions.Size = New System.Drawing.Size(755, 218)
        Me.lstDefinitions.TabIndex = 0
        Me.lstDefinitions.UseCompatibleStateImageBehavior = False
        Me.lstDefinitions.View = System.Windows.Forms.View.Details
        '
        'Input
        '
        Me.Input.Text = "Ereignis"
        Me.Input.Width = 375
        '
        'Output
        '
        Me.Output.Text = "Auszuführende Aktion(en)"
        Me.Output.Width = 363
        '
        'ContextDefinitionList
        '
        Me.ContextDefinitionList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueDefinitionErstellenToolStripMenuItem, Me.ToolStripMenuItem11, Me.DefinitionbearbeitenToolStripMenuItem1, Me.DefinitionlöschenToolStripMenuItem1, Me.ActionstestenToolStripMenuItem1})
        Me.ContextDefinitionList.Name = "ContextDefinitionList"
        Me.ContextDefinitionList.Size = New System.Drawing.Size(205, 98)
        '
        'NeueDefinitionErstellenToolStripMenuItem
        '
        Me.NeueDefinitionErstellenToolStripMenuItem.Name = "NeueDefinitionErstellenToolStripMenuItem"
        Me.NeueDefinitionErstellenToolStripMenuItem.Size = New System.Drawing.Size(204, 22)
        Me.NeueDefinitionErstellenToolStripMenuItem.Text = "Neue Definition erstellen"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(201, 6)
        '
        'DefinitionbearbeitenToolStripMenuItem1
        '
        Me.DefinitionbearbeitenToolStripMenuItem1.Name = "DefinitionbearbeitenToolStripMenuItem1"
        Me.DefinitionbearbeitenToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.DefinitionbearbeitenToolStripMenuItem1.Text = "Definition &bearbeiten"
        '
        'DefinitionlöschenToolStripMenuItem1
        '
        Me.DefinitionlöschenToolStripMenuItem1.Name = "DefinitionlöschenToolStripMenuItem1"
        Me.DefinitionlöschenToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.DefinitionlöschenToolStripMenuItem1.Text = "Definition &löschen"
        '
        'ActionstestenToolStripMenuItem1
        '
        Me.ActionstestenToolStripMenuItem1.Name = "ActionstestenToolStripMenuItem1"
        Me.ActionstestenToolStripMenuItem1.Size = New System.Drawing.Size(204, 22)
        Me.ActionstestenToolStripMenuItem1.Text = "Actions &testen"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DateiToolStripMenuItem, Me.DefinitionenToolStripMenuItem, Me.ExtrasToolStripMenuItem, Me.PluginoptionenToolStripMenuItem, Me.InternetToolStripMenuItem, Me.HilfeToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(779, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DateiToolStripMenuItem
        '
        Me.DateiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueDefinitionslisteErstellenToolStripMenuItem, Me.DefinitionslisteÖffnenToolStripMenuItem, Me.ToolStripMenuItem3, Me.DefinitionslisteSpeichernToolStripMenuItem, Me.DefinitionslisteSpeicherUnterToolStripMenuItem, Me.ToolStripMenuItem5, Me.BackupexportierenToolStripMenuItem, Me.BackupimportierenToolStripMenuItem, Me.ToolStripMenuItem12, Me.InaktiveDefinitionenAnzeigenToolStripMenuItem, Me.OhneInaktiveDefinitionenSpeichernToolStripMenuItem, Me.ToolStripMenuItem1, Me.HauptfensterSchließenToolStripMenuItem, Me.X10ReceiverNETBeendenToolStripMenuItem})
        Me.DateiToolStripMenuItem.Name = "DateiToolStripMenuItem"
        Me.DateiToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.DateiToolStripMenuItem.Text = "&Datei"
        '
        'NeueDefinitionslisteErstellenToolStripMenuItem
        '
        Me.NeueDefinitionslisteErstellenToolStripMenuItem.Name = "NeueDefinitionslisteErstellenToolStripMenuItem"
        Me.NeueDefinitionslisteErstellenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NeueDefinitionslisteErstellenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.NeueDefinitionslisteErstellenToolStripMenuItem.Text = "&Neue Definitionsliste erstellen"
        '
        'DefinitionslisteÖffnenToolStripMenuItem
        '
        Me.DefinitionslisteÖffnenToolStripMenuItem.Name = "DefinitionslisteÖffnenToolStripMenuItem"
        Me.DefinitionslisteÖffnenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.DefinitionslisteÖffnenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.DefinitionslisteÖffnenToolStripMenuItem.Text = "Definitionsliste &öffnen ..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(272, 6)
        '
        'DefinitionslisteSpeichernToolStripMenuItem
        '
        Me.DefinitionslisteSpeichernToolStripMenuItem.Name = "DefinitionslisteSpeichernToolStripMenuItem"
        Me.DefinitionslisteSpeichernToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.DefinitionslisteSpeichernToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.DefinitionslisteSpeichernToolStripMenuItem.Text = "Definitionsliste &speichern"
        '
        'DefinitionslisteSpeicherUnterToolStripMenuItem
        '
        Me.DefinitionslisteSpeicherUnterToolStripMenuItem.Name = "DefinitionslisteSpeicherUnterToolStripMenuItem"
        Me.DefinitionslisteSpeicherUnterToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.DefinitionslisteSpeicherUnterToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.DefinitionslisteSpeicherUnterToolStripMenuItem.Text = "Definitionsliste speicher &unter ..."
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(272, 6)
        '
        'BackupexportierenToolStripMenuItem
        '
        Me.BackupexportierenToolStripMenuItem.Name = "BackupexportierenToolStripMenuItem"
        Me.BackupexportierenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.BackupexportierenToolStripMenuItem.Text = "Backup &exportieren ..."
        '
        'BackupimportierenToolStripMenuItem
        '
        Me.BackupimportierenToolStripMenuItem.Name = "BackupimportierenToolStripMenuItem"
        Me.BackupimportierenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.BackupimportierenToolStripMenuItem.Text = "Backup i&mportieren ..."
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(272, 6)
        '
        'InaktiveDefinitionenAnzeigenToolStripMenuItem
        '
        Me.InaktiveDefinitionenAnzeigenToolStripMenuItem.Name = "InaktiveDefinitionenAnzeigenToolStripMenuItem"
        Me.InaktiveDefinitionenAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.InaktiveDefinitionenAnzeigenToolStripMenuItem.Text = "&Inaktive Definitionen anzeigen"
        '
        'OhneInaktiveDefinitionenSpeichernToolStripMenuItem
        '
        Me.OhneInaktiveDefinitionenSpeichernToolStripMenuItem.Name = "OhneInaktiveDefinitionenSpeichernToolStripMenuItem"
        Me.OhneInaktiveDefinitionenSpeichernToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.OhneInaktiveDefinitionenSpeichernToolStripMenuItem.Text = "&Ohne inaktive Definitionen speichern"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(272, 6)
        '
        'HauptfensterSchließenToolStripMenuItem
        '
        Me.HauptfensterSchließenToolStripMenuItem.Name = "HauptfensterSchließenToolStripMenuItem"
        Me.HauptfensterSchließenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.HauptfensterSchließenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.HauptfensterSchließenToolStripMenuItem.Text = "&Hauptfenster schließen"
        '
        'X10ReceiverNETBeendenToolStripMenuItem
        '
        Me.X10ReceiverNETBeendenToolStripMenuItem.Name = "X10ReceiverNETBeendenToolStripMenuItem"
        Me.X10ReceiverNETBeendenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Q), System.Windows.Forms.Keys)
        Me.X10ReceiverNETBeendenToolStripMenuItem.Size = New System.Drawing.Size(275, 22)
        Me.X10ReceiverNETBeendenToolStripMenuItem.Text = "X10Receiver.NET &beenden"
        '
        'DefinitionenToolStripMenuItem
        '
        Me.DefinitionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NeueDefinitionHinzufügenToolStripMenuItem, Me.ToolStripMenuItem4, Me.DefinitionBearbeitenToolStripMenuItem, Me.DefinitionlöschenToolStripMenuItem, Me.ActionstestenToolStripMenuItem, Me.ToolStripMenuItem6, Me.DefinitionNachobenVerschiebenToolStripMenuItem, Me.DefinitionNachuntenVerschiebenToolStripMenuItem, Me.ToolStripMenuItem10, Me.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem, Me.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem, Me.AusDateiImportierenToolStripMenuItem, Me.ToolStripMenuItem7, Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem, Me.DefinitionslisteaktualisierenToolStripMenuItem})
        Me.DefinitionenToolStripMenuItem.Name = "DefinitionenToolStripMenuItem"
        Me.DefinitionenToolStripMenuItem.Size = New System.Drawing.Size(84, 20)
        Me.DefinitionenToolStripMenuItem.Text = "D&efinitionen"
        '
        'NeueDefinitionHinzufügenToolStripMenuItem
        '
        Me.NeueDefinitionHinzufügenToolStripMenuItem.Name = "NeueDefinitionHinzufügenToolStripMenuItem"
        Me.NeueDefinitionHinzufügenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.NeueDefinitionHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.NeueDefinitionHinzufügenToolStripMenuItem.Text = "&Neue Definition hinzufügen"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(381, 6)
        '
        'DefinitionBearbeitenToolStripMenuItem
        '
        Me.DefinitionBearbeitenToolStripMenuItem.Name = "DefinitionBearbeitenToolStripMenuItem"
        Me.DefinitionBearbeitenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.DefinitionBearbeitenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.DefinitionBearbeitenToolStripMenuItem.Text = "Definition &bearbeiten"
        '
        'DefinitionlöschenToolStripMenuItem
        '
        Me.DefinitionlöschenToolStripMenuItem.Name = "DefinitionlöschenToolStripMenuItem"
        Me.DefinitionlöschenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DefinitionlöschenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.DefinitionlöschenToolStripMenuItem.Text = "Definition(en) &löschen"
        '
        'ActionstestenToolStripMenuItem
        '
        Me.ActionstestenToolStripMenuItem.Name = "ActionstestenToolStripMenuItem"
        Me.ActionstestenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F5), System.Windows.Forms.Keys)
        Me.ActionstestenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.ActionstestenToolStripMenuItem.Text = "Actions &testen"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(381, 6)
        '
        'DefinitionNachobenVerschiebenToolStripMenuItem
        '
        Me.DefinitionNachobenVerschiebenToolStripMenuItem.Name = "DefinitionNachobenVerschiebenToolStripMenuItem"
        Me.DefinitionNachobenVerschiebenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.DefinitionNachobenVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.DefinitionNachobenVerschiebenToolStripMenuItem.Text = "Definition(en) nach &oben verschieben"
        '
        'DefinitionNachuntenVerschiebenToolStripMenuItem
        '
        Me.DefinitionNachuntenVerschiebenToolStripMenuItem.Name = "DefinitionNachuntenVerschiebenToolStripMenuItem"
        Me.DefinitionNachuntenVerschiebenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
                    Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.DefinitionNachuntenVerschiebenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.DefinitionNachuntenVerschiebenToolStripMenuItem.Text = "Definition(en) nach &unten verschieben"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(381, 6)
        '
        'EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem
        '
        Me.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem.Name = "EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem"
        Me.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem.Text = "Einen Outputhandler zu mehreren Definitionen hinzufügen"
        '
        'ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem
        '
        Me.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem.Name = "ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem"
        Me.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem.Text = "Action(s) zu mehreren Definitionen hinzufügen"
        '
        'AusDateiImportierenToolStripMenuItem
        '
        Me.AusDateiImportierenToolStripMenuItem.Name = "AusDateiImportierenToolStripMenuItem"
        Me.AusDateiImportierenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.AusDateiImportierenToolStripMenuItem.Text = "Aus Datei importieren..."
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(381, 6)
        '
        'ZusätzlicheInformationenAnzeigenToolStripMenuItem
        '
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.Checked = True
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.CheckOnClick = True
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.Name = "ZusätzlicheInformationenAnzeigenToolStripMenuItem"
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.ZusätzlicheInformationenAnzeigenToolStripMenuItem.Text = "&Zusätzliche Informationen anzeigen"
        '
        'DefinitionslisteaktualisierenToolStripMenuItem
        '
        Me.DefinitionslisteaktualisierenToolStripMenuItem.Name = "DefinitionslisteaktualisierenToolStripMenuItem"
        Me.DefinitionslisteaktualisierenToolStripMenuItem.Size = New System.Drawing.Size(384, 22)
        Me.DefinitionslisteaktualisierenToolStripMenuItem.Text = "Definitionsliste &aktualisieren"
        '
        'ExtrasToolStripMenuItem
        '
        Me.ExtrasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InfoanzeigeToolStripMenuItem, Me.InfoanzeigekonfigurierenToolStripMenuItem, Me.ToolStripMenuItem9, Me.PluginlisteAnzeigenMenuItem2, Me.OptionenToolStripMenuItem})
        Me.ExtrasToolStripMenuItem.Name = "ExtrasToolStripMenuItem"
        Me.ExtrasToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.ExtrasToolStripMenuItem.Text = "E&xtras"
        '
        'InfoanzeigeToolStripMenuItem
        '
        Me.InfoanzeigeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlleInfosAnzeigenToolStripMenuItem, Me.NurBestätigungenAnzeigenToolStripMenuItem, Me.NurWichtigeBestätigungenToolStripMenuItem, Me.NurWichtigesToolStripMenuItem, Me.NurFehlerToolStripMenuItem, Me.NurschwereFehlerToolStripMenuItem, Me.NichtsToolStripMenuItem})
        Me.InfoanzeigeToolStripMenuItem.Name = "InfoanzeigeToolStripMenuItem"
        Me.InfoanzeigeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InfoanzeigeToolStripMenuItem.Text = "&Infowichtigkeit festlegen"
        '
        'AlleInfosAnzeigenToolStripMenuItem
        '
        Me.AlleInfosAnzeigenToolStripMenuItem.CheckOnClick = True
        Me.AlleInfosAnzeigenToolStripMenuItem.Name = "AlleInfosAnzeigenToolStripMenuItem"
        Me.AlleInfosAnzeigenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.AlleInfosAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.AlleInfosAnzeigenToolStripMenuItem.Text = "&Alle Infos"
        '
        'NurBestätigungenAnzeigenToolStripMenuItem
        '
        Me.NurBestätigungenAnzeigenToolStripMenuItem.CheckOnClick = True
        Me.NurBestätigungenAnzeigenToolStripMenuItem.Name = "NurBestätigungenAnzeigenToolStripMenuItem"
        Me.NurBestätigungenAnzeigenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.NurBestätigungenAnzeigenToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NurBestätigungenAnzeigenToolStripMenuItem.Text = "Nur &Bestätigungen"
        '
        'NurWichtigeBestätigungenToolStripMenuItem
        '
        Me.NurWichtigeBestätigungenToolStripMenuItem.CheckOnClick = True
        Me.NurWichtigeBestätigungenToolStripMenuItem.Name = "NurWichtigeBestätigungenToolStripMenuItem"
        Me.NurWichtigeBestätigungenToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.NurWichtigeBestätigungenToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NurWichtigeBestätigungenToolStripMenuItem.Text = "Nur wichtige B&estätigungen"
        '
        'NurWichtigesToolStripMenuItem
        '
        Me.NurWichtigesToolStripMenuItem.CheckOnClick = True
        Me.NurWichtigesToolStripMenuItem.Name = "NurWichtigesToolStripMenuItem"
        Me.NurWichtigesToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.NurWichtigesToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NurWichtigesToolStripMenuItem.Text = "Nur &Wichtiges"
        '
        'NurFehlerToolStripMenuItem
        '
        Me.NurFehlerToolStripMenuItem.CheckOnClick = True
        Me.NurFehlerToolStripMenuItem.Name = "NurFehlerToolStripMenuItem"
        Me.NurFehlerToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D5), System.Windows.Forms.Keys)
        Me.NurFehlerToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NurFehlerToolStripMenuItem.Text = "Nur &Fehler"
        '
        'NurschwereFehlerToolStripMenuItem
        '
        Me.NurschwereFehlerToolStripMenuItem.CheckOnClick = True
        Me.NurschwereFehlerToolStripMenuItem.Name = "NurschwereFehlerToolStripMenuItem"
        Me.NurschwereFehlerToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D6), System.Windows.Forms.Keys)
        Me.NurschwereFehlerToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NurschwereFehlerToolStripMenuItem.Text = "Nur &schwere Fehler"
        '
        'NichtsToolStripMenuItem
        '
        Me.NichtsToolStripMenuItem.CheckOnClick = True
        Me.NichtsToolStripMenuItem.Name = "NichtsToolStripMenuItem"
        Me.NichtsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D7), System.Windows.Forms.Keys)
        Me.NichtsToolStripMenuItem.Size = New System.Drawing.Size(346, 22)
        Me.NichtsToolStripMenuItem.Text = "&Nichts"
        '
        'InfoanzeigekonfigurierenToolStripMenuItem
        '
        Me.InfoanzeigekonfigurierenToolStripMenuItem.Name = "InfoanzeigekonfigurierenToolStripMenuItem"
        Me.InfoanzeigekonfigurierenToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.InfoanzeigekonfigurierenToolStripMenuItem.Text = "Infoanzeige &konfigurieren"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(206, 6)
        '
        'PluginlisteAnzeigenMenuItem2
        '
        Me.PluginlisteAnzeigenMenuItem2.Name = "PluginlisteAnzeigenMenuItem2"
        Me.PluginlisteAnzeigenMenuItem2.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.PluginlisteAnzeigenMenuItem2.Size = New System.Drawing.Size(209, 22)
        Me.PluginlisteAnzeigenMenuItem2.Text = "&Pluginliste anzeigen"
        '
        'OptionenToolStripMenuItem
        '
        Me.OptionenToolStripMenuItem.Name = "OptionenToolStripMenuItem"
        Me.OptionenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.OptionenToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.OptionenToolStripMenuItem.Text = "&Optionen..."
        '
        'PluginoptionenToolStripMenuItem
        '
        Me.PluginoptionenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PluginlisteAnzeigenToolStripMenuItem1, Me.PluginDownloadMenuItem, Me.ToolStripMenuItem8})
        Me.PluginoptionenToolStripMenuItem.Name = "PluginoptionenToolStripMenuItem"
        Me.PluginoptionenToolStripMenuItem.Size = New System.Drawing.Size(101, 20)
        Me.PluginoptionenToolStripMenuItem.Text = "&Pluginoptionen"
        '
        'PluginlisteAnzeigenToolStripMenuItem1
        '
        Me.PluginlisteAnzeigenToolStripMenuItem1.Name = "PluginlisteAnzeigenToolStripMenuItem1"
        Me.PluginlisteAnzeigenToolStripMenuItem1.Size = New System.Drawing.Size(305, 22)
        Me.PluginlisteAnzeigenToolStripMenuItem1.Text = "&Plugins de-/aktivieren (Pluginliste)"
        '
        'PluginDownloadMenuItem
        '
        Me.PluginDownloadMenuItem.Name = "PluginDownloadMenuItem"
        Me.PluginDownloadMenuItem.Size = New System.Drawing.Size(305, 22)
        Me.PluginDownloadMenuItem.Text = "Plugins de-/installieren (PluginDownloader)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(302, 6)
        '
        'InternetToolStripMenuItem
        '
        Me.InternetToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AufAktualisierungenPrüfenToolStripMenuItem, Me.WeiterePluginsHerunterladenToolStripMenuItem, Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem})
        Me.InternetToolStripMenuItem.Name = "InternetToolStripMenuItem"
        Me.InternetToolStripMenuItem.Size = New System.Drawing.Size(87, 20)
        Me.InternetToolStripMenuItem.Text = "&Aktualisieren"
        '
        'AufAktualisierungenPrüfenToolStripMenuItem
        '
        Me.AufAktualisierungenPrüfenToolStripMenuItem.Name = "AufAktualisierungenPrüfenToolStripMenuItem"
        Me.AufAktualisierungenPrüfenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F10
        Me.AufAktualisierungenPrüfenToolStripMenuItem.Size = New System.Drawing.Size(327, 22)
        Me.AufAktualisierungenPrüfenToolStripMenuItem.Text = "Auf &Aktualisierungen prüfen"
        '
        'WeiterePluginsHerunterladenToolStripMenuItem
        '
        Me.WeiterePluginsHerunterladenToolStripMenuItem.Name = "WeiterePluginsHerunterladenToolStripMenuItem"
        Me.WeiterePluginsHerunterladenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F10), System.Windows.Forms.Keys)
        Me.WeiterePluginsHerunterladenToolStripMenuItem.Size = New System.Drawing.Size(327, 22)
        Me.WeiterePluginsHerunterladenToolStripMenuItem.Text = "Weitere &Plugins herunterladen"
        '
        'WeitereDefinitionslistenHerunterladenToolStripMenuItem
        '
        Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem.Name = "WeitereDefinitionslistenHerunterladenToolStripMenuItem"
        Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F9), System.Windows.Forms.Keys)
        Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem.Size = New System.Drawing.Size(327, 22)
        Me.WeitereDefinitionslistenHerunterladenToolStripMenuItem.Text = "Weitere &Definitionslisten herunterladen"
        '
        'HilfeToolStripMenuItem
        '
        Me.HilfeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HilfeÖffnenToolStripMenuItem, Me.FeedbackSendenToolStripMenuItem, Me.ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem, Me.LannozodevuBesuchenToolStripMenuItem, Me.ToolStripMenuItem13, Me.LizenzKaufenToolStripMenuItem, Me.GutscheinEinlösenToolStripMenuItem, Me.SerialeingebenToolStripMenuItem, Me.ToolStripMenuItem2, Me.ÜberX10ReceiverNETToolStripMenuItem})
        Me.HilfeToolStripMenuItem.Name = "HilfeToolStripMenuItem"
        Me.HilfeToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.HilfeToolStripMenuItem.Text = "A&bout"
        '
        'HilfeÖffnenToolStripMenuItem
        '
        Me.HilfeÖffnenToolStripMenuItem.Name = "HilfeÖffnenToolStripMenuItem"
        Me.HilfeÖffnenToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HilfeÖffnenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.HilfeÖffnenToolStripMenuItem.Text = "&Hilfe öffnen"
        '
        'FeedbackSendenToolStripMenuItem
        '
        Me.FeedbackSendenToolStripMenuItem.Name = "FeedbackSendenToolStripMenuItem"
        Me.FeedbackSendenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.FeedbackSendenToolStripMenuItem.Text = "&Feedback senden"
        '
        'LannozodevuBesuchenToolStripMenuItem
        '
        Me.LannozodevuBesuchenToolStripMenuItem.Name = "LannozodevuBesuchenToolStripMenuItem"
        Me.LannozodevuBesuchenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.LannozodevuBesuchenToolStripMenuItem.Text = "&Www.remote-events.example besuchen"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(290, 6)
        '
        'LizenzKaufenToolStripMenuItem
        '
        Me.LizenzKaufenToolStripMenuItem.Name = "LizenzKaufenToolStripMenuItem"
        Me.LizenzKaufenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.LizenzKaufenToolStripMenuItem.Text = "&Lizenz kaufen"
        '
        'GutscheinEinlösenToolStripMenuItem
        '
        Me.GutscheinEinlösenToolStripMenuItem.Name = "GutscheinEinlösenToolStripMenuItem"
        Me.GutscheinEinlösenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.GutscheinEinlösenToolStripMenuItem.Text = "Gutschein einlösen"
        '
        'SerialeingebenToolStripMenuItem
        '
        Me.SerialeingebenToolStripMenuItem.Name = "SerialeingebenToolStripMenuItem"
        Me.SerialeingebenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.SerialeingebenToolStripMenuItem.Text = "Serial &eingeben"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(290, 6)
        '
        'ÜberX10ReceiverNETToolStripMenuItem
        '
        Me.ÜberX10ReceiverNETToolStripMenuItem.Name = "ÜberX10ReceiverNETToolStripMenuItem"
        Me.ÜberX10ReceiverNETToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
        Me.ÜberX10ReceiverNETToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ÜberX10ReceiverNETToolStripMenuItem.Text = "&Über X10Receiver.NET"
        '
        'FadeTimer
        '
        Me.FadeTimer.Interval = 10
        '
        'fraAddInfo
        '
        Me.fraAddInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fraAddInfo.Controls.Add(Me.cmdNeueDefinition)
        Me.fraAddInfo.Controls.Add(Me.splitAddInf)
        Me.fraAddInfo.Location = New System.Drawing.Point(12, 266)
        Me.fraAddInfo.Name = "fraAddInfo"
        Me.fraAddInfo.Size = New System.Drawing.Size(755, 148)
        Me.fraAddInfo.TabIndex = 0
        Me.fraAddInfo.TabStop = False
        Me.fraAddInfo.Text = "Zusätzliche Informationen zur gewählten Definition"
        '
        'cmdNeueDefinition
        '
        Me.cmdNeueDefinition.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNeueDefinition.Location = New System.Drawing.Point(594, -1)
        Me.cmdNeueDefinition.Name = "cmdNeueDefinition"
        Me.cmdNeueDefinition.Size = New System.Drawing.Size(155, 24)
        Me.cmdNeueDefinition.TabIndex = 1
        Me.cmdNeueDefinition.Text = "Neue Definition erstellen"
        Me.cmdNeueDefinition.UseVisualStyleBackColor = True
        '
        'splitAddInf
        '
        Me.splitAddInf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitAddInf.Location = New System.Drawing.Point(3, 13)
        Me.splitAddInf.Margin = New System.Windows.Forms.Padding(0)
        Me.splitAddInf.Name = "splitAddInf"
        '
        'splitAddInf.Panel1
        '
        Me.splitAddInf.Panel1.Controls.Add(Me.grpAddInfInput)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdRunter)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdHoch)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdEreignisAuslösen)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdLöschen)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdActionsAusführen)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdBearbeiten)
        Me.splitAddInf.Panel1.Controls.Add(Me.cmdOhneOutHandler)
        '
        'splitAddInf.Panel2
        '
        Me.splitAddInf.Panel2.Controls.Add(Me.grpAddInfOutHandler)
        Me.splitAddInf.Panel2.Controls.Add(Me.GroupBox3)
        Me.splitAddInf.Size = New System.Drawing.Size(749, 132)
        Me.splitAddInf.SplitterDistance = 381
        Me.splitAddInf.TabIndex = 12
        '
        'grpAddInfInput
        '
        Me.grpAddInfInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAddInfInput.Controls.Add(Me.cmdChangeInputDesc)
        Me.grpAddInfInput.Controls.Add(Me.lblInBeschreibung)
        Me.grpAddInfInput.Controls.Add(Me.lblInPluginID)
        Me.grpAddInfInput.Controls.Add(Me.lblInEventID)
        Me.grpAddInfInput.Controls.Add(Me.lblInAddInf)
        Me.grpAddInfInput.Controls.Add(Me.Label4)
        Me.grpAddInfInput.Controls.Add(Me.Label3)
        Me.grpAddInfInput.Controls.Add(Me.Label1)
        Me.grpAddInfInput.Controls.Add(Me.Label2)
        Me.grpAddInfInput.Location = New System.Drawing.Point(3, 3)
        Me.grpAddInfInput.Name = "grpAddInfInput"
        Me.grpAddInfInput.Size = New System.Drawing.Size(375, 75)
        Me.grpAddInfInput.TabIndex = 2
        Me.grpAddInfInput.TabStop = False
        Me.grpAddInfInput.Text = "Input"
        '
        'cmdChangeInputDesc
        '
        Me.cmdChangeInputDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeInputDesc.Location = New System.Drawing.Point(237, 43)
        Me.cmdChangeInputDesc.Name = "cmdChangeInputDesc"
        Me.cmdChangeInputDesc.Size = New System.Drawing.Size(132, 26)
        Me.cmdChangeInputDesc.TabIndex = 8
        Me.cmdChangeInputDesc.Text = "Beschreibung ändern"
        Me.cmdChangeInputDesc.UseVisualStyleBackColor = True
        '
        'lblInBeschreibung
        '
        Me.lblInBeschreibung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInBeschreibung.Location = New System.Drawing.Point(87, 16)
        Me.lblInBeschreibung.Name = "lblInBeschreibung"
        Me.lblInBeschreibung.Size = New System.Drawing.Size(282, 13)
        Me.lblInBeschreibung.TabIndex = 7
        '
        'lblInPluginID
        '
        Me.lblInPluginID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInPluginID.Location = New System.Drawing.Point(61, 29)
        Me.lblInPluginID.Name = "lblInPluginID"
        Me.lblInPluginID.Size = New System.Drawing.Size(170, 13)
        Me.lblInPluginID.TabIndex = 6
        '
        'lblInEventID
        '
        Me.lblInEventID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInEventID.Location = New System.Drawing.Point(59, 42)
        Me.lblInEventID.Name = "lblInEventID"
        Me.lblInEventID.Size = New System.Drawing.Size(172, 13)
        Me.lblInEventID.TabIndex = 5
        '
        'lblInAddInf
        '
        Me.lblInAddInf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInAddInf.Location = New System.Drawing.Point(59, 55)
        Me.lblInAddInf.Name = "lblInAddInf"
        Me.lblInAddInf.Size = New System.Drawing.Size(172, 13)
        Me.lblInAddInf.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "EventID:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 55)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "AddInfo:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Beschreibung:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "PluginID:"
        '
        'cmdRunter
        '
        Me.cmdRunter.Enabled = False
        Me.cmdRunter.Font = New System.Drawing.Font("Wingdings 3", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdRunter.Location = New System.Drawing.Point(3, 110)
        Me.cmdRunter.Name = "cmdRunter"
        Me.cmdRunter.Size = New System.Drawing.Size(20, 20)
        Me.cmdRunter.TabIndex = 11
        Me.cmdRunter.Text = "i"
        Me.cmdRunter.UseVisualStyleBackColor = True
        '
        'cmdHoch
        '
        Me.cmdHoch.Enabled = False
        Me.cmdHoch.Font = New System.Drawing.Font("Wingdings 3", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdHoch.Location = New System.Drawing.Point(3, 84)
        Me.cmdHoch.Name = "cmdHoch"
        Me.cmdHoch.Size = New System.Drawing.Size(20, 20)
        Me.cmdHoch.TabIndex = 10
        Me.cmdHoch.Text = "h"
        Me.cmdHoch.UseVisualStyleBackColor = True
        '
        'cmdEreignisAuslösen
        '
        Me.cmdEreignisAuslösen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdEreignisAuslösen.Enabled = False
        Me.cmdEreignisAuslösen.Location = New System.Drawing.Point(29, 84)
        Me.cmdEreignisAuslösen.Name = "cmdEreignisAuslösen"
        Me.cmdEreignisAuslösen.Size = New System.Drawing.Size(191, 20)
        Me.cmdEreignisAuslösen.TabIndex = 5
        Me.cmdEreignisAuslösen.Text = "Ereignis auslösen"
        Me.cmdEreignisAuslösen.UseVisualStyleBackColor = True
        '
        'cmdLöschen
        '
        Me.cmdLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdLöschen.Enabled = False
        Me.cmdLöschen.Location = New System.Drawing.Point(311, 110)
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(67, 20)
        Me.cmdLöschen.TabIndex = 9
        Me.cmdLöschen.Text = "Löschen"
        Me.cmdLöschen.UseVisualStyleBackColor = True
        '
        'cmdActionsAusführen
        '
        Me.cmdActionsAusführen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActionsAusführen.Enabled = False
        Me.cmdActionsAusführen.Location = New System.Drawing.Point(228, 84)
        Me.cmdActionsAusführen.Name = "cmdActionsAusführen"
        Me.cmdActionsAusführen.Size = New System.Drawing.Size(150, 20)
        Me.cmdActionsAusführen.TabIndex = 6
        Me.cmdActionsAusführen.Text = "Actions ausführen"
        Me.cmdActionsAusführen.UseVisualStyleBackColor = True
        '
        'cmdBearbeiten
        '
        Me.cmdBearbeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBearbeiten.Enabled = False
        Me.cmdBearbeiten.Location = New System.Drawing.Point(228, 110)
        Me.cmdBearbeiten.Name = "cmdBearbeiten"
        Me.cmdBearbeiten.Size = New System.Drawing.Size(77, 20)
        Me.cmdBearbeiten.TabIndex = 8
        Me.cmdBearbeiten.Text = "Bearbeiten"
        Me.cmdBearbeiten.UseVisualStyleBackColor = True
        '
        'cmdOhneOutHandler
        '
        Me.cmdOhneOutHandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOhneOutHandler.Enabled = False
        Me.cmdOhneOutHandler.Location = New System.Drawing.Point(29, 110)
        Me.cmdOhneOutHandler.Name = "cmdOhneOutHandler"
        Me.cmdOhneOutHandler.Size = New System.Drawing.Size(191, 20)
        Me.cmdOhneOutHandler.TabIndex = 7
        Me.cmdOhneOutHandler.Text = "Ohne Outputhandler"
        Me.cmdOhneOutHandler.UseVisualStyleBackColor = True
        '
        'grpAddInfOutHandler
        '
        Me.grpAddInfOutHandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAddInfOutHandler.Controls.Add(Me.lblOutHandlerAddInf)
        Me.grpAddInfOutHandler.Controls.Add(Me.Label11)
        Me.grpAddInfOutHandler.Controls.Add(Me.Label10)
        Me.grpAddInfOutHandler.Controls.Add(Me.lblOutHandlerName)
        Me.grpAddInfOutHandler.Location = New System.Drawing.Point(3, 3)
        Me.grpAddInfOutHandler.Name = "grpAddInfOutHandler"
        Me.grpAddInfOutHandler.Size = New System.Drawing.Size(358, 38)
        Me.grpAddInfOutHandler.TabIndex = 3
        Me.grpAddInfOutHandler.TabStop = False
        Me.grpAddInfOutHandler.Text = "OutputHandler"
        '
        'lblOutHandlerAddInf
        '
        Me.lblOutHandlerAddInf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutHandlerAddInf.Location = New System.Drawing.Point(263, 16)
        Me.lblOutHandlerAddInf.Name = "lblOutHandlerAddInf"
        Me.lblOutHandlerAddInf.Size = New System.Drawing.Size(89, 13)
        Me.lblOutHandlerAddInf.TabIndex = 3
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(210, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "AddInfo:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 13)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Name:"
        '
        'lblOutHandlerName
        '
        Me.lblOutHandlerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutHandlerName.Location = New System.Drawing.Point(50, 16)
        Me.lblOutHandlerName.Name = "lblOutHandlerName"
        Me.lblOutHandlerName.Size = New System.Drawing.Size(154, 13)
        Me.lblOutHandlerName.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.cmdChangeOutputDesc)
        Me.GroupBox3.Controls.Add(Me.lblOutAddInf)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.lblOutActionID)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.lblOutPluginID)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cboOut)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 45)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(358, 83)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Output"
        '
        'cmdChangeOutputDesc
        '
        Me.cmdChangeOutputDesc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChangeOutputDesc.Location = New System.Drawing.Point(220, 39)
        Me.cmdChangeOutputDesc.Name = "cmdChangeOutputDesc"
        Me.cmdChangeOutputDesc.Size = New System.Drawing.Size(132, 24)
        Me.cmdChangeOutputDesc.TabIndex = 9
        Me.cmdChangeOutputDesc.Text = "Beschreibung ändern"
        Me.cmdChangeOutputDesc.UseVisualStyleBackColor = True
        '
        'lblOutAddInf
        '
        Me.lblOutAddInf.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutAddInf.Location = New System.Drawing.Point(59, 63)
        Me.lblOutAddInf.Name = "lblOutAddInf"
        Me.lblOutAddInf.Size = New System.Drawing.Size(293, 13)
        Me.lblOutAddInf.TabIndex = 7
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 63)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "AddInfo:"
        '
        'lblOutActionID
        '
        Me.lblOutActionID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutActionID.Location = New System.Drawing.Point(63, 50)
        Me.lblOutActionID.Name = "lblOutActionID"
        Me.lblOutActionID.Size = New System.Drawing.Size(151, 13)
        Me.lblOutActionID.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "ActionID:"
        '
        'lblOutPluginID
        '
        Me.lblOutPluginID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOutPluginID.Location = New System.Drawing.Point(62, 37)
        Me.lblOutPluginID.Name = "lblOutPluginID"
        Me.lblOutPluginID.Size = New System.Drawing.Size(152, 13)
        Me.lblOutPluginID.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(50, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "PluginID:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(75, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Beschreibung:"
        '
        'cboOut
        '
        Me.cboOut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboOut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOut.FormattingEnabled = True
        Me.cboOut.Location = New System.Drawing.Point(87, 13)
        Me.cboOut.Name = "cboOut"
        Me.cboOut.Size = New System.Drawing.Size(265, 21)
        Me.cboOut.TabIndex = 0
        '
        'ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem
        '
        Me.ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem.Name = "ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem"
        Me.ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem.Size = New System.Drawing.Size(293, 22)
        Me.ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem.Text = "Über den X10Receiver.NET v2 informieren"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(779, 426)
        Me.Controls.Add(Me.lstDefinitions)
        Me.Controls.Add(Me.fraAddInfo)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(666, 400)
        Me.Name = "frmMain"
        Me.Text = "X10Receiver.NET - (c) Jonas Muster"
        Me.TransparencyKey = System.Drawing.Color.Maroon
        Me.ContextDefinitionList.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.fraAddInfo.ResumeLayout(False)
        Me.splitAddInf.Panel1.ResumeLayout(False)
        Me.splitAddInf.Panel2.ResumeLayout(False)
        Me.splitAddInf.ResumeLayout(False)
        Me.grpAddInfInput.ResumeLayout(False)
        Me.grpAddInfInput.PerformLayout()
        Me.grpAddInfOutHandler.ResumeLayout(False)
        Me.grpAddInfOutHandler.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lstDefinitions As System.Windows.Forms.ListView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DateiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionslisteÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionslisteSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionslisteSpeicherUnterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HilfeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HilfeÖffnenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FeedbackSendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ÜberX10ReceiverNETToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X10ReceiverNETBeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LannozodevuBesuchenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeueDefinitionslisteErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefinitionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NeueDefinitionHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionBearbeitenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefinitionlöschenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Input As System.Windows.Forms.ColumnHeader
    Friend WithEvents Output As System.Windows.Forms.ColumnHeader
    Friend WithEvents ContextDefinitionList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DefinitionbearbeitenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionlöschenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FadeTimer As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefinitionNachobenVerschiebenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinitionNachuntenVerschiebenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExtrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InfoanzeigeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlleInfosAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurBestätigungenAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurWichtigeBestätigungenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurWichtigesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurFehlerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NurschwereFehlerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NichtsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator

    Friend WithEvents ActionstestenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionstestenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DefinitionslisteaktualisierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fraAddInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpAddInfInput As System.Windows.Forms.GroupBox
    Friend WithEvents lblInBeschreibung As System.Windows.Forms.Label
    Friend WithEvents lblInPluginID As System.Windows.Forms.Label
    Friend WithEvents lblInEventID As System.Windows.Forms.Label
    Friend WithEvents lblInAddInf As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents grpAddInfOutHandler As System.Windows.Forms.GroupBox
    Friend WithEvents lblOutHandlerName As System.Windows.Forms.Label
    Friend WithEvents cboOut As System.Windows.Forms.ComboBox
    Friend WithEvents lblOutPluginID As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblOutAddInf As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblOutActionID As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblOutHandlerAddInf As System.Windows.Forms.Label
    Friend WithEvents cmdOhneOutHandler As System.Windows.Forms.Button
    Friend WithEvents cmdActionsAusführen As System.Windows.Forms.Button
    Friend WithEvents cmdEreignisAuslösen As System.Windows.Forms.Button
    Friend WithEvents cmdBearbeiten As System.Windows.Forms.Button
    Friend WithEvents cmdLöschen As System.Windows.Forms.Button
    Friend WithEvents ZusätzlicheInformationenAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdHoch As System.Windows.Forms.Button
    Friend WithEvents cmdRunter As System.Windows.Forms.Button
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AusDateiImportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InternetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AufAktualisierungenPrüfenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeiterePluginsHerunterladenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WeitereDefinitionslistenHerunterladenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HauptfensterSchließenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EinenOutputhandlerZuAllenDefinitionenHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionsZuMehrerenDefinitionenHinzufügenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InaktiveDefinitionenAnzeigenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OhneInaktiveDefinitionenSpeichernToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdChangeOutputDesc As System.Windows.Forms.Button
    Friend WithEvents cmdChangeInputDesc As System.Windows.Forms.Button

    Friend WithEvents cmdNeueDefinition As System.Windows.Forms.Button
    Friend WithEvents NeueDefinitionErstellenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BackupexportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupimportierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PluginoptionenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LizenzKaufenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SerialeingebenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GutscheinEinlösenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluginlisteAnzeigenToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PluginlisteAnzeigenMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PluginDownloadMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents splitAddInf As System.Windows.Forms.SplitContainer
    Friend WithEvents InfoanzeigekonfigurierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ÜberDenX10ReceiverNETV2InformierenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
