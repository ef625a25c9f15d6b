''' <summary>
''' The preview and order window. Form1 opens it with rsetf 1 (preview) or 0 (order).
''' </summary>
Public Class cart

End Class
