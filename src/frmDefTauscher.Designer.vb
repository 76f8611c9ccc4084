<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefTauscher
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefTauscher))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lstLokal = New System.Windows.Forms.ListBox()
        Me.lstRemote = New System.Windows.Forms.ListBox()
        Me.cmdDownload = New System.Windows.Forms.Button()
        Me.cmdLöschen = New System.Windows.Forms.Button()
        Me.cmdSchließen = New System.Windows.Forms.Button()
        Me.cmdUpload = New System.Windows.Forms.Button()
        Me.cmdAktualisieren = New System.Windows.Forms.Button()
        Me.cmdRefreshLocal = New System.Windows.Forms.Button()
        Me.cmdFromElsewhereUpload = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Lokale Definitionslisten:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(138, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Verfügbare Definitionslisten:"
        '
        'lstLokal
        '
        Me.lstLokal.FormattingEnabled = True
        Me.lstLokal.Location = New System.Drawing.Point(15, 25)
        Me.lstLokal.Name = "lstLokal"
        Me.lstLokal.Size = New System.Drawing.Size(146, 238)
        Me.lstLokal.TabIndex = 2
        '
        'lstRemote
        '
        Me.lstRemote.FormattingEnabled = True
        Me.lstRemote.Location = New System.Drawing.Point(167, 25)
        Me.lstRemote.Name = "lstRemote"
        Me.lstRemote.Size = New System.Drawing.Size(146, 238)
        Me.lstRemote.Sorted = True
        Me.lstRemote.TabIndex = 3
        '
        'cmdDownload
        '
        Me.cmdDownload.Location = New System.Drawing.Point(167, 269)
        Me.cmdDownload.Name = "cmdDownload"
        Me.cmdDownload.Size = New System.Drawing.Size(146, 23)
        Me.cmdDownload.TabIndex = 5
        Me.cmdDownload.Text = "Download"
        Me.cmdDownload.UseVisualStyleBackColor = True
        '
        'cmdLöschen
        '
        Me.cmdLöschen.Location = New System.Drawing.Point(15, 269)
        Me.cmdLöschen.Name = "cmdLöschen"
        Me.cmdLöschen.Size = New System.Drawing.Size(146, 23)
        Me.cmdLöschen.TabIndex = 6
        Me.cmdLöschen.Text = "Löschen"
        Me.cmdLöschen.UseVisualStyleBackColor = True
        '
        'cmdSchließen
        '
        Me.cmdSchließen.Location = New System.Drawing.Point(15, 356)
        Me.cmdSchließen.Name = "cmdSchließen"
        Me.cmdSchließen.Size = New System.Drawing.Size(298, 23)
        Me.cmdSchließen.TabIndex = 7
        Me.cmdSchließen.Text = "Den Definitionslistentauscher schließen"
        Me.cmdSchließen.UseVisualStyleBackColor = True
        '
        'cmdUpload
        '
        Me.cmdUpload.Location = New System.Drawing.Point(15, 327)
        Me.cmdUpload.Name = "cmdUpload"
        Me.cmdUpload.Size = New System.Drawing.Size(146, 23)
        Me.cmdUpload.TabIndex = 8
        Me.cmdUpload.Text = "Upload"
        Me.cmdUpload.UseVisualStyleBackColor = True
        '
        'cmdAktualisieren
        '
        Me.cmdAktualisieren.Location = New System.Drawing.Point(167, 298)
        Me.cmdAktualisieren.Name = "cmdAktualisieren"
        Me.cmdAktualisieren.Size = New System.Drawing.Size(146, 23)
        Me.cmdAktualisieren.TabIndex = 9
        Me.cmdAktualisieren.Text = "Aktualisieren"
        Me.cmdAktualisieren.UseVisualStyleBackColor = True
        '
        'cmdRefreshLocal
        '
        Me.cmdRefreshLocal.Location = New System.Drawing.Point(15, 298)
        Me.cmdRefreshLocal.Name = "cmdRefreshLocal"
        Me.cmdRefreshLocal.Size = New System.Drawing.Size(146, 23)
        Me.cmdRefreshLocal.TabIndex = 10
        Me.cmdRefreshLocal.Text = "Aktualisieren"
        Me.cmdRefreshLocal.UseVisualStyleBackColor = True
        '
        'cmdFromElsewhereUpload
        '
        Me.cmdFromElsewhereUpload.Location = New System.Drawing.Point(167, 327)
        Me.cmdFromElsewhereUpload.Name = "cmdFromElsewhereUpload"
        Me.cmdFromElsewhereUpload.Size = New System.Drawing.Size(146, 23)
        Me.cmdFromElsewhereUpload.TabIndex = 11
        Me.cmdFromElsewhereUpload.Text = "Andere uploaden ..."
        Me.cmdFromElsewhereUpload.UseVisualStyleBackColor = True
        '
        'frmDefTauscher
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(326, 393)
        Me.Controls.Add(Me.cmdFromElsewhereUpload)
        Me.Controls.Add(Me.cmdRefreshLocal)
        Me.Controls.Add(Me.cmdAktualisieren)
        Me.Controls.Add(Me.cmdUpload)
        Me.Controls.Add(Me.cmdSchließen)
        Me.Controls.Add(Me.cmdLöschen)
        Me.Controls.Add(Me.cmdDownload)
        Me.Controls.Add(Me.lstRemote)
        Me.Controls.Add(Me.lstLokal)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmDefTauscher"
        Me.Text = "Definitionslistentauscher"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstLokal As System.Windows.Forms.ListBox
    Friend WithEvents lstRemote As System.Windows.Forms.ListBox
    Friend WithEvents cmdDownload As System.Windows.Forms.Button
    Friend WithEvents cmdLöschen As System.Windows.Forms.Button
    Friend WithEvents cmdSchließen As System.Windows.Forms.Button
    Friend WithEvents cmdUpload As System.Windows.Forms.Button
    Friend WithEvents cmdAktualisieren As System.Windows.Forms.Button
    Friend WithEvents cmdRefreshLocal As System.Windows.Forms.Button
    Friend WithEvents cmdFromElsewhereUpload As System.Windows.Forms.Button

End Class
