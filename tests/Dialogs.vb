Imports System.Reflection

''' <summary>
''' Test helper: answers the modal dialogs that the code opens while a click runs (MsgBox and
''' the forms it shows with ShowDialog), and keeps each message as "title|text".
''' </summary>
Public Class Dialogs

    Private Shared answers As Queue(Of DialogResult)
    Private Shared handler As Action(Of Form)
    Private Shared seen As HashSet(Of Form)
    Private Shared messages As List(Of String)

    ' Each message box gets the next answer (OK when none is left); other modal forms are closed.
    Public Shared Function Run(ByVal action As Action, ByVal ParamArray answer() As DialogResult) As List(Of String)
        Return RunWith(action, Nothing, answer)
    End Function

    ' As Run, and each modal form that is not a message box is handed to formHandler instead.
    Public Shared Function RunWith(ByVal action As Action, ByVal formHandler As Action(Of Form), ByVal ParamArray answer() As DialogResult) As List(Of String)
        Dim outer = Tuple.Create(answers, handler, seen, messages)
        answers = New Queue(Of DialogResult)(answer)
        handler = formHandler
        seen = New HashSet(Of Form)(Application.OpenForms.Cast(Of Form)())
        messages = New List(Of String)
        Dim mine = messages
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, AddressOf Tick
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
            answers = outer.Item1 : handler = outer.Item2 : seen = outer.Item3 : messages = outer.Item4
        End Try
        Return mine
    End Function

    ' Shows frm as a window the test then drives.
    Public Shared Function Shown(Of T As Form)(ByVal frm As T) As T
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ' A control of the screen by its name (the designers declare them Friend).
    Public Shared Function Member(ByVal frm As Form, ByVal name As String) As Object
        Return frm.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frm, Nothing)
    End Function

    ' Answers a file dialog (Mono's form) as a user does: types the path and presses Save or Open.
    Public Shared Sub ChooseFile(ByVal f As Form, ByVal path As String)
        Dim all = f.Controls.Cast(Of Control)()
        all.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        all.OfType(Of Button)().First(Function(b) b.Text = "Save" OrElse b.Text = "Open").PerformClick()
    End Sub

    Private Shared Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If seen.Contains(f) OrElse Not f.Visible Then Continue For
            seen.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Dim text = f.GetType().GetProperty("UIAMessage", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f, Nothing)
                messages.Add(f.Text & "|" & text)
                f.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
            ElseIf f.Modal Then
                If handler Is Nothing Then f.Close() Else handler(f)
            End If
        Next
    End Sub

End Class
