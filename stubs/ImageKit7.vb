' Stand-in for the ImageKit7 ActiveX controls (AxImageKit, AxImageKitThumb and their IMAGEKIT7Lib /
' IMAGEKIT7THUMBLib constants; commercial COM controls, not to be had here). Only the members that
' taldalor calls, doing their work with System.Drawing: images live in one table of handles that all
' AxImageKit controls share; an AxImageKit shows its image at actual size or fitted, with its layers
' and the selection that the mouse draws; an AxImageKitThumb shows a folder's images as a grid of
' thumbnails to pick from.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace IMAGEKIT7Lib
    Public Enum AreaSelectModeConstants
        AREASELECT_NONE
        AREASELECT_MULTI
        AREASELECT_CIRCLE
    End Enum
    Public Enum DispModeConstants
        DISP_MODE_NORMAL
        DISP_MODE_EXPAND
        DISP_MODE_TRUE
    End Enum
    Public Enum ImageKindConstants
        ImageKind_Raster
    End Enum
    Public Enum InOutSelectModeConstants
        INOUTSELECT_INSIDE
    End Enum
    Public Enum LoadFileConstants
        LOAD_FILE_NORMAL
    End Enum
    ''' <summary>0 saves in the format of the file name's extension.</summary>
    Public Enum SaveFileConstants
        SaveFileBmp = 1
        ikFormatBmp = 1
        SAVE_FILE_JPG = 2
        SaveFileJpeg = 2
        ikSaveAsJpeg = 2
        ikFormatJpeg_Baseline = 2
        SAVE_FILE_PNGN = 3
    End Enum
    Public Enum UnitConstants
        UNIT_GRAD
    End Enum
End Namespace

Namespace IMAGEKIT7THUMBLib
    Public Enum SortConstants
        SORT_ASCEND = 0
        SortFileName = 1
        imageKitThumbSortByFilename = 1
        SortModifiedTime = 2
        ikSortModifiedTime = 2
    End Enum
End Namespace

Namespace AxIMAGEKIT7Lib
    Public Class _IImageKitEvents_MouseDownSelectLayerImageEvent
        ''' <summary>The layer under the mouse, -1 for none.</summary>
        Public index As Integer
    End Class
    Public Class _IImageKitEvents_MouseMoveImageEvent
    End Class
    Public Class _IImageKitEvents_MouseUpEvent
    End Class
    Public Class _IImageKitEvents_StartDispImageEvent
    End Class

    ''' <summary>An image in the handle table (always 32-bit ARGB here), with the depth its file had.</summary>
    Friend Class KitImage
        Public Bitmap As Bitmap
        Public BitCount As Integer
        Public Gray As Boolean
        Public Function Copy() As KitImage
            Return New KitImage With {.Bitmap = CType(Bitmap.Clone(), Bitmap), .BitCount = BitCount, .Gray = Gray}
        End Function
    End Class

    ''' <summary>The image handles of all AxImageKit controls (0 is no image), and pixel helpers.</summary>
    Friend Module ImageTable
        Private ReadOnly Images As New Dictionary(Of Integer, KitImage)
        Private _lastHandle As Integer

        Function Add(image As KitImage) As Integer
            _lastHandle += 1
            Images(_lastHandle) = image
            Return _lastHandle
        End Function

        Function Find(handle As Integer) As KitImage
            Dim image As KitImage = Nothing
            Images.TryGetValue(handle, image)
            Return image
        End Function

        Sub Free(handle As Integer)
            Dim image = Find(handle)
            If image Is Nothing Then Exit Sub
            image.Bitmap.Dispose()
            Images.Remove(handle)
        End Sub

        ''' <summary>A path that GDI+ can open here: the program writes Windows separators.</summary>
        Function LocalPath(path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>A blank bitmap with the resolution of another image, where that has one.</summary>
        Function NewBitmap(width As Integer, height As Integer, format As PixelFormat, [like] As Image) As Bitmap
            Dim result As New Bitmap(width, height, format)
            If [like].HorizontalResolution > 0 Then result.SetResolution([like].HorizontalResolution, [like].VerticalResolution)
            Return result
        End Function

        ''' <summary>A 32-bit ARGB copy of a picture, at its pixel size and resolution.</summary>
        Function ToArgb(picture As Image) As Bitmap
            Dim result = NewBitmap(picture.Width, picture.Height, PixelFormat.Format32bppArgb, picture)
            Using g = Graphics.FromImage(result)
                g.DrawImage(picture, 0, 0, picture.Width, picture.Height)
            End Using
            Return result
        End Function

        Function ReadPixels(bitmap As Bitmap) As Integer()
            Dim data = bitmap.LockBits(New Rectangle(Point.Empty, bitmap.Size), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
            Dim pixels(bitmap.Width * bitmap.Height - 1) As Integer
            Marshal.Copy(data.Scan0, pixels, 0, pixels.Length)
            bitmap.UnlockBits(data)
            Return pixels
        End Function

        Sub WritePixels(bitmap As Bitmap, pixels As Integer())
            Dim data = bitmap.LockBits(New Rectangle(Point.Empty, bitmap.Size), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
            Marshal.Copy(pixels, 0, data.Scan0, pixels.Length)
            bitmap.UnlockBits(data)
        End Sub

        Function Channel(pixel As Integer, shift As Integer) As Integer
            Return (pixel >> shift) And &HFF
        End Function

        ''' <summary>A pixel from its channels, each held to 0..255.</summary>
        Function Pixel(a As Integer, r As Integer, g As Integer, b As Integer) As Integer
            Return (Math.Max(0, Math.Min(255, a)) << 24) Or (Math.Max(0, Math.Min(255, r)) << 16) Or
                   (Math.Max(0, Math.Min(255, g)) << 8) Or Math.Max(0, Math.Min(255, b))
        End Function
    End Module

    ''' <summary>Loads, saves and picks the file of an AxImageKit.</summary>
    Public Class AxFile
        Private ReadOnly _owner As AxImageKit
        Private _fileType As String = ""
        Friend Sub New(owner As AxImageKit)
            _owner = owner
        End Sub
        Public Property FileName As String = ""
        Public Property FilePath As String = ""
        ''' <summary>The dialogs' file types, e.g. "*;JPG;BMP;PNG;" ("*" for all files).</summary>
        Public Property FileExt As String = "*"
        Public Property JpegQuality As Short = 75
        ''' <summary>With Transparent, the colour that a PNG save makes transparent.</summary>
        Public Property PalRed As Integer
        Public Property PalGreen As Integer
        Public Property PalBlue As Integer
        Public Property Transparent As Boolean
        ''' <summary>The bits a pixel of the last loaded file.</summary>
        Public ReadOnly Property FileBitCount As Integer

        ''' <summary>Loads FileName into the control, in place of the image it showed.</summary>
        Public Sub LoadFile(Optional mode As IMAGEKIT7Lib.LoadFileConstants = IMAGEKIT7Lib.LoadFileConstants.LOAD_FILE_NORMAL)
            Dim loaded As KitImage
            Using stream As New IO.MemoryStream(IO.File.ReadAllBytes(LocalPath(FileName))), picture = Image.FromStream(stream)
                _FileBitCount = Image.GetPixelFormatSize(picture.PixelFormat)
                _fileType = New ImageFormatConverter().ConvertToString(picture.RawFormat)
                loaded = New KitImage With {.Bitmap = ToArgb(picture), .BitCount = _FileBitCount,
                    .Gray = (picture.PixelFormat And PixelFormat.Indexed) <> 0 AndAlso picture.Palette.Entries.All(Function(c) c.R = c.G AndAlso c.G = c.B)}
            End Using
            _owner.Load(loaded)
        End Sub

        ''' <summary>The format of the last loaded file, e.g. "Jpeg".</summary>
        Public Function GetImageFileType() As String
            Return _fileType
        End Function

        ''' <summary>Saves the image to FileName: JPEG at JpegQuality, BMP, or PNG.</summary>
        Public Sub SaveFile(Optional format As IMAGEKIT7Lib.SaveFileConstants = 0, Optional options As Integer = 0)
            Dim path = LocalPath(FileName)
            If format = 0 Then
                Select Case IO.Path.GetExtension(path).ToUpperInvariant()
                    Case ".BMP" : format = IMAGEKIT7Lib.SaveFileConstants.SaveFileBmp
                    Case ".PNG" : format = IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_PNGN
                    Case Else : format = IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_JPG
                End Select
            End If
            Dim bitmap = _owner.Current.Bitmap
            If format = IMAGEKIT7Lib.SaveFileConstants.SAVE_FILE_PNGN Then
                Using png = CType(bitmap.Clone(), Bitmap)
                    If Transparent Then
                        Dim key = Pixel(0, PalRed, PalGreen, PalBlue)
                        Dim pixels = ReadPixels(png)
                        For i = 0 To pixels.Length - 1
                            If (pixels(i) And &HFFFFFF) = key Then pixels(i) = 0
                        Next
                        WritePixels(png, pixels)
                    End If
                    png.Save(path, ImageFormat.Png)
                End Using
                Exit Sub
            End If
            Using flat = NewBitmap(bitmap.Width, bitmap.Height, PixelFormat.Format24bppRgb, bitmap)
                Using g = Graphics.FromImage(flat)
                    g.Clear(Color.White)
                    g.DrawImage(bitmap, 0, 0, bitmap.Width, bitmap.Height)
                End Using
                If format = IMAGEKIT7Lib.SaveFileConstants.SaveFileBmp Then
                    flat.Save(path, ImageFormat.Bmp)
                Else
                    Dim jpeg = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
                    Using parameters As New EncoderParameters(1)
                        parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(JpegQuality))
                        flat.Save(path, jpeg, parameters)
                    End Using
                End If
            End Using
        End Sub

        ''' <summary>"*;JPG;PNG" as a dialog filter.</summary>
        Private Function Filter() As String
            Return String.Join("|", FileExt.Split(";"c).Where(Function(type) type <> "").
                Select(Function(type) If(type = "*", "*.*|*.*", type & "|*." & type.ToLowerInvariant() & ";*." & type.ToUpperInvariant())))
        End Function

        ''' <summary>Asks for a file to open in FilePath; FileName becomes the one chosen.</summary>
        Public Function OpenFileDialog() As Boolean
            Using dialog As New System.Windows.Forms.OpenFileDialog With {.InitialDirectory = LocalPath(FilePath), .Filter = Filter()}
                If dialog.ShowDialog() <> DialogResult.OK Then Return False
                FileName = dialog.FileName
            End Using
            Return True
        End Function

        ''' <summary>Asks where to save in FilePath, offering FileName's name; FileName becomes the one chosen.</summary>
        Public Function SaveFileDialog() As Boolean
            Using dialog As New System.Windows.Forms.SaveFileDialog With {.InitialDirectory = LocalPath(FilePath),
                    .FileName = IO.Path.GetFileName(LocalPath(FileName)), .Filter = Filter()}
                If dialog.ShowDialog() <> DialogResult.OK Then Return False
                FileName = dialog.FileName
            End Using
            Return True
        End Function
    End Class

    ''' <summary>
    ''' The image operations of an AxImageKit, on its image. An effect works on the control's selection
    ''' (its RectLeft..RectBottom, the corner points that the program passes as x(0), y(0)) unless
    ''' SelectMode is AREASELECT_NONE; the cuts work on this object's own RectLeft..RectBottom.
    ''' </summary>
    Public Class AxEffect
        Private ReadOnly _owner As AxImageKit
        Friend Sub New(owner As AxImageKit)
            _owner = owner
        End Sub
        Public Property InOut As IMAGEKIT7Lib.InOutSelectModeConstants
        Public Property SelectMode As IMAGEKIT7Lib.AreaSelectModeConstants
        Public Property RectLeft As Integer
        Public Property RectTop As Integer
        Public Property RectRight As Integer
        Public Property RectBottom As Integer

        Private Function Area(bitmap As Bitmap) As Rectangle
            Dim whole As New Rectangle(Point.Empty, bitmap.Size)
            If SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_NONE Then Return whole
            Return Rectangle.Intersect(whole, _owner.Selection())
        End Function

        ''' <summary>Gives each pixel of the area change(pixel, blurred pixel); radius 0 blurs nothing.</summary>
        Private Function Apply(radius As Integer, change As Func(Of Integer, Integer, Integer)) As Boolean
            Dim image = _owner.Current
            If image Is Nothing Then Return False
            Dim width = image.Bitmap.Width, height = image.Bitmap.Height
            Dim pixels = ReadPixels(image.Bitmap)
            Dim blurred = pixels
            If radius > 0 Then blurred = BoxBlur(BoxBlur(pixels, width, height, 1, width, radius), height, width, width, 1, radius)
            Dim part = Area(image.Bitmap)
            For y = part.Top To part.Bottom - 1
                For x = part.Left To part.Right - 1
                    pixels(y * width + x) = change(pixels(y * width + x), blurred(y * width + x))
                Next
            Next
            WritePixels(image.Bitmap, pixels)
            _owner.Invalidate()
            Return True
        End Function

        ''' <summary>Averages each channel over 2 * radius + 1 pixels along each line (step apart).</summary>
        Private Shared Function BoxBlur(pixels As Integer(), length As Integer, lines As Integer, [step] As Integer,
                                        lineStep As Integer, radius As Integer) As Integer()
            Dim result(pixels.Length - 1) As Integer
            For line = 0 To lines - 1
                Dim sums(3) As Integer, count = 0
                For i = -radius To length - 1
                    If i + radius < length Then
                        Dim entering = pixels(line * lineStep + (i + radius) * [step])
                        For c = 0 To 3 : sums(c) += Channel(entering, c * 8) : Next
                        count += 1
                    End If
                    If i - radius - 1 >= 0 Then
                        Dim leaving = pixels(line * lineStep + (i - radius - 1) * [step])
                        For c = 0 To 3 : sums(c) -= Channel(leaving, c * 8) : Next
                        count -= 1
                    End If
                    If i >= 0 Then result(line * lineStep + i * [step]) = Pixel(sums(3) \ count, sums(2) \ count, sums(1) \ count, sums(0) \ count)
                Next
            Next
            Return result
        End Function

        ''' <summary>Adds red, green and blue to each pixel.</summary>
        Public Function RGBLevel(ByRef x As Integer, ByRef y As Integer, count As Short, red As Short, green As Short, blue As Short) As Boolean
            Return Apply(0, Function(p, b) Pixel(Channel(p, 24), Channel(p, 16) + red, Channel(p, 8) + green, Channel(p, 0) + blue))
        End Function

        ''' <summary>Blurs with a box of 2 * level + 1 pixels.</summary>
        Public Function Blur(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Return Apply(level, Function(p, b) b)
        End Function

        ''' <summary>Sharpens: each pixel moves away from its 3 x 3 mean by level / 2 times the difference.</summary>
        Public Function Sharp(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Return Apply(1, Function(p, b) Pixel(Channel(p, 24),
                Channel(p, 16) + CInt(level / 2 * (Channel(p, 16) - Channel(b, 16))),
                Channel(p, 8) + CInt(level / 2 * (Channel(p, 8) - Channel(b, 8))),
                Channel(p, 0) + CInt(level / 2 * (Channel(p, 0) - Channel(b, 0)))))
        End Function

        ''' <summary>Changes the saturation by level percent: -100 leaves the grey.</summary>
        Public Function Chroma(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Dim factor = (100 + level) / 100
            Return Apply(0, Function(p, b)
                                Dim grey = (299 * Channel(p, 16) + 587 * Channel(p, 8) + 114 * Channel(p, 0)) / 1000
                                Return Pixel(Channel(p, 24), CInt(grey + (Channel(p, 16) - grey) * factor),
                                             CInt(grey + (Channel(p, 8) - grey) * factor), CInt(grey + (Channel(p, 0) - grey) * factor))
                            End Function)
        End Function

        ''' <summary>
        ''' Cuts out RectLeft..RectBottom; with AREASELECT_CIRCLE only the ellipse in it is kept and the rest
        ''' is given the colour red, green, blue.
        ''' </summary>
        Public Function SelectImage(ByRef x As Integer, ByRef y As Integer, count As Integer, red As Integer, green As Integer, blue As Integer) As Boolean
            Return Cut(Color.FromArgb(red, green, blue), SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE)
        End Function

        ''' <summary>Cuts out RectLeft..RectBottom.</summary>
        Public Function CutRectImage() As Boolean
            Return Cut(Color.Transparent, False)
        End Function

        Private Function Cut(fill As Color, ellipse As Boolean) As Boolean
            Dim image = _owner.Current
            If image Is Nothing Then Return False
            Dim chosen = Rectangle.FromLTRB(Math.Min(RectLeft, RectRight), Math.Min(RectTop, RectBottom),
                                            Math.Max(RectLeft, RectRight), Math.Max(RectTop, RectBottom))
            Dim part = Rectangle.Intersect(New Rectangle(Point.Empty, image.Bitmap.Size), chosen)
            If part.Width = 0 OrElse part.Height = 0 Then Return False
            Dim result = NewBitmap(part.Width, part.Height, PixelFormat.Format32bppArgb, image.Bitmap)
            Using g = Graphics.FromImage(result), outline As New GraphicsPath
                g.Clear(fill)
                If ellipse Then
                    outline.AddEllipse(chosen.X - part.X, chosen.Y - part.Y, chosen.Width, chosen.Height)
                    g.SetClip(outline)
                End If
                g.DrawImage(image.Bitmap, New Rectangle(Point.Empty, part.Size), part, GraphicsUnit.Pixel)
            End Using
            _owner.Replace(result)
            Return True
        End Function

        ''' <summary>Resizes the image to width by height, smoothly when smooth is set.</summary>
        Public Sub Resize(width As Integer, height As Integer, Optional smooth As Boolean = False)
            Dim image = _owner.Current
            Dim result = NewBitmap(width, height, PixelFormat.Format32bppArgb, image.Bitmap)
            Using g = Graphics.FromImage(result), edges As New ImageAttributes
                If smooth Then g.InterpolationMode = InterpolationMode.HighQualityBicubic
                edges.SetWrapMode(WrapMode.TileFlipXY)
                g.DrawImage(image.Bitmap, New Rectangle(0, 0, width, height), 0, 0, image.Bitmap.Width, image.Bitmap.Height, GraphicsUnit.Pixel, edges)
            End Using
            _owner.Replace(result)
        End Sub

        ''' <summary>Turns the image by angle hundredths of a degree, counter-clockwise; in quarter turns.</summary>
        Public Sub Rotation(angle As Integer, Optional a As Boolean = False, Optional b As Boolean = False, Optional c As Boolean = False,
                            Optional red As Short = 0, Optional green As Short = 0, Optional blue As Short = 0, Optional d As Boolean = False)
            Dim turns() = {RotateFlipType.RotateNoneFlipNone, RotateFlipType.Rotate90FlipNone, RotateFlipType.Rotate180FlipNone, RotateFlipType.Rotate270FlipNone}
            ' Red, green, blue and the four flags are ignored, and the angle is cut down to whole
            ' quarter turns. For example, 4500 gives -4500 \ 9000 = 0 and leaves the image
            ' unturned. 9000 gives ((-1 Mod 4) + 4) Mod 4 = 3, Rotate270FlipNone, a quarter turn
            ' counter-clockwise. -18000 gives 2, a half turn.
            _owner.Current.Bitmap.RotateFlip(turns(((-angle \ 9000) Mod 4 + 4) Mod 4))
            _owner.Invalidate()
        End Sub

        ''' <summary>
        ''' Puts image source with image layer drawn on it at x, y (alpha 0..255; with useKey, the layer's
        ''' colour keyRed, keyGreen, keyBlue is left out) in place of the control's image. The second
        ''' colour is not used by this stand-in.
        ''' </summary>
        Public Function LayerImage(source As Integer, layer As Integer, alpha As Short, useKey As Boolean, keyRed As Short, keyGreen As Short, keyBlue As Short,
                                   red As Short, green As Short, blue As Short, x As Integer, y As Integer, last As Boolean) As Boolean
            Dim bottom = Find(source), top = Find(layer)
            If bottom Is Nothing OrElse top Is Nothing OrElse _owner.Current Is Nothing Then Return False
            Dim result = CType(bottom.Bitmap.Clone(), Bitmap)
            Using g = Graphics.FromImage(result), attributes As New ImageAttributes
                If useKey Then attributes.SetColorKey(Color.FromArgb(keyRed, keyGreen, keyBlue), Color.FromArgb(keyRed, keyGreen, keyBlue))
                attributes.SetColorMatrix(New ColorMatrix With {.Matrix33 = alpha / 255.0F})
                g.DrawImage(top.Bitmap, New Rectangle(x, y, top.Bitmap.Width, top.Bitmap.Height), 0, 0, top.Bitmap.Width, top.Bitmap.Height, GraphicsUnit.Pixel, attributes)
            End Using
            _owner.Replace(result)
            Return True
        End Function
    End Class

    ''' <summary>An image drawn over the control's own at StartX, StartY, leaving out its colour TransRed, TransGreen, TransBlue.</summary>
    Public Class AxLayer
        Public Property ImageHandle As Integer
        Public Property StartX As Integer
        Public Property StartY As Integer
        Public Property ShowInDisp As Boolean
        Public Property TransRed As Short
        Public Property TransGreen As Short
        Public Property TransBlue As Short
        Friend Function Bounds() As Rectangle
            Dim picture = Find(ImageHandle)
            If Not ShowInDisp OrElse picture Is Nothing Then Return Rectangle.Empty
            Return New Rectangle(StartX, StartY, picture.Bitmap.Width, picture.Bitmap.Height)
        End Function
    End Class

    ''' <summary>
    ''' Shows the image of its handle, at actual size or fitted (DISP_MODE_EXPAND), with its layers. With
    ''' RectDraw the left mouse button draws the selection RectLeft..RectBottom in image pixels, held to the
    ''' shape height = width * RectDrawRatio unless the ratio is 0.
    ''' </summary>
    Public Class AxImageKit
        Inherits Control
        Implements ISupportInitialize
        Public Event MouseDownSelectLayerImage(sender As Object, e As _IImageKitEvents_MouseDownSelectLayerImageEvent)
        Public Event MouseMoveImage(sender As Object, e As _IImageKitEvents_MouseMoveImageEvent)
        Public Event MouseUpEvent(sender As Object, e As _IImageKitEvents_MouseUpEvent)
        Public Event StartDispImage(sender As Object, e As _IImageKitEvents_StartDispImageEvent)
        Private _handle As Integer
        Private _mode As IMAGEKIT7Lib.DispModeConstants
        Private _drawing As Boolean
        Private ReadOnly _layers As New SortedDictionary(Of Integer, AxLayer)

        Public Sub New()
            File = New AxFile(Me)
            Effect = New AxEffect(Me)
            DoubleBuffered = True
        End Sub
        ''' <summary>
        ''' OcxState is only stored, so properties the designer saved in it are never restored. A
        ''' wrapper built on AxHost sets its ActiveX control up from this state.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public ReadOnly Property File As AxFile
        Public ReadOnly Property Effect As AxEffect
        ''' <summary>A layer; the control is drawn anew after the program has set it.</summary>
        Public ReadOnly Property Layer(index As Integer) As AxLayer
            Get
                If Not _layers.ContainsKey(index) Then _layers(index) = New AxLayer
                Invalidate()
                Return _layers(index)
            End Get
        End Property
        Public Property ImageHandle As Integer
            Get
                Return _handle
            End Get
            Set(value As Integer)
                _handle = value
                Invalidate()
            End Set
        End Property

        Friend ReadOnly Property Current As KitImage
            Get
                Return Find(_handle)
            End Get
        End Property
        Friend Sub Load(image As KitImage)
            If Current Is Nothing Then
                _handle = Add(image)
            Else
                Replace(image.Bitmap)
                Current.BitCount = image.BitCount
                Current.Gray = image.Gray
            End If
            Invalidate()
        End Sub
        ''' <summary>Puts bitmap in place of the image, under the same handle.</summary>
        Friend Sub Replace(bitmap As Bitmap)
            Current.Bitmap.Dispose()
            Current.Bitmap = bitmap
            Invalidate()
        End Sub
        Friend Function Selection() As Rectangle
            Return Rectangle.FromLTRB(Math.Min(RectLeft, RectRight), Math.Min(RectTop, RectBottom),
                                      Math.Max(RectLeft, RectRight), Math.Max(RectTop, RectBottom))
        End Function

        Public ReadOnly Property ImageWidth As Integer
            Get
                Return If(Current Is Nothing, 0, Current.Bitmap.Width)
            End Get
        End Property
        Public ReadOnly Property ImageHeight As Integer
            Get
                Return If(Current Is Nothing, 0, Current.Bitmap.Height)
            End Get
        End Property
        Public ReadOnly Property BitCount As Integer
            Get
                Return If(Current Is Nothing, 0, Current.BitCount)
            End Get
        End Property
        ''' <summary>The bytes of the image's pixel rows, each padded to 4 bytes.</summary>
        Public ReadOnly Property ImageSize As Integer
            Get
                Return (ImageWidth * BitCount + 31) \ 32 * 4 * ImageHeight
            End Get
        End Property
        Public ReadOnly Property Gray As Boolean
            Get
                Return Current IsNot Nothing AndAlso Current.Gray
            End Get
        End Property
        Public ReadOnly Property Xdpi As Integer
            Get
                If Current Is Nothing Then Return 0
                ' As GDI+ on Windows, 96 for an image whose file gave no resolution.
                Return If(Current.Bitmap.HorizontalResolution > 0, CInt(Current.Bitmap.HorizontalResolution), 96)
            End Get
        End Property
        Public ReadOnly Property ImageKind As IMAGEKIT7Lib.ImageKindConstants = IMAGEKIT7Lib.ImageKindConstants.ImageKind_Raster
        Public Property RectLeft As Integer
        Public Property RectTop As Integer
        Public Property RectRight As Integer
        Public Property RectBottom As Integer
        Public Property LayerNo As Integer
        Public Property Grad As IMAGEKIT7Lib.UnitConstants
        Public Property GridSpace As Double
        Public Property RectDraw As Boolean
        Public Property RectDrawRatio As Double
        Public Property RefineColorImage As Boolean

        ''' <summary>A new handle holding a copy of image handle, or of the control's image for 0.</summary>
        Public Function CopyImage(handle As Integer) As Integer
            Dim image = If(handle = 0, Current, Find(handle))
            Return If(image Is Nothing, 0, Add(image.Copy()))
        End Function
        Public Sub FreeMemory(handle As Integer)
            Free(handle)
            Invalidate()
        End Sub
        ''' <summary>Whether the control holds an image.</summary>
        Public Function GetImageType() As Boolean
            Return Current IsNot Nothing
        End Function
        ''' <summary>Shows the image again, in mode when one is given.</summary>
        Public Sub Display(Optional mode As IMAGEKIT7Lib.DispModeConstants = CType(-1, IMAGEKIT7Lib.DispModeConstants))
            If mode >= 0 Then _mode = mode
            RaiseEvent StartDispImage(Me, New _IImageKitEvents_StartDispImageEvent)
            Invalidate()
        End Sub

        Private Function Zoom() As Single
            If Current Is Nothing OrElse _mode <> IMAGEKIT7Lib.DispModeConstants.DISP_MODE_EXPAND Then Return 1
            Return CSng(Math.Min(ClientSize.Width / ImageWidth, ClientSize.Height / ImageHeight))
        End Function
        Private Function ToImage(location As Point) As Point
            Return New Point(CInt(location.X / Zoom()), CInt(location.Y / Zoom()))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Current Is Nothing Then Exit Sub
            e.Graphics.ScaleTransform(Zoom(), Zoom())
            e.Graphics.DrawImage(Current.Bitmap, 0, 0, ImageWidth, ImageHeight)
            For Each shown In _layers.Values.Where(Function(l) Not l.Bounds().IsEmpty)
                Using attributes As New ImageAttributes
                    Dim key = Color.FromArgb(shown.TransRed, shown.TransGreen, shown.TransBlue)
                    attributes.SetColorKey(key, key)
                    e.Graphics.DrawImage(Find(shown.ImageHandle).Bitmap, shown.Bounds(), 0, 0, shown.Bounds().Width, shown.Bounds().Height, GraphicsUnit.Pixel, attributes)
                End Using
            Next
            If Selection().IsEmpty Then Exit Sub
            Using pen As New Pen(Color.Red, 2 / Zoom()) With {.DashStyle = DashStyle.Dash}
                e.Graphics.DrawRectangle(pen, Selection())
                If Effect.SelectMode = IMAGEKIT7Lib.AreaSelectModeConstants.AREASELECT_CIRCLE Then e.Graphics.DrawEllipse(pen, Selection())
            End Using
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim spot = ToImage(e.Location)
            Dim hit = _layers.Where(Function(l) l.Value.Bounds().Contains(spot)).Select(Function(l) l.Key).DefaultIfEmpty(-1).Last()
            RaiseEvent MouseDownSelectLayerImage(Me, New _IImageKitEvents_MouseDownSelectLayerImageEvent With {.index = hit})
            If Not RectDraw OrElse Current Is Nothing OrElse e.Button <> MouseButtons.Left Then Exit Sub
            _drawing = True
            RectLeft = spot.X : RectTop = spot.Y : RectRight = spot.X : RectBottom = spot.Y
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            RaiseEvent MouseMoveImage(Me, New _IImageKitEvents_MouseMoveImageEvent)
            If Not _drawing Then Exit Sub
            Dim spot = ToImage(e.Location)
            RectRight = spot.X
            RectBottom = spot.Y
            If RectDrawRatio <> 0 Then
                RectBottom = RectTop + If(spot.Y < RectTop, -1, 1) * CInt(Math.Abs(spot.X - RectLeft) * RectDrawRatio)
            End If
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _drawing Then
                _drawing = False
                Dim drawn = Selection()
                RectLeft = drawn.Left : RectTop = drawn.Top : RectRight = drawn.Right : RectBottom = drawn.Bottom
            End If
            RaiseEvent MouseUpEvent(Me, New _IImageKitEvents_MouseUpEvent)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace AxIMAGEKIT7THUMBLib
    Public Class _IImageKitThumbEvents_SelectFileEvent
        ''' <summary>The folder, ending in "\".</summary>
        Public pathName As String
        Public fileName As String
        ''' <summary>The image's place in the list, from 1.</summary>
        Public imageNumber As Short
    End Class
    Public Class _IImageKitThumbEvents_EndLoadFileEvent
        Public imageNumber As Short
        Public maxImage As Short
    End Class
    Public Class _IImageKitThumbEvents_StartLoadFileEvent
    End Class

    ''' <summary>
    ''' The images of FilePath as a grid of ColCount by RowCount thumbnails, scrolled by rows. A click selects
    ''' an image and raises SelectFile; it stays marked until DeSelectImage.
    ''' </summary>
    Public Class AxImageKitThumb
        Inherits Control
        Implements ISupportInitialize
        Public Event SelectFile(sender As Object, e As _IImageKitThumbEvents_SelectFileEvent)
        Public Event EndLoadFile(sender As Object, e As _IImageKitThumbEvents_EndLoadFileEvent)
        Public Event StartLoadFile(sender As Object, e As _IImageKitThumbEvents_StartLoadFileEvent)
        Public Event DblClick(sender As Object, e As EventArgs)
        Private Shared ReadOnly ImageTypes As String() = {".JPG", ".JPEG", ".PNG", ".BMP", ".GIF"}
        Private ReadOnly _files As New List(Of String)
        Private ReadOnly _thumbnails As New List(Of Bitmap)
        Private ReadOnly _selected As New HashSet(Of Integer)
        Private WithEvents Rows As New VScrollBar With {.Dock = DockStyle.Right}

        Public Sub New()
            Controls.Add(Rows)
            DoubleBuffered = True
        End Sub
        ''' <summary>
        ''' As on AxImageKit, OcxState is held but never read, so no designer-saved setting reaches
        ''' this control.
        ''' </summary>
        Public Property OcxState As AxHost.State
        Public Property FilePath As String = ""
        ''' <summary>The real control's thumbnail cache; this stand-in keeps its thumbnails in memory.</summary>
        Public Property ThumbnailFile As String = ""
        Public Property ColCount As Short = 4
        Public Property RowCount As Short = 4
        Public Property Sort As IMAGEKIT7THUMBLib.SortConstants

        ''' <summary>Lists the images of FilePath, by name or (SortModifiedTime) by time of change.</summary>
        Public Sub GetFiles()
            _files.Clear()
            Dim folder = FilePath.Replace("\"c, IO.Path.DirectorySeparatorChar)
            If Not IO.Directory.Exists(folder) Then Exit Sub
            Dim images = IO.Directory.GetFiles(folder).Where(Function(f) ImageTypes.Contains(IO.Path.GetExtension(f).ToUpperInvariant()))
            If Sort = IMAGEKIT7THUMBLib.SortConstants.SortModifiedTime Then
                _files.AddRange(images.OrderBy(Function(f) IO.File.GetLastWriteTime(f)))
            Else
                _files.AddRange(images.OrderBy(Function(f) IO.Path.GetFileName(f), StringComparer.OrdinalIgnoreCase))
            End If
        End Sub

        ''' <summary>Makes the thumbnails of the listed images, raising EndLoadFile after each.</summary>
        Public Sub Display()
            RaiseEvent StartLoadFile(Me, New _IImageKitThumbEvents_StartLoadFileEvent)
            DropThumbnails()
            For Each path In _files
                Using stream As New IO.MemoryStream(IO.File.ReadAllBytes(path)), picture = Image.FromStream(stream)
                    Dim scale = Math.Min(1, 160 / Math.Max(picture.Width, picture.Height))
                    _thumbnails.Add(New Bitmap(picture, Math.Max(1, CInt(picture.Width * scale)), Math.Max(1, CInt(picture.Height * scale))))
                End Using
                RaiseEvent EndLoadFile(Me, New _IImageKitThumbEvents_EndLoadFileEvent With {.imageNumber = CShort(_thumbnails.Count), .maxImage = CShort(_files.Count)})
            Next
            Rows.Value = 0
            Rows.LargeChange = RowCount
            Rows.Maximum = Math.Max(0, (_files.Count + ColCount - 1) \ ColCount - 1)
            Invalidate()
        End Sub

        Private Sub DropThumbnails()
            For Each thumbnail In _thumbnails
                thumbnail.Dispose()
            Next
            _thumbnails.Clear()
            _selected.Clear()
        End Sub

        Public Sub Clear()
            _files.Clear()
            DropThumbnails()
            Invalidate()
        End Sub

        ''' <summary>Nothing to write: this stand-in keeps no thumbnail cache file.</summary>
        Public Sub UpdateThumbnailFile()
        End Sub

        Public Sub DeSelectImage(index As Short)
            _selected.Remove(index)
            Invalidate()
        End Sub

        Private Function Cell() As Size
            Return New Size(Math.Max(1, (ClientSize.Width - Rows.Width) \ ColCount), Math.Max(1, ClientSize.Height \ RowCount))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i = Rows.Value * ColCount To Math.Min(_thumbnails.Count, (Rows.Value + RowCount) * ColCount) - 1
                Dim box As New Rectangle(New Point((i Mod ColCount) * Cell().Width, (i \ ColCount - Rows.Value) * Cell().Height), Cell())
                box.Inflate(-4, -4)
                Dim thumbnail = _thumbnails(i)
                Dim scale = Math.Min(box.Width / thumbnail.Width, (box.Height - Font.Height) / thumbnail.Height)
                e.Graphics.DrawImage(thumbnail, box.X, box.Y, CSng(thumbnail.Width * scale), CSng(thumbnail.Height * scale))
                e.Graphics.DrawString(IO.Path.GetFileName(_files(i)), Font, Brushes.Black, box.X, box.Bottom - Font.Height)
                If _selected.Contains(i + 1) Then e.Graphics.DrawRectangle(Pens.Blue, box)
            Next
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim column = e.X \ Cell().Width, index = (e.Y \ Cell().Height + Rows.Value) * ColCount + column
            If column >= ColCount OrElse index >= _files.Count Then Exit Sub
            _selected.Add(index + 1)
            Invalidate()
            Dim folder = FilePath & If(FilePath.EndsWith("\"), "", "\")
            RaiseEvent SelectFile(Me, New _IImageKitThumbEvents_SelectFileEvent With {
                .pathName = folder, .fileName = IO.Path.GetFileName(_files(index)), .imageNumber = CShort(index + 1)})
        End Sub

        Protected Overrides Sub OnDoubleClick(e As EventArgs)
            MyBase.OnDoubleClick(e)
            RaiseEvent DblClick(Me, e)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            Rows.Value = Math.Max(0, Math.Min(Rows.Maximum - Rows.LargeChange + 1, Rows.Value - Math.Sign(e.Delta)))
        End Sub

        Private Sub Rows_ValueChanged(sender As Object, e As EventArgs) Handles Rows.ValueChanged
            Invalidate()
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
