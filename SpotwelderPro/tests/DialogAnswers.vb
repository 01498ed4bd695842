Imports System.Reflection

''' <summary>
''' Answers the modal windows that the program opens while a test runs, as a user would: a file
''' dialog gets the next path given, a message box is closed and its text kept, any other window
''' gets the next action given.
''' </summary>
Friend Class DialogAnswers
    Implements IDisposable

    Private WithEvents timer As New Timer With {.Interval = 100}
    Private ReadOnly answers As New Queue(Of Object)
    Private ReadOnly handled As New HashSet(Of Form)
    ''''Texts of the message boxes shown
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ByVal ParamArray given() As Object)
        For Each answer As Object In given
            answers.Enqueue(answer)
        Next
        timer.Start()
    End Sub

    Private Sub Answer(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each window As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If Not window.Modal OrElse handled.Contains(window) Then Continue For
            handled.Add(window)
            Dim shown As Form = window
            Select Case window.GetType().Name
                Case "DialogForm"
                    Dim path As String = CStr(answers.Dequeue())
                    shown.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                    Dim ok As Button = shown.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" Or b.Text = "Save")
                    shown.BeginInvoke(New MethodInvoker(AddressOf ok.PerformClick))
                Case "MessageBoxForm"
                    Messages.Add(CStr(window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(window)))
                    shown.BeginInvoke(New MethodInvoker(AddressOf shown.Close))
                Case Else
                    Dim act As Action(Of Form) = CType(answers.Dequeue(), Action(Of Form))
                    shown.BeginInvoke(New MethodInvoker(Sub() act(shown)))
            End Select
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub
End Class
