' Stand-in for ComponentOne's C1PdfDocument (commercial, not to be had here). Only the members that
' taldalor calls.
Imports System.ComponentModel

Namespace C1.C1Pdf
    Public Enum CompressionEnum
        BestCompression
    End Enum
    Public Enum FontTypeEnum
        Embedded
    End Enum
    Public Enum ImageQualityEnum
        High
    End Enum
    Public Enum ImageSizeModeEnum
        Stretch
    End Enum

    Public Class C1PdfDocument
        Inherits Component
        Public Property Compression As CompressionEnum
        Public Property ImageQuality As ImageQualityEnum
        Public Property FontType As FontTypeEnum
        Public Property PageSize As SizeF = New SizeF(612, 792)
        Public ReadOnly Property PageRectangle As RectangleF
            Get
                Return New RectangleF(PointF.Empty, PageSize)
            End Get
        End Property
        Public Sub Clear()
        End Sub
        Public Sub NewPage()
        End Sub
        Public Sub Save(path As String)
        End Sub
        Public Sub DrawLine(pen As Pen, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
        End Sub
        Public Sub DrawString(text As String, font As Font, brush As Brush, rect As RectangleF)
        End Sub
        Public Sub DrawString(text As String, font As Font, brush As Brush, rect As RectangleF, format As StringFormat)
        End Sub
        Public Sub DrawImage(image As Image, rect As RectangleF, align As ContentAlignment, mode As ImageSizeModeEnum)
        End Sub
    End Class
End Namespace
