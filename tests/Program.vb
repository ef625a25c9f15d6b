Imports System.Linq

''' <summary>
''' Starts the program as its start does (the main window, which shows the start menu inside itself)
''' and takes it back to the start menu between tests.
''' </summary>
Friend Module Program
    ''' <summary>The program's default form instances (My.Forms).</summary>
    Friend ReadOnly Property Forms As taldalor.My.MyProject.MyForms
        Get
            Return taldalor.My.MyProject.Forms
        End Get
    End Property

    Friend Function Start(Optional anew As Boolean = False) As Mmain
        ' As on Windows, the program runs in its own folder.
        Environment.CurrentDirectory = Application.StartupPath
        Dialogs.Reset()
        If anew Then
            For Each openForm In Application.OpenForms.Cast(Of Form)().ToList()
                openForm.Close()
            Next
        End If
        Dim main = Forms.Mmain
        If main.Visible Then
            For Each openForm In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot main).ToList()
                openForm.Close()
            Next
            Forms.StartForm.MdiParent = main
            Forms.StartForm.Show()
        Else
            main.Show()
        End If
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>The folder of a book and its .np2 are removed, so that the wizard can make it anew.</summary>
    Friend Sub DeleteBook(name As String)
        Dim folder = Path.Combine(Application.StartupPath, name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        File.Delete(folder & ".np2")
    End Sub

    ''' <summary>
    ''' Runs action with a recording browser first on PATH (an xdg-open that writes what it was asked
    ''' to open) and returns what it was asked to open.
    ''' </summary>
    Friend Function Opened(action As Action) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "taldalor-browser")
        Dim record = Path.Combine(folder, "opened")
        Directory.CreateDirectory(folder)
        File.Delete(record)
        File.WriteAllText(Path.Combine(folder, "xdg-open"), "#!/bin/sh" & vbLf & "printf %s ""$1"" > " & record & ".part && mv " & record & ".part " & record & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & Path.Combine(folder, "xdg-open")).WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(folder) Then
            Environment.SetEnvironmentVariable("PATH", folder & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        action()
        For wait = 1 To 50
            If File.Exists(record) Then Return File.ReadAllText(record)
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Module
