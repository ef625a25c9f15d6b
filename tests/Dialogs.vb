Imports System.Collections.Generic
Imports System.Linq
Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the program opens (Mono's own message box and file dialog forms)
''' from a timer that ticks inside their loops, in the order they were queued.
''' </summary>
Friend Module Dialogs
    Private ReadOnly Answers As New Queue(Of String())
    Private WithEvents Ticker As New Timer With {.Interval = 100}

    ''' <summary>The texts of the message boxes answered so far.</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Queues an answer for the next dialog: the button with this text ("OK", "Yes", "No", "Cancel",
    ''' "Open", "Save"), after typing fileName into a file dialog's name box.
    ''' </summary>
    Friend Sub Answer(button As String, Optional fileName As String = Nothing)
        Answers.Enqueue({button, fileName})
        Ticker.Start()
    End Sub

    ''' <summary>Forgets unused answers and the recorded messages.</summary>
    Friend Sub Reset()
        Answers.Clear()
        Messages.Clear()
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
        If Answers.Count = 0 Then
            Ticker.Stop()
            Exit Sub
        End If
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(
            Function(f) f.Modal AndAlso (f.GetType().Name = "MessageBoxForm" OrElse f.GetType().Name = "DialogForm"))
        If dialog Is Nothing OrElse Not dialog.Visible Then Exit Sub
        Dim next1 = Answers.Dequeue()
        If dialog.GetType().Name = "MessageBoxForm" Then
            Messages.Add(CStr(dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)))
        End If
        If next1(1) IsNot Nothing Then
            AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = next1(1)
        End If
        AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text = next1(0)).PerformClick()
    End Sub
End Module
