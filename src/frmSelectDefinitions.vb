' Checklist dialog used in two ways. GetSelectedDefIndices lists the loaded definitions and
' returns the positions of the checked ones. GetSelectedDefinitionLists lists the .x10Rec files in
' the settings folder and returns the checked file names. Both show the form modally and return
' Nothing on Cancel. The OK and Cancel buttons set DialogResult, and All and None set or clear
' every check box.
Partial Public Class frmSelectDefinitions


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds one entry per definition in DefinitionManager order, so list positions match definition
    ''' positions. Any output count other than one, zero included, shows "Mehrere Aktionen", and
    ''' "(Handler!)" marks definitions that have an output handler.
    ''' </summary>
    Private Sub FillList()
        For Each d In DefinitionManager.Definitions
      If d.Output.Count = 1 Then
        If d.OutputHandler Is Nothing Then
          lstDefs.Items.Add(d.Input.Description + " ==> " + d.Output.Item(0).Description)
        Else
          lstDefs.Items.Add(d.Input.Description + " ==>(Handler!) " + d.Output.Item(0).Description)
        End If

      Else
        If d.OutputHandler Is Nothing Then
          lstDefs.Items.Add(d.Input.Description + " ==> " + "Mehrere Aktionen")
        Else
          lstDefs.Items.Add(d.Input.Description + " ==>(Handler!) " + "Mehrere Aktionen")
        End If

      End If
    Next
  End Sub

  Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
    For c As Integer = 0 To lstDefs.Items.Count - 1
      lstDefs.SetItemChecked(c, False)
    Next
  End Sub

  Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
    For i = 0 To lstDefs.Items.Count - 1
      lstDefs.SetItemChecked(i, True)
    Next
  End Sub


  Public Function GetSelectedDefIndices(ByVal Title As String) As List(Of Integer)
    ' With no definitions it returns Nothing without showing the dialog.
    If DefinitionManager.Definitions.Count = 0 Then Return Nothing
    Me.Text = Title
    FillList()
    Dim i = Me.ShowDialog()
    ' OK with nothing checked gives an empty list, not Nothing.
    If i = System.Windows.Forms.DialogResult.Cancel Then Return Nothing
    Dim c As New List(Of Integer)
    For Each ci As Integer In Me.lstDefs.CheckedIndices
      c.Add(ci)
    Next
    Return c

  End Function

  Public Function GetSelectedDefinitionLists(ByVal Title As String) As List(Of String)
    For Each ci In IO.Directory.GetFiles(ProgramManagment.SettingsFolder, "*.x10Rec", IO.SearchOption.TopDirectoryOnly)
      Me.lstDefs.Items.Add(IO.Path.GetFileName(ci))
    Next
    ' Returns Nothing, without showing the dialog, when the folder has no matching files.
    If lstDefs.Items.Count = 0 Then Return Nothing
    Me.Text = Title
    ' Pre-checks the active list when its file name is among those found; only the name is
    ' compared, not the folder.
    If Me.lstDefs.Items.Contains(IO.Path.GetFileName(DefinitionManager.ActiveDefinitionList)) Then
      Me.lstDefs.SetItemChecked(Me.lstDefs.Items.IndexOf(IO.Path.GetFileName(DefinitionManager.ActiveDefinitionList)), True)
    End If
    Dim i = Me.ShowDialog()
    If i = System.Windows.Forms.DialogResult.Cancel Then Return Nothing
    Dim c As New List(Of String)
    For Each ci As String In Me.lstDefs.CheckedItems
      c.Add(ci)
    Next
    Return c


  End Function


End Class
