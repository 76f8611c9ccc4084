Partial Class frmMain
    Inherits System.Windows.Forms.Form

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
