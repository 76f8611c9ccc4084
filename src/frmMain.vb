' Sets up the main window: restores size, fade, extra-info and shutdown options from stored
' settings, titles it with the active definition list file, and adds an option menu entry for each
' plugin that offers an option window.
Imports X10Interfaces

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Felder & Konstanten"

    Public bFadeEnabled As Boolean
    Private FadingIn As Boolean
    Public ShutDownOnExit As Boolean
    Public CloseAfterFadeOut As Integer = 0
    Public ZusInfVisible As Boolean = True

    Private OptionMenuHandler As EventHandler = AddressOf PluginOptionMenuItemClicked

    Private components As System.ComponentModel.IContainer

#End Region

#Region "Konstruktur"

    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.Size = New Size(CInt(Settings.GetSettingWithDefault("MainFormWidth", "774")), CInt(Settings.GetSettingWithDefault("MainFormHeight", "620")))
        bFadeEnabled = Settings.GetSettingWithDefault("FadeMainForm", True)
        ZusInfVisible = Settings.GetSettingWithDefault("ZusInfVisible", True)
        ZusätzlicheInformationenAnzeigenToolStripMenuItem.Checked = ZusInfVisible
        ' The layout is only adjusted when extra information is shown, so a hidden panel keeps the
        ' designer layout.
        If ZusInfVisible Then
            FensterAnpassen()
        End If
        SetMenuItemForActInfowichtigkeit(True)
        ShutDownOnExit = Settings.GetSettingWithDefault("CloseMWandX10", False)
        ' The title shows only the file name of the active list, and a non-zero instance ID
        ' appends a number one lower, so ID 2 shows "Instance 1".
        Me.Text = "X10Receiver.NET - " & IO.Path.GetFileName(DefinitionManager.ActiveDefinitionList)
        'set Instance number in title if not 0:
        If ProgramManagment.InstanceID <> 0 Then Me.Text &= " - Instance " & (ProgramManagment.InstanceID - 1)
        UpdateDefinitionList()
        For Each pl As IPlugin In PluginManager.Plugins
            If pl.HasOptionWindow Then
                AddOptionMenuItemForPlugin(pl)
            End If
        Next
        ' These four menu items end up hidden whatever the designer sets.
        LizenzKaufenToolStripMenuItem.Visible = False
        SerialeingebenToolStripMenuItem.Visible = False
        GutscheinEinlösenToolStripMenuItem.Visible = False
        ToolStripMenuItem13.Visible = False
    End Sub

#End Region

End Class
