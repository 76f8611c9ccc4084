<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefinition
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefinition))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.optHandlerOff = New System.Windows.Forms.RadioButton()
        Me.optHandlerOn = New System.Windows.Forms.RadioButton()
        Me.tabLayout = New System.Windows.Forms.TabControl()
        Me.tabInput = New System.Windows.Forms.TabPage()
        Me.grpChosenEvent = New System.Windows.Forms.GroupBox()
        Me.lblAddInfoIn = New System.Windows.Forms.Label()
        Me.txtDescIn = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblEventIDIn = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblPluginIDIn = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grpAvailableInput = New System.Windows.Forms.GroupBox()
        Me.cmdChooseEvent = New System.Windows.Forms.Button()
        Me.lstEvents = New System.Windows.Forms.ListBox()
        Me.lstInputPlugins = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tabOutputHandling = New System.Windows.Forms.TabPage()
        Me.grpUseOutputHandler = New System.Windows.Forms.GroupBox()
        Me.grpChosenOuthandler = New System.Windows.Forms.GroupBox()
        Me.lblAddInfoHandler = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblPluginIDHandler = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.grpAvailableOutputhandlers = New System.Windows.Forms.GroupBox()
        Me.cmdUseOutputHandler = New System.Windows.Forms.Button()
        Me.lstOutputHandlers = New System.Windows.Forms.ListBox()
        Me.tabOutput = New System.Windows.Forms.TabPage()
        Me.grpChosenActions = New System.Windows.Forms.GroupBox()
        Me.cmdDescOut = New System.Windows.Forms.Button()
        Me.cmdAlleActionsLöschen = New System.Windows.Forms.Button()
        Me.lstAddedActions = New System.Windows.Forms.ListBox()
        Me.cmdActionBearbeiten = New System.Windows.Forms.Button()
        Me.cmdHoch = New System.Windows.Forms.Button()
        Me.cmdActionLöschen = New System.Windows.Forms.Button()
        Me.cmdRunter = New System.Windows.Forms.Button()
        Me.grpAvailableOutput = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstOutputPlugins = New System.Windows.Forms.ListBox()
        Me.lstActions = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdActionHinzufügen = New System.Windows.Forms.Button()
        Me.tabLayout.SuspendLayout()
        Me.tabInput.SuspendLayout()
        Me.grpChosenEvent.SuspendLayout()
        Me.grpAvailableInput.SuspendLayout()
        Me.tabOutputHandling.SuspendLayout()
        Me.grpUseOutputHandler.SuspendLayout()
        Me.grpChosenOuthandler.SuspendLayout()
        Me.grpAvailableOutputhandlers.SuspendLayout()
        Me.tabOutput.SuspendLayout()
        Me.grpChosenActions.SuspendLayout()
        Me.grpAvailableOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.Location = New System.Drawing.Point(12, 680)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(423, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(441, 680)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(192, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'optHandlerOff
        '
        Me.optHandlerOff.AutoSize = True
        Me.optHandlerOff.Checked = True
        Me.optHandlerOff.Location = New System.Drawing.Point(15, 6)
        Me.optHandlerOff.Name = "optHandlerOff"
        Me.optHandlerOff.Size = New System.Drawing.Size(130, 17)
        Me.optHandlerOff.TabIndex = 0
        Me.optHandlerOff.TabStop = True
        Me.optHandlerOff.Text = "Alle Actions ausführen"
        Me.optHandlerOff.UseVisualStyleBackColor = True
        '
        'optHandlerOn
        '
        Me.optHandlerOn.AutoSize = True
        Me.optHandlerOn.Location = New System.Drawing.Point(15, 29)
        Me.optHandlerOn.Name = "optHandlerOn"
        Me.optHandlerOn.Size = New System.Drawing.Size(178, 17)
        Me.optHandlerOn.TabIndex = 1
        Me.optHandlerOn.Text = "Einen Outputhandler verwenden"
        Me.optHandlerOn.UseVisualStyleBackColor = True
        '
        'tabLayout
        '
        Me.tabLayout.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabLayout.Controls.Add(Me.tabInput)
        Me.tabLayout.Controls.Add(Me.tabOutputHandling)
        Me.tabLayout.Controls.Add(Me.tabOutput)
        Me.tabLayout.Location = New System.Drawing.Point(12, 12)
        Me.tabLayout.Name = "tabLayout"
        Me.tabLayout.SelectedIndex = 0
        Me.tabLayout.Size = New System.Drawing.Size(621, 662)
        Me.tabLayout.TabIndex = 4
        '
        'tabInput
        '
        Me.tabInput.Controls.Add(Me.grpChosenEvent)
        Me.tabInput.Controls.Add(Me.grpAvailableInput)
        Me.tabInput.Location = New System.Drawing.Point(4, 22)
        Me.tabInput.Name = "tabInput"
        Me.tabInput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabInput.Size = New System.Drawing.Size(613, 636)
        Me.tabInput.TabIndex = 0
        Me.tabInput.Text = "Input"
        Me.tabInput.UseVisualStyleBackColor = True
        '
        'grpChosenEvent
        '
        Me.grpChosenEvent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpChosenEvent.Controls.Add(Me.lblAddInfoIn)
        Me.grpChosenEvent.Controls.Add(Me.txtDescIn)
        Me.grpChosenEvent.Controls.Add(Me.Label11)
        Me.grpChosenEvent.Controls.Add(Me.Label9)
        Me.grpChosenEvent.Controls.Add(Me.lblEventIDIn)
        Me.grpChosenEvent.Controls.Add(Me.Label7)
        Me.grpChosenEvent.Controls.Add(Me.lblPluginIDIn)
        Me.grpChosenEvent.Controls.Add(Me.Label5)
        Me.grpChosenEvent.Location = New System.Drawing.Point(6, 556)
        Me.grpChosenEvent.Name = "grpChosenEvent"
        Me.grpChosenEvent.Size = New System.Drawing.Size(601, 74)
        Me.grpChosenEvent.TabIndex = 6
        Me.grpChosenEvent.TabStop = False
        Me.grpChosenEvent.Text = "Gewähltes Ereignis"
        '
        'lblAddInfoIn
        '
        Me.lblAddInfoIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddInfoIn.Location = New System.Drawing.Point(59, 55)
        Me.lblAddInfoIn.Name = "lblAddInfoIn"
        Me.lblAddInfoIn.Size = New System.Drawing.Size(536, 13)
        Me.lblAddInfoIn.TabIndex = 7
        '
        'txtDescIn
        '
        Me.txtDescIn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescIn.Location = New System.Drawing.Point(87, 32)
        Me.txtDescIn.Name = "txtDescIn"
        Me.txtDescIn.Size = New System.Drawing.Size(508, 20)
        Me.txtDescIn.TabIndex = 8
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(47, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "AddInfo:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 35)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Beschreibung:"
        '
        'lblEventIDIn
        '
        Me.lblEventIDIn.Location = New System.Drawing.Point(226, 16)
        Me.lblEventIDIn.Name = "lblEventIDIn"
        Me.lblEventIDIn.Size = New System.Drawing.Size(158, 13)
        Me.lblEventIDIn.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(171, 16)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "EventID:"
        '
        'lblPluginIDIn
        '
        Me.lblPluginIDIn.Location = New System.Drawing.Point(62, 16)
        Me.lblPluginIDIn.Name = "lblPluginIDIn"
        Me.lblPluginIDIn.Size = New System.Drawing.Size(100, 13)
        Me.lblPluginIDIn.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "PluginID:"
        '
        'grpAvailableInput
        '
        Me.grpAvailableInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAvailableInput.Controls.Add(Me.cmdChooseEvent)
        Me.grpAvailableInput.Controls.Add(Me.lstEvents)
        Me.grpAvailableInput.Controls.Add(Me.lstInputPlugins)
        Me.grpAvailableInput.Controls.Add(Me.Label2)
        Me.grpAvailableInput.Controls.Add(Me.Label1)
        Me.grpAvailableInput.Location = New System.Drawing.Point(6, 6)
        Me.grpAvailableInput.Name = "grpAvailableInput"
        Me.grpAvailableInput.Size = New System.Drawing.Size(601, 544)
        Me.grpAvailableInput.TabIndex = 5
        Me.grpAvailableInput.TabStop = False
        Me.grpAvailableInput.Text = "Verfügbare Events"
        '
        'cmdChooseEvent
        '
        Me.cmdChooseEvent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChooseEvent.Location = New System.Drawing.Point(6, 509)
        Me.cmdChooseEvent.Name = "cmdChooseEvent"
        Me.cmdChooseEvent.Size = New System.Drawing.Size(589, 29)
        Me.cmdChooseEvent.TabIndex = 6
        Me.cmdChooseEvent.Text = "Dieses Ereignis verwenden"
        Me.cmdChooseEvent.UseVisualStyleBackColor = True
        '
        'lstEvents
        '
        Me.lstEvents.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstEvents.FormattingEnabled = True
        Me.lstEvents.Location = New System.Drawing.Point(200, 32)
        Me.lstEvents.Name = "lstEvents"
        Me.lstEvents.Size = New System.Drawing.Size(395, 459)
        Me.lstEvents.TabIndex = 5
        '
        'lstInputPlugins
        '
        Me.lstInputPlugins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstInputPlugins.FormattingEnabled = True
        Me.lstInputPlugins.Location = New System.Drawing.Point(6, 32)
        Me.lstInputPlugins.Name = "lstInputPlugins"
        Me.lstInputPlugins.Size = New System.Drawing.Size(188, 459)
        Me.lstInputPlugins.Sorted = True
        Me.lstInputPlugins.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(193, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Bitte doppelklicken Sie auf ein Ereignis:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(159, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Bitte wählen Sie ein InputPlugin:"
        '
        'tabOutputHandling
        '
        Me.tabOutputHandling.Controls.Add(Me.optHandlerOn)
        Me.tabOutputHandling.Controls.Add(Me.grpUseOutputHandler)
        Me.tabOutputHandling.Controls.Add(Me.optHandlerOff)
        Me.tabOutputHandling.Location = New System.Drawing.Point(4, 22)
        Me.tabOutputHandling.Name = "tabOutputHandling"
        Me.tabOutputHandling.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOutputHandling.Size = New System.Drawing.Size(613, 636)
        Me.tabOutputHandling.TabIndex = 1
        Me.tabOutputHandling.Text = "OutputHandling"
        Me.tabOutputHandling.UseVisualStyleBackColor = True
        '
        'grpUseOutputHandler
        '
        Me.grpUseOutputHandler.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpUseOutputHandler.Controls.Add(Me.grpChosenOuthandler)
        Me.grpUseOutputHandler.Controls.Add(Me.grpAvailableOutputhandlers)
        Me.grpUseOutputHandler.Enabled = False
        Me.grpUseOutputHandler.Location = New System.Drawing.Point(6, 31)
        Me.grpUseOutputHandler.Name = "grpUseOutputHandler"
        Me.grpUseOutputHandler.Size = New System.Drawing.Size(601, 599)
        Me.grpUseOutputHandler.TabIndex = 2
        Me.grpUseOutputHandler.TabStop = False
        '
        'grpChosenOuthandler
        '
        Me.grpChosenOuthandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpChosenOuthandler.Controls.Add(Me.lblAddInfoHandler)
        Me.grpChosenOuthandler.Controls.Add(Me.Label8)
        Me.grpChosenOuthandler.Controls.Add(Me.lblPluginIDHandler)
        Me.grpChosenOuthandler.Controls.Add(Me.Label14)
        Me.grpChosenOuthandler.Location = New System.Drawing.Point(6, 544)
        Me.grpChosenOuthandler.Name = "grpChosenOuthandler"
        Me.grpChosenOuthandler.Size = New System.Drawing.Size(589, 49)
        Me.grpChosenOuthandler.TabIndex = 1
        Me.grpChosenOuthandler.TabStop = False
        Me.grpChosenOuthandler.Text = "Gewählter Outputhandler"
        '
        'lblAddInfoHandler
        '
        Me.lblAddInfoHandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAddInfoHandler.Location = New System.Drawing.Point(59, 29)
        Me.lblAddInfoHandler.Name = "lblAddInfoHandler"
        Me.lblAddInfoHandler.Size = New System.Drawing.Size(524, 13)
        Me.lblAddInfoHandler.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "AddInfo:"
        '
        'lblPluginIDHandler
        '
        Me.lblPluginIDHandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPluginIDHandler.Location = New System.Drawing.Point(62, 16)
        Me.lblPluginIDHandler.Name = "lblPluginIDHandler"
        Me.lblPluginIDHandler.Size = New System.Drawing.Size(521, 13)
        Me.lblPluginIDHandler.TabIndex = 9
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 13)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "PluginID:"
        '
        'grpAvailableOutputhandlers
        '
        Me.grpAvailableOutputhandlers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAvailableOutputhandlers.Controls.Add(Me.cmdUseOutputHandler)
        Me.grpAvailableOutputhandlers.Controls.Add(Me.lstOutputHandlers)
        Me.grpAvailableOutputhandlers.Location = New System.Drawing.Point(6, 21)
        Me.grpAvailableOutputhandlers.Name = "grpAvailableOutputhandlers"
        Me.grpAvailableOutputhandlers.Size = New System.Drawing.Size(589, 517)
        Me.grpAvailableOutputhandlers.TabIndex = 0
        Me.grpAvailableOutputhandlers.TabStop = False
        Me.grpAvailableOutputhandlers.Text = "Verfügbare Outputhandler"
        '
        'cmdUseOutputHandler
        '
        Me.cmdUseOutputHandler.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUseOutputHandler.Location = New System.Drawing.Point(6, 478)
        Me.cmdUseOutputHandler.Name = "cmdUseOutputHandler"
        Me.cmdUseOutputHandler.Size = New System.Drawing.Size(577, 33)
        Me.cmdUseOutputHandler.TabIndex = 1
        Me.cmdUseOutputHandler.Text = "Diesen Outputhandler verwenden"
        Me.cmdUseOutputHandler.UseVisualStyleBackColor = True
        '
        'lstOutputHandlers
        '
        Me.lstOutputHandlers.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstOutputHandlers.FormattingEnabled = True
        Me.lstOutputHandlers.Location = New System.Drawing.Point(6, 19)
        Me.lstOutputHandlers.Name = "lstOutputHandlers"
        Me.lstOutputHandlers.Size = New System.Drawing.Size(577, 446)
        Me.lstOutputHandlers.Sorted = True
        Me.lstOutputHandlers.TabIndex = 0
        '
        'tabOutput
        '
        Me.tabOutput.Controls.Add(Me.grpChosenActions)
        Me.tabOutput.Controls.Add(Me.grpAvailableOutput)
        Me.tabOutput.Location = New System.Drawing.Point(4, 22)
        Me.tabOutput.Name = "tabOutput"
        Me.tabOutput.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOutput.Size = New System.Drawing.Size(613, 636)
        Me.tabOutput.TabIndex = 2
        Me.tabOutput.Text = "Output"
        Me.tabOutput.UseVisualStyleBackColor = True
        '
        'grpChosenActions
        '
        Me.grpChosenActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpChosenActions.Controls.Add(Me.cmdDescOut)
        Me.grpChosenActions.Controls.Add(Me.cmdAlleActionsLöschen)
        Me.grpChosenActions.Controls.Add(Me.lstAddedActions)
        Me.grpChosenActions.Controls.Add(Me.cmdActionBearbeiten)
        Me.grpChosenActions.Controls.Add(Me.cmdHoch)
        Me.grpChosenActions.Controls.Add(Me.cmdActionLöschen)
        Me.grpChosenActions.Controls.Add(Me.cmdRunter)
        Me.grpChosenActions.Location = New System.Drawing.Point(6, 455)
        Me.grpChosenActions.Name = "grpChosenActions"
        Me.grpChosenActions.Size = New System.Drawing.Size(601, 175)
        Me.grpChosenActions.TabIndex = 14
        Me.grpChosenActions.TabStop = False
        Me.grpChosenActions.Text = "Gewählte Actions"
        '
        'cmdDescOut
        '
        Me.cmdDescOut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDescOut.Location = New System.Drawing.Point(509, 46)
        Me.cmdDescOut.Name = "cmdDescOut"
        Me.cmdDescOut.Size = New System.Drawing.Size(86, 22)
        Me.cmdDescOut.TabIndex = 14
        Me.cmdDescOut.Text = "Beschreibung"
        Me.cmdDescOut.UseVisualStyleBackColor = True
        '
        'cmdAlleActionsLöschen
        '
        Me.cmdAlleActionsLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAlleActionsLöschen.Location = New System.Drawing.Point(509, 103)
        Me.cmdAlleActionsLöschen.Name = "cmdAlleActionsLöschen"
        Me.cmdAlleActionsLöschen.Size = New System.Drawing.Size(86, 23)
        Me.cmdAlleActionsLöschen.TabIndex = 13
        Me.cmdAlleActionsLöschen.Text = "Alle löschen"
        Me.cmdAlleActionsLöschen.UseVisualStyleBackColor = True
        '
        'lstAddedActions
        '
        Me.lstAddedActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAddedActions.FormattingEnabled = True
        Me.lstAddedActions.Location = New System.Drawing.Point(6, 19)
        Me.lstAddedActions.Name = "lstAddedActions"
        Me.lstAddedActions.Size = New System.Drawing.Size(497, 147)
        Me.lstAddedActions.TabIndex = 8
        '
        'cmdActionBearbeiten
        '
        Me.cmdActionBearbeiten.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActionBearbeiten.Location = New System.Drawing.Point(509, 17)
        Me.cmdActionBearbeiten.Name = "cmdActionBearbeiten"
        Me.cmdActionBearbeiten.Size = New System.Drawing.Size(86, 23)
        Me.cmdActionBearbeiten.TabIndex = 9
        Me.cmdActionBearbeiten.Text = "Bearbeiten"
        Me.cmdActionBearbeiten.UseVisualStyleBackColor = True
        '
        'cmdHoch
        '
        Me.cmdHoch.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHoch.Font = New System.Drawing.Font("Wingdings 3", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdHoch.Location = New System.Drawing.Point(509, 132)
        Me.cmdHoch.Name = "cmdHoch"
        Me.cmdHoch.Size = New System.Drawing.Size(41, 37)
        Me.cmdHoch.TabIndex = 12
        Me.cmdHoch.Text = "h"
        Me.cmdHoch.UseVisualStyleBackColor = True
        '
        'cmdActionLöschen
        '
        Me.cmdActionLöschen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActionLöschen.Location = New System.Drawing.Point(509, 74)
        Me.cmdActionLöschen.Name = "cmdActionLöschen"
        Me.cmdActionLöschen.Size = New System.Drawing.Size(86, 23)
        Me.cmdActionLöschen.TabIndex = 10
        Me.cmdActionLöschen.Text = "Löschen"
        Me.cmdActionLöschen.UseVisualStyleBackColor = True
        '
        'cmdRunter
        '
        Me.cmdRunter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRunter.Font = New System.Drawing.Font("Wingdings 3", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.cmdRunter.Location = New System.Drawing.Point(556, 132)
        Me.cmdRunter.Name = "cmdRunter"
        Me.cmdRunter.Size = New System.Drawing.Size(39, 37)
        Me.cmdRunter.TabIndex = 11
        Me.cmdRunter.Text = "i"
        Me.cmdRunter.UseVisualStyleBackColor = True
        '
        'grpAvailableOutput
        '
        Me.grpAvailableOutput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAvailableOutput.Controls.Add(Me.Label3)
        Me.grpAvailableOutput.Controls.Add(Me.lstOutputPlugins)
        Me.grpAvailableOutput.Controls.Add(Me.lstActions)
        Me.grpAvailableOutput.Controls.Add(Me.Label4)
        Me.grpAvailableOutput.Controls.Add(Me.cmdActionHinzufügen)
        Me.grpAvailableOutput.Location = New System.Drawing.Point(6, 6)
        Me.grpAvailableOutput.Name = "grpAvailableOutput"
        Me.grpAvailableOutput.Size = New System.Drawing.Size(601, 443)
        Me.grpAvailableOutput.TabIndex = 13
        Me.grpAvailableOutput.TabStop = False
        Me.grpAvailableOutput.Text = "Verfügbare Actions"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Bitte wählen Sie ein OutputPlugin:"
        '
        'lstOutputPlugins
        '
        Me.lstOutputPlugins.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstOutputPlugins.FormattingEnabled = True
        Me.lstOutputPlugins.Location = New System.Drawing.Point(9, 32)
        Me.lstOutputPlugins.Name = "lstOutputPlugins"
        Me.lstOutputPlugins.Size = New System.Drawing.Size(183, 368)
        Me.lstOutputPlugins.Sorted = True
        Me.lstOutputPlugins.TabIndex = 4
        '
        'lstActions
        '
        Me.lstActions.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstActions.FormattingEnabled = True
        Me.lstActions.Location = New System.Drawing.Point(198, 32)
        Me.lstActions.Name = "lstActions"
        Me.lstActions.Size = New System.Drawing.Size(397, 368)
        Me.lstActions.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(195, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(192, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Bitte doppelklicken Sie auf eine Aktion:"
        '
        'cmdActionHinzufügen
        '
        Me.cmdActionHinzufügen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActionHinzufügen.Location = New System.Drawing.Point(6, 411)
        Me.cmdActionHinzufügen.Name = "cmdActionHinzufügen"
        Me.cmdActionHinzufügen.Size = New System.Drawing.Size(589, 26)
        Me.cmdActionHinzufügen.TabIndex = 7
        Me.cmdActionHinzufügen.Text = "Diese Aktion hinzufügen"
        Me.cmdActionHinzufügen.UseVisualStyleBackColor = True
        '
        'frmDefinition
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(645, 712)
        Me.Controls.Add(Me.tabLayout)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(504, 513)
        Me.Name = "frmDefinition"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Definition hinzufügen/bearbeiten"
        Me.tabLayout.ResumeLayout(False)
        Me.tabInput.ResumeLayout(False)
        Me.grpChosenEvent.ResumeLayout(False)
        Me.grpChosenEvent.PerformLayout()
        Me.grpAvailableInput.ResumeLayout(False)
        Me.grpAvailableInput.PerformLayout()
        Me.tabOutputHandling.ResumeLayout(False)
        Me.tabOutputHandling.PerformLayout()
        Me.grpUseOutputHandler.ResumeLayout(False)
        Me.grpChosenOuthandler.ResumeLayout(False)
        Me.grpChosenOuthandler.PerformLayout()
        Me.grpAvailableOutputhandlers.ResumeLayout(False)
        Me.tabOutput.ResumeLayout(False)
        Me.grpChosenActions.ResumeLayout(False)
        Me.grpAvailableOutput.ResumeLayout(False)
        Me.grpAvailableOutput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optHandlerOn As System.Windows.Forms.RadioButton
    Friend WithEvents optHandlerOff As System.Windows.Forms.RadioButton
    Friend WithEvents tabLayout As System.Windows.Forms.TabControl
    Friend WithEvents tabInput As System.Windows.Forms.TabPage
    Friend WithEvents tabOutputHandling As System.Windows.Forms.TabPage
    Friend WithEvents tabOutput As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdActionLöschen As System.Windows.Forms.Button
    Friend WithEvents cmdActionBearbeiten As System.Windows.Forms.Button
    Friend WithEvents lstAddedActions As System.Windows.Forms.ListBox
    Friend WithEvents cmdActionHinzufügen As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstActions As System.Windows.Forms.ListBox
    Friend WithEvents lstOutputPlugins As System.Windows.Forms.ListBox
    Friend WithEvents cmdHoch As System.Windows.Forms.Button
    Friend WithEvents cmdRunter As System.Windows.Forms.Button
    Friend WithEvents grpChosenEvent As System.Windows.Forms.GroupBox
    Friend WithEvents grpAvailableInput As System.Windows.Forms.GroupBox
    Friend WithEvents lblAddInfoIn As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblEventIDIn As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblPluginIDIn As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstEvents As System.Windows.Forms.ListBox
    Friend WithEvents lstInputPlugins As System.Windows.Forms.ListBox
    Friend WithEvents grpUseOutputHandler As System.Windows.Forms.GroupBox
    Friend WithEvents grpChosenOuthandler As System.Windows.Forms.GroupBox
    Friend WithEvents grpAvailableOutputhandlers As System.Windows.Forms.GroupBox
    Friend WithEvents lblAddInfoHandler As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblPluginIDHandler As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lstOutputHandlers As System.Windows.Forms.ListBox
    Friend WithEvents cmdUseOutputHandler As System.Windows.Forms.Button
    Friend WithEvents grpChosenActions As System.Windows.Forms.GroupBox
    Friend WithEvents grpAvailableOutput As System.Windows.Forms.GroupBox
    Friend WithEvents cmdChooseEvent As System.Windows.Forms.Button
    Friend WithEvents cmdAlleActionsLöschen As System.Windows.Forms.Button
    Friend WithEvents txtDescIn As System.Windows.Forms.TextBox
    Friend WithEvents cmdDescOut As System.Windows.Forms.Button

End Class
