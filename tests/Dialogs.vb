Imports System.Collections.Generic
Imports System.Reflection

''' <summary>
''' Answers the modal dialogs that the program opens (Mono's own message box, file and colour dialog
''' forms, the ImageKit stand-in's property dialog) from a timer that ticks inside their loops, in the order they were queued. A dialog left without
''' an answer is closed after a few seconds, so that a test fails instead of hanging.
''' </summary>
Friend Module Dialogs
    Private ReadOnly Answers As New Queue(Of Tuple(Of String, String, Action(Of Form)))
    Private WithEvents Ticker As New Timer With {.Interval = 100}
    Private _unansweredTicks As Integer
    Private _fileDialogTicks As Integer

    ''' <summary>The texts of the message boxes answered so far; an unanswered one is marked.</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>
    ''' Queues an answer for the next dialog: the button with this text ("OK", "Yes", "No", "Cancel",
    ''' "Open", "Save"), after typing fileName into a file dialog's name box and filling it in.
    ''' </summary>
    Friend Sub Answer(button As String, Optional fileName As String = Nothing, Optional fill As Action(Of Form) = Nothing)
        Answers.Enqueue(Tuple.Create(button, fileName, fill))
    End Sub

    ''' <summary>Picks a colour of the colour dialog's base colours.</summary>
    Friend Function Swatch(colour As Color) As Action(Of Form)
        Return Sub(dialog) Editor.Raise(AllControls(dialog).First(
            Function(c) c.GetType().Name = "SmallColorControl" AndAlso
                        CType(c.GetType().GetField("internalcolor", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(c), Color).ToArgb() = colour.ToArgb()),
            "OnClick", EventArgs.Empty)
    End Function

    ''' <summary>Forgets unused answers and the recorded messages.</summary>
    Friend Sub Reset()
        Answers.Clear()
        Messages.Clear()
        Ticker.Start()
    End Sub

    Friend Iterator Function AllControls(parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandChild In AllControls(child)
                Yield grandChild
            Next
        Next
    End Function

    ''' <summary>
    ''' Stops the thread on which Mono's file dialog makes thumbnails of the folder's images. It holds a
    ''' lock while it waits for the dialog's thread to draw each one, and closing the dialog waits for
    ''' that lock, so a dialog closed while a folder of many images is still being drawn hangs.
    ''' </summary>
    Private Sub StopThumbnails(dialog As Form)
        For Each view In AllControls(dialog).Where(Function(c) c.GetType().Name = "MWFFileView")
            Dim maker = view.GetType().GetField("thumbCreator", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(view)
            maker?.GetType().GetField("stopped", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(maker, True)
        Next
    End Sub

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(
            Function(f) f.Modal AndAlso f.Visible AndAlso {"MessageBoxForm", "DialogForm", "PropertyDialog"}.Contains(f.GetType().Name))
        If dialog Is Nothing Then Exit Sub
        StopThumbnails(dialog)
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
        ' The thumbnail thread, told to stop above, may still be drawing one, so a file dialog is
        ' answered after a second.
        _fileDialogTicks += 1
        If dialog.GetType().Name = "DialogForm" AndAlso _fileDialogTicks < 10 Then Exit Sub
        _fileDialogTicks = 0
        Dim answer = Answers.Dequeue()
        If dialog.GetType().Name = "MessageBoxForm" Then Messages.Add(text)
        If answer.Item2 IsNot Nothing Then
            AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = answer.Item2
        End If
        answer.Item3?.Invoke(dialog)
        buttons.First(Function(b) b.Text = answer.Item1).PerformClick()
    End Sub
End Module
