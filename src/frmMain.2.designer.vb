Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
End Class
