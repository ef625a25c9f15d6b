' Stand-in for ComponentOne's C1PdfDocument (commercial, not to be had here). Only the members that
' taldalor calls; PDFsharp writes the document. Sizes and positions are in points, from the top left
' of the page. Dispose only ends the current drawing, so the document stays usable, as the program
' expects. Text is drawn in IPA Gothic (Debian's fonts-ipafont-gothic), whatever font is asked for.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.IO
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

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
        Private Document As PdfDocument
        Private Page As PdfPage
        Private PageGraphics As XGraphics
        Private Size As New SizeF(612, 792)

        Shared Sub New()
            GlobalFontSettings.FontResolver = New GothicFontResolver()
        End Sub

        Public Sub New()
            Clear()
        End Sub

        Public Property Compression As CompressionEnum
        Public Property ImageQuality As ImageQualityEnum
        Public Property FontType As FontTypeEnum
        ''' <summary>The size of the current page and of the pages added after it.</summary>
        Public Property PageSize As SizeF
            Get
                Return Size
            End Get
            Set(value As SizeF)
                EndDrawing()
                Size = value
                Page.Width = XUnit.FromPoint(value.Width)
                Page.Height = XUnit.FromPoint(value.Height)
            End Set
        End Property
        Public ReadOnly Property PageRectangle As RectangleF
            Get
                Return New RectangleF(PointF.Empty, PageSize)
            End Get
        End Property

        ''' <summary>Empties the document down to one blank page.</summary>
        Public Sub Clear()
            Document = New PdfDocument()
            NewPage()
        End Sub
        Public Sub NewPage()
            EndDrawing()
            Page = Document.AddPage()
            PageSize = Size
        End Sub
        Public Sub Save(path As String)
            EndDrawing()
            Document.Save(path)
        End Sub

        Private ReadOnly Property Graphics As XGraphics
            Get
                If PageGraphics Is Nothing Then PageGraphics = XGraphics.FromPdfPage(Page)
                Return PageGraphics
            End Get
        End Property
        Private Sub EndDrawing()
            If PageGraphics IsNot Nothing Then PageGraphics.Dispose()
            PageGraphics = Nothing
        End Sub
        Protected Overrides Sub Dispose(disposing As Boolean)
            EndDrawing()
            MyBase.Dispose(disposing)
        End Sub

        Public Sub DrawLine(pen As Pen, x1 As Single, y1 As Single, x2 As Single, y2 As Single)
            Graphics.DrawLine(New XPen(XColor.FromArgb(pen.Color.ToArgb()), pen.Width), x1, y1, x2, y2)
        End Sub
        Public Sub DrawString(text As String, font As Font, brush As Brush, rect As RectangleF)
            DrawString(text, font, brush, rect, New StringFormat())
        End Sub
        ''' <summary>Draws one line of text from the top left of rect (the program asks for no other alignment).</summary>
        Public Sub DrawString(text As String, font As Font, brush As Brush, rect As RectangleF, format As StringFormat)
            Graphics.DrawString(text, New XFont(font.Name, font.SizeInPoints), New XSolidBrush(XColor.FromArgb(CType(brush, SolidBrush).Color.ToArgb())),
                                New XRect(rect.X, rect.Y, rect.Width, rect.Height), XStringFormats.TopLeft)
        End Sub
        ''' <summary>
        ''' Stretches the image over rect; photos go in as JPEG (at quality 100 for ImageQuality High,
        ''' the only quality the program asks for), anything else as PNG.
        ''' </summary>
        Public Sub DrawImage(image As Image, rect As RectangleF, align As ContentAlignment, mode As ImageSizeModeEnum)
            Dim data As New MemoryStream()
            If image.RawFormat.Equals(ImageFormat.Jpeg) Then
                Dim high As New EncoderParameters(1)
                high.Param(0) = New EncoderParameter(Encoder.Quality, 100L)
                image.Save(data, ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid), high)
            Else
                image.Save(data, ImageFormat.Png)
            End If
            data.Position = 0
            Graphics.DrawImage(XImage.FromStream(data), rect.X, rect.Y, rect.Width, rect.Height)
        End Sub
    End Class

    ''' <summary>Serves IPA Gothic for every family that PDFsharp is asked for.</summary>
    Friend Class GothicFontResolver
        Implements IFontResolver
        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo("ipag")
        End Function
        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes("/usr/share/fonts/opentype/ipafont-gothic/ipag.ttf")
        End Function
    End Class
End Namespace
