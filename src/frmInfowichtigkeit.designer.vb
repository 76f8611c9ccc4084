<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfowichtigkeit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInfowichtigkeit))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.optAlle = New System.Windows.Forms.RadioButton
        Me.optNurBestätigungen = New System.Windows.Forms.RadioButton
        Me.optNurWichtBestätigungen = New System.Windows.Forms.RadioButton
        Me.optWichtiges = New System.Windows.Forms.RadioButton
        Me.optFehler = New System.Windows.Forms.RadioButton
        Me.optSchwereFehler = New System.Windows.Forms.RadioButton
        Me.optNichts = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 173)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(201, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(94, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(103, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(95, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Abbrechen"
        '
        'optAlle
        '
        Me.optAlle.AutoSize = True
        Me.optAlle.Checked = True
        Me.optAlle.Location = New System.Drawing.Point(12, 12)
        Me.optAlle.Name = "optAlle"
        Me.optAlle.Size = New System.Drawing.Size(144, 17)
        Me.optAlle.TabIndex = 1
        Me.optAlle.TabStop = True
        Me.optAlle.Text = "Alle Meldungen anzeigen"
        Me.optAlle.UseVisualStyleBackColor = True
        '
        'optNurBestätigungen
        '
        Me.optNurBestätigungen.AutoSize = True
        Me.optNurBestätigungen.Location = New System.Drawing.Point(12, 35)
        Me.optNurBestätigungen.Name = "optNurBestätigungen"
        Me.optNurBestätigungen.Size = New System.Drawing.Size(159, 17)
        Me.optNurBestätigungen.TabIndex = 2
        Me.optNurBestätigungen.Text = "Nur Bestätigungen anzeigen"
        Me.optNurBestätigungen.UseVisualStyleBackColor = True
        '
        'optNurWichtBestätigungen
        '
        Me.optNurWichtBestätigungen.AutoSize = True
        Me.optNurWichtBestätigungen.Location = New System.Drawing.Point(12, 58)
        Me.optNurWichtBestätigungen.Name = "optNurWichtBestätigungen"
        Me.optNurWichtBestätigungen.Size = New System.Drawing.Size(201, 17)
        Me.optNurWichtBestätigungen.TabIndex = 3
        Me.optNurWichtBestätigungen.Text = "Nur wichtige Bestätigungen anzeigen"
        Me.optNurWichtBestätigungen.UseVisualStyleBackColor = True
        '
        'optWichtiges
        '
        Me.optWichtiges.AutoSize = True
        Me.optWichtiges.Location = New System.Drawing.Point(12, 81)
        Me.optWichtiges.Name = "optWichtiges"
        Me.optWichtiges.Size = New System.Drawing.Size(138, 17)
        Me.optWichtiges.TabIndex = 4
        Me.optWichtiges.Text = "Nur Wichtiges anzeigen"
        Me.optWichtiges.UseVisualStyleBackColor = True
        '
        'optFehler
        '
        Me.optFehler.AutoSize = True
        Me.optFehler.Location = New System.Drawing.Point(12, 104)
        Me.optFehler.Name = "optFehler"
        Me.optFehler.Size = New System.Drawing.Size(120, 17)
        Me.optFehler.TabIndex = 5
        Me.optFehler.Text = "Nur Fehler anzeigen"
        Me.optFehler.UseVisualStyleBackColor = True
        '
        'optSchwereFehler
        '
        Me.optSchwereFehler.AutoSize = True
        Me.optSchwereFehler.Location = New System.Drawing.Point(12, 127)
        Me.optSchwereFehler.Name = "optSchwereFehler"
        Me.optSchwereFehler.Size = New System.Drawing.Size(163, 17)
        Me.optSchwereFehler.TabIndex = 6
        Me.optSchwereFehler.Text = "Nur schwere Fehler anzeigen"
        Me.optSchwereFehler.UseVisualStyleBackColor = True
        '
        'optNichts
        '
        Me.optNichts.AutoSize = True
        Me.optNichts.Location = New System.Drawing.Point(12, 150)
        Me.optNichts.Name = "optNichts"
        Me.optNichts.Size = New System.Drawing.Size(101, 17)
        Me.optNichts.TabIndex = 7
        Me.optNichts.Text = "Nichts anzeigen"
        Me.optNichts.UseVisualStyleBackColor = True
        '
        'frmInfowichtigkeit
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(224, 212)
        Me.Controls.Add(Me.optNichts)
        Me.Controls.Add(Me.optSchwereFehler)
        Me.Controls.Add(Me.optFehler)
        Me.Controls.Add(Me.optWichtiges)
        Me.Controls.Add(Me.optNurWichtBestätigungen)
        Me.Controls.Add(Me.optNurBestätigungen)
        Me.Controls.Add(Me.optAlle)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInfowichtigkeit"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Infowichtigkeit angeben"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optAlle As System.Windows.Forms.RadioButton
    Friend WithEvents optNurBestätigungen As System.Windows.Forms.RadioButton
    Friend WithEvents optNurWichtBestätigungen As System.Windows.Forms.RadioButton
    Friend WithEvents optWichtiges As System.Windows.Forms.RadioButton
    Friend WithEvents optFehler As System.Windows.Forms.RadioButton
    Friend WithEvents optSchwereFehler As System.Windows.Forms.RadioButton
    Friend WithEvents optNichts As System.Windows.Forms.RadioButton

End Class
