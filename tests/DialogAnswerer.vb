''' <summary>
''' Stands in for the user at the dialogs the program asks (message boxes, input boxes, file
''' dialogs and the program's own modal forms): each modal window that opens gets the next answer
''' in line, and its text is kept in Texts. A window that opens when no answer is left is closed
''' and recorded, so a test never hangs on it.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New HashSet(Of Form)
    Public ReadOnly Texts As New List(Of String)
    Public ReadOnly Unexpected As New List(Of String)
    Private WithEvents Clock As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(ByVal ParamArray Answers() As Action(Of Form))
        For Each Answer In Answers
            Me.Answers.Enqueue(Answer)
        Next
    End Sub

    ''' <summary>Clicks the button with this text (message boxes: Yes, No, OK, Cancel).</summary>
    Public Shared Function Click(ByVal ButtonText As String) As Action(Of Form)
        Return Sub(f) FindAll(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = ButtonText).PerformClick()
    End Function

    ''' <summary>Types the text into the input box or the file name of a file dialog and accepts.</summary>
    Public Shared Function Type(ByVal Text As String) As Action(Of Form)
        Return Sub(f)
                   Dim Box As Control = FindAll(f).FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown))
                   Box.Text = Text
                   If f.AcceptButton IsNot Nothing Then f.AcceptButton.PerformClick() Else Click("OK")(f)
               End Sub
    End Function

    ''' <summary>Hands the program's own dialog to the test, which works it like a user.</summary>
    Public Shared Function Work(Of T As Form)(ByVal Steps As Action(Of T)) As Action(Of Form)
        Return Sub(f) Steps(CType(f, T))
    End Function

    Public Shared Function FindAll(ByVal Parent As Control) As IEnumerable(Of Control)
        Dim All As New List(Of Control)
        For Each Child As Control In Parent.Controls
            All.Add(Child)
            All.AddRange(FindAll(Child))
        Next
        Return All
    End Function

    Private Shared Function TextOf(ByVal f As Form) As String
        Dim Field = f.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If Field IsNot Nothing Then Return CStr(Field.GetValue(f))
        Return f.Text
    End Function

    Private Sub Clock_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Clock.Tick
        Dim Dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f))
        If Dialog Is Nothing Then Exit Sub
        Answered.Add(Dialog)
        Texts.Add(TextOf(Dialog))
        If Answers.Count = 0 Then
            Unexpected.Add(TextOf(Dialog))
            Dialog.BeginInvoke(New MethodInvoker(AddressOf Dialog.Close))
        Else
            ' Run after this tick, so that a dialog the answer opens is answered by a later tick.
            Dim Answer = Answers.Dequeue()
            Dialog.BeginInvoke(New MethodInvoker(Sub()
                                                     Try
                                                         Answer(Dialog)
                                                     Catch ex As Exception
                                                         Unexpected.Add("Antwort fehlgeschlagen: " & ex.ToString)
                                                         Dialog.Close()
                                                     End Try
                                                 End Sub))
        End If
    End Sub

    ''' <summary>Stops answering; fails when a dialog came unasked or an answer was not used.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Dispose()
        Assert.True(Unexpected.Count = 0, "Unerwarteter Dialog: " & String.Join(" | ", Unexpected))
        Assert.True(Answers.Count = 0, Answers.Count & " Antwort(en) nicht gebraucht; Dialoge: " & String.Join(" | ", Texts))
    End Sub
End Class
