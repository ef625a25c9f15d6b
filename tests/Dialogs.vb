Imports System.Collections.Generic
Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the program opens (Mono's own message box and file dialog forms)
''' from a timer that ticks inside their loops, in the order they were queued. A dialog left without
''' an answer is closed after a few seconds, so that a test fails instead of hanging.
''' </summary>
Friend Module Dialogs
    Private ReadOnly Answers As New Queue(Of String())
    Private WithEvents Ticker As New Timer With {.Interval = 100}
    Private _unansweredTicks As Integer

    ''' <summary>The texts of the message boxes answered so far; an unanswered one is marked.</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Queues an answer for the next dialog: the button with this text ("OK", "Yes", "No", "Cancel",
    ''' "Open", "Save"), after typing fileName into a file dialog's name box.
    ''' </summary>
    Friend Sub Answer(button As String, Optional fileName As String = Nothing)
        Answers.Enqueue({button, fileName})
    End Sub

    ''' <summary>Forgets unused answers and the recorded messages.</summary>
    Friend Sub Reset()
        Answers.Clear()
        Messages.Clear()
        Ticker.Start()
    End Sub

    Private Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandChild In AllControls(child)
                Yield grandChild
            Next
        Next
    End Function

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(
            Function(f) f.Modal AndAlso f.Visible AndAlso (f.GetType().Name = "MessageBoxForm" OrElse f.GetType().Name = "DialogForm"))
        If dialog Is Nothing Then Exit Sub
        Dim text = ""
        If dialog.GetType().Name = "MessageBoxForm" Then
            text = CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog))
        End If
        Dim buttons = AllControls(dialog).OfType(Of Button)().ToList()
        If Answers.Count = 0 Then
            _unansweredTicks += 1
            If _unansweredTicks < 30 Then Exit Sub
            Messages.Add("unanswered: " & dialog.Text & " " & text)
            Dim close = If(buttons.FirstOrDefault(Function(b) b.Text = "Cancel"), If(buttons.FirstOrDefault(Function(b) b.Text = "No"), buttons.Last()))
            close.PerformClick()
            _unansweredTicks = 0
            Exit Sub
        End If
        _unansweredTicks = 0
        Dim answer = Answers.Dequeue()
        If dialog.GetType().Name = "MessageBoxForm" Then Messages.Add(text)
        If answer(1) IsNot Nothing Then
            AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = answer(1)
        End If
        buttons.First(Function(b) b.Text = answer(0)).PerformClick()
    End Sub
End Module
