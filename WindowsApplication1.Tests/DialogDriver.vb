Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that a click opens, as a user would: the next answer is typed into an
''' InputBox or a file dialog and its default button pressed, or Cancel pressed for Nothing; a
''' message box is closed with OK. The title and text of each dialog are kept in Seen.
''' </summary>
Friend Class DialogDriver
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly mAnswers As Queue(Of String)
    Private ReadOnly mAnswered As New HashSet(Of Form)
    Private WithEvents mTimer As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As String)
        mAnswers = New Queue(Of String)(answers)
        mTimer.Start()
    End Sub

    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick

        For Each dialog As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso Not mAnswered.Contains(f)).ToList()
            mAnswered.Add(dialog)
            ' A message box draws its text itself; an InputBox shows its prompt in a label.
            Dim text As Object = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(dialog)
            Dim input As Control = Nothing
            For Each c As Control In dialog.Controls
                If TypeOf c Is Label AndAlso text Is Nothing Then text = c.Text
                If TypeOf c Is TextBox OrElse (TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown) Then input = c
            Next
            Seen.Add(dialog.Text & ": " & CStr(text))

            If input Is Nothing Then
                CType(dialog.AcceptButton, Button).PerformClick()
            ElseIf mAnswers.Peek() Is Nothing Then
                mAnswers.Dequeue()
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
            Else
                input.Text = mAnswers.Dequeue()
                CType(dialog.AcceptButton, Button).PerformClick()
            End If
        Next

    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

End Class
