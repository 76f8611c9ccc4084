<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupExporter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackupExporter))
        Me.lstDefLists = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSaveBackup = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdUnSelectAll = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstDefLists
        '
        Me.lstDefLists.CheckOnClick = True
        Me.lstDefLists.FormattingEnabled = True
        Me.lstDefLists.Location = New System.Drawing.Point(12, 25)
        Me.lstDefLists.Name = "lstDefLists"
        Me.lstDefLists.Size = New System.Drawing.Size(200, 244)
        Me.lstDefLists.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Zu sichernde Definitionslisten:"
        '
        'cmdSaveBackup
        '
        Me.cmdSaveBackup.Location = New System.Drawing.Point(12, 304)
        Me.cmdSaveBackup.Name = "cmdSaveBackup"
        Me.cmdSaveBackup.Size = New System.Drawing.Size(200, 23)
        Me.cmdSaveBackup.TabIndex = 2
        Me.cmdSaveBackup.Text = "Backup speichern"
        Me.cmdSaveBackup.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 333)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(200, 23)
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdUnSelectAll
        '
        Me.cmdUnSelectAll.Location = New System.Drawing.Point(115, 275)
        Me.cmdUnSelectAll.Name = "cmdUnSelectAll"
        Me.cmdUnSelectAll.Size = New System.Drawing.Size(97, 23)
        Me.cmdUnSelectAll.TabIndex = 4
        Me.cmdUnSelectAll.Text = "Keine"
        Me.cmdUnSelectAll.UseVisualStyleBackColor = True
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 275)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(97, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Alle"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'frmBackupExporter
        '
        Me.AcceptButton = Me.cmdSaveBackup
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 367)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdUnSelectAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSaveBackup)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstDefLists)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBackupExporter"
        Me.Text = "Backup exportieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstDefLists As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSaveBackup As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
End Class
