''' <summary>
''' Lets the user choose which of the given files to update. Every file starts checked, and on OK
''' the caller's list is cleared and refilled with the checked names.
''' </summary>
Public Class frmUpdate
  Public Function SelectFilesToUpdate(ByVal Files As List(Of String)) As List(Of String)
    For Each f In Files
      lstFiles.Items.Add(f, True)
      Next
    ' Any result other than OK returns Nothing and leaves the caller's list untouched.
    If Me.ShowDialog <> Windows.Forms.DialogResult.OK Then Return Nothing
    ' The returned list is the same object that was passed in.
    Files.Clear()
    For Each c As String In lstFiles.CheckedItems
      Files.Add(c)
    Next
    Return Files
  End Function
      
  Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    ' Setting DialogResult on a modal form closes it, so ShowDialog then returns OK.
    Me.DialogResult = Windows.Forms.DialogResult.OK
  End Sub

  Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
    If lstFiles.Items.Count = 0 Then Exit Sub
    For i = 0 To lstFiles.Items.Count - 1
      lstFiles.SetItemChecked(i, True)
    Next
  End Sub

  Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
    For c As Integer = 0 To lstFiles.Items.Count - 1
      lstFiles.SetItemChecked(c, False)
    Next
  End Sub
End Class
