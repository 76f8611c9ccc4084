<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupImporter
    Inherits System.Windows.Forms.Form

    'Form Overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBackupImporter))
        Me.lstDefLists = New System.Windows.Forms.CheckedListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdUnSelectAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBackupzeit = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'lstDefLists
        '
        Me.lstDefLists.CheckOnClick = True
        Me.lstDefLists.FormattingEnabled = True
        Me.lstDefLists.Location = New System.Drawing.Point(12, 64)
        Me.lstDefLists.Name = "lstDefLists"
        Me.lstDefLists.Size = New System.Drawing.Size(200, 244)
        Me.lstDefLists.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(165, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Zu importierende Definitionslisten:"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 314)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(97, 23)
        Me.cmdSelectAll.TabIndex = 9
        Me.cmdSelectAll.Text = "Alle"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'cmdUnSelectAll
        '
        Me.cmdUnSelectAll.Location = New System.Drawing.Point(115, 314)
        Me.cmdUnSelectAll.Name = "cmdUnSelectAll"
        Me.cmdUnSelectAll.Size = New System.Drawing.Size(97, 23)
        Me.cmdUnSelectAll.TabIndex = 8
        Me.cmdUnSelectAll.Text = "Keine"
        Me.cmdUnSelectAll.UseVisualStyleBackColor = True
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(12, 372)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(200, 23)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "Schließen"
        Me.cmdClose.UseVisualStyleBackColor = True
        '
        'cmdImport
        '
        Me.cmdImport.Location = New System.Drawing.Point(12, 343)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(200, 23)
        Me.cmdImport.TabIndex = 6
        Me.cmdImport.Text = "Backup importieren"
        Me.cmdImport.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Backupzeit:"
        '
        'txtBackupzeit
        '
        Me.txtBackupzeit.Location = New System.Drawing.Point(12, 25)
        Me.txtBackupzeit.Name = "txtBackupzeit"
        Me.txtBackupzeit.ReadOnly = True
        Me.txtBackupzeit.Size = New System.Drawing.Size(200, 20)
        Me.txtBackupzeit.TabIndex = 11
        '
        'frmBackupImporter
        '
        Me.AcceptButton = Me.cmdImport
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(226, 407)
        Me.Controls.Add(Me.txtBackupzeit)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.cmdUnSelectAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstDefLists)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBackupImporter"
        Me.Text = "Backup importieren"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstDefLists As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBackupzeit As System.Windows.Forms.TextBox
End Class
