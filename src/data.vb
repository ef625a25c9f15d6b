''' <summary>
''' The window that ImageAddForm's unwired handler shows; the first commit holds nothing more of it.
''' </summary>
Public Class data
    Inherits System.Windows.Forms.Form
End Class
