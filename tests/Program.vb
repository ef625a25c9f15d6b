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
End Module
