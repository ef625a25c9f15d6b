' Stand-in for Newtone ImageKit.NET (ImageKit, Thumbnail, IkToolBar; commercial, not to be had here).
' Only the members that taldalor calls, with System.Drawing: the ImageKit loads, resizes, shows and
' saves one image and holds the objects of an annotation file (<EditObjects>) on it, which the mouse
' selects and moves and the IkToolBar's line and rectangle tools draw; the Thumbnail lists and shows
' the images of a folder. The controls draw what they hold plainly.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Xml.Linq

Namespace Newtone.ImageKit
    Public Enum LoadFileType
        DefaultLoad
    End Enum
    Public Enum SaveFileType
        JpegSave
    End Enum
End Namespace

Namespace Newtone.ImageKit.Win
    Public Enum Align
        TopLeft
    End Enum
    Public Enum HatchPattern
        OblicateLeftUp
        Diagonal = OblicateLeftUp
    End Enum
    ''' <summary>The kind of an object, and the drawing tool that EditKind turns on.</summary>
    Public Enum KindOfEdit
        NoneEdit
        CANNOTEDIT = NoneEdit
        ikText
        kindOfText = ikText
        kindOfGraphic
        kindOfLine
        kindOfRectangle
    End Enum
    Public Enum LengthUnit
        None
        Millimeter
        mm = Millimeter
    End Enum
    Public Enum ThumbnailScrollDirection
        Horizon
        Horizontal = Horizon
        ScrollForHorizontal = Horizon
    End Enum
    Public Enum ThumbnailSort
        Name
        FileName = Name
    End Enum
    Public Enum ThumbnailSortDate
        FileDate_iFinder
    End Enum
    Public Enum ThumbnailStyle
        List
    End Enum
    Public Enum ToolBarButtonSize
        Large
    End Enum
    Public Enum WheelDirection
        PosToNegToBottom
        DownZoomOut = PosToNegToBottom
    End Enum
    Public Enum DisplayMode
        FitBestFit
    End Enum

    ''' <summary>Loads FileName into the ImageKit and saves its image there.</summary>
    Public Class ImageKitFile
        Private ReadOnly _owner As ImageKit
        Friend Sub New(owner As ImageKit)
            _owner = owner
        End Sub
        Public Property FileName As String
        Public Property JpegQuality As Integer = 75
        ''' <summary>A path that GDI+ can open here: the program writes Windows separators.</summary>
        Friend Shared Function LocalPath(path As String) As String
            Return path.Replace("\"c, IO.Path.DirectorySeparatorChar)
        End Function
        ''' <summary>A copy of an image file that leaves the file free to be overwritten.</summary>
        Friend Shared Function ReadImage(path As String) As Bitmap
            Using stream As New IO.MemoryStream(IO.File.ReadAllBytes(LocalPath(path))), loaded As Image = Image.FromStream(stream)
                Return New Bitmap(loaded)
            End Using
        End Function
        ''' <summary>The objects on the image stay.</summary>
        Public Sub LoadImageFromFile(Optional type As LoadFileType = LoadFileType.DefaultLoad)
            _owner.SetImage(ReadImage(FileName))
        End Sub
        Public Sub SaveImageToFile(Optional type As SaveFileType = SaveFileType.JpegSave)
            Dim jpeg = ImageCodecInfo.GetImageEncoders().First(Function(c) c.FormatID = ImageFormat.Jpeg.Guid)
            Using parameters As New EncoderParameters(1)
                parameters.Param(0) = New EncoderParameter(Encoder.Quality, CLng(JpegQuality))
                _owner.CurrentImage.Save(LocalPath(FileName), jpeg, parameters)
            End Using
        End Sub
    End Class

    Public Class ImageKitEffect
        Private ReadOnly _owner As ImageKit
        Friend Sub New(owner As ImageKit)
            _owner = owner
        End Sub
        ''' <summary>Resizes the image to width by height, smoothly when smooth is set.</summary>
        Public Sub Resize(width As Integer, height As Integer, smooth As Boolean)
            Dim resized As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(resized)
                If smooth Then g.InterpolationMode = InterpolationMode.HighQualityBicubic
                g.DrawImage(_owner.CurrentImage, 0, 0, width, height)
            End Using
            _owner.SetImage(resized)
        End Sub
    End Class

    ''' <summary>
    ''' One object of an annotation file, in image pixels: an image file stretched over its rectangle,
    ''' a text from its top left corner, a line from (Left, Top) to (Right, Bottom), or a rectangle.
    ''' </summary>
    Friend Class EditObject
        Public Kind As KindOfEdit
        Public Left, Top, Right, Bottom, PenWidth As Integer
        Public Angle As Single
        Public ImageFileName, Text, FontName As String
        Public FontSize As Single
        Public FontStyle As FontStyle
        Public ForeColor As Color = Color.Black
        Public BackColor As Color = Color.White
        Public Fill As Boolean

        Private Shared ReadOnly Tags As New Dictionary(Of String, KindOfEdit) From {
            {"Image", KindOfEdit.kindOfGraphic}, {"Text", KindOfEdit.kindOfText},
            {"Line", KindOfEdit.kindOfLine}, {"Rectangle", KindOfEdit.kindOfRectangle}}
        Private Shared ReadOnly Measure As Graphics = Graphics.FromImage(New Bitmap(1, 1))

        Public Function Clone() As EditObject
            Return DirectCast(MemberwiseClone(), EditObject)
        End Function

        Public ReadOnly Property Bounds As Rectangle
            Get
                Return Rectangle.FromLTRB(Math.Min(Left, Right), Math.Min(Top, Bottom), Math.Max(Left, Right), Math.Max(Top, Bottom))
            End Get
        End Property

        Public Sub Offset(dx As Integer, dy As Integer)
            Left += dx : Right += dx : Top += dy : Bottom += dy
        End Sub

        ''' <summary>Font sizes are points on a 96 dpi page, as the program measures them on screen.</summary>
        Private Function MakeFont() As Font
            Return New Font(FontName, Math.Max(FontSize, 1) * 96 / 72, FontStyle, GraphicsUnit.Pixel)
        End Function

        ''' <summary>A text object's rectangle is the size of its text.</summary>
        Public Sub FitText()
            If Kind <> KindOfEdit.kindOfText Then Exit Sub
            Using f = MakeFont()
                Dim size = Measure.MeasureString(Text, f)
                Right = Left + CInt(Math.Ceiling(size.Width))
                Bottom = Top + CInt(Math.Ceiling(size.Height))
            End Using
        End Sub

        Public Sub Draw(g As Graphics, images As Func(Of String, Image))
            Using pen As New Pen(ForeColor, Math.Max(PenWidth, 1)), fore As New SolidBrush(ForeColor), back As New SolidBrush(BackColor)
                Select Case Kind
                    Case KindOfEdit.kindOfGraphic
                        Dim picture = images(ImageFileName)
                        If picture IsNot Nothing Then g.DrawImage(picture, Bounds)
                    Case KindOfEdit.kindOfText
                        If Fill Then g.FillRectangle(back, Bounds)
                        Using f = MakeFont()
                            g.DrawString(Text, f, fore, Left, Top)
                        End Using
                    Case KindOfEdit.kindOfLine
                        g.DrawLine(pen, Left, Top, Right, Bottom)
                    Case KindOfEdit.kindOfRectangle
                        If Fill Then g.FillRectangle(back, Bounds)
                        g.DrawRectangle(pen, Bounds)
                End Select
            End Using
        End Sub

        Public Shared Function FromXml(element As XElement) As EditObject
            If Not Tags.ContainsKey(element.Name.LocalName) Then Return Nothing
            Dim value = Function(name As String, fallback As String) If(element.Element(name)?.Value, fallback)
            Dim number = Function(name As String) CInt(Math.Round(Val(value(name, "0"))))
            Dim colour = Function(name As String) Color.FromArgb(number(name & "_a"), number(name & "_r"), number(name & "_g"), number(name & "_b"))
            Dim o As New EditObject With {
                .Kind = Tags(element.Name.LocalName),
                .Left = number("rect_left"), .Top = number("rect_top"), .Right = number("rect_right"), .Bottom = number("rect_bottom"),
                .PenWidth = number("penwidth"), .Angle = CSng(Val(value("angle", "0"))),
                .ImageFileName = value("image_filename", ""), .Text = value("text", ""),
                .FontName = value("fontname", "MS UI Gothic"), .FontSize = CSng(Val(value("fontsize", "12"))),
                .Fill = CBool(value("fill", "False"))}
            If element.Element(ColorTag(o.Kind) & "_a") IsNot Nothing Then o.ForeColor = colour(ColorTag(o.Kind))
            If element.Element("brushcolor_a") IsNot Nothing Then o.BackColor = colour("brushcolor")
            If CBool(value("fontbold", "False")) Then o.FontStyle = o.FontStyle Or FontStyle.Bold
            If CBool(value("fontitalic", "False")) Then o.FontStyle = o.FontStyle Or FontStyle.Italic
            If CBool(value("fontstrikeout", "False")) Then o.FontStyle = o.FontStyle Or FontStyle.Strikeout
            If CBool(value("fontunderline", "False")) Then o.FontStyle = o.FontStyle Or FontStyle.Underline
            o.FitText()
            Return o
        End Function

        Private Shared Function ColorTag(kind As KindOfEdit) As String
            Return If(kind = KindOfEdit.kindOfText, "fontcolor", "pencolor")
        End Function

        ''' <summary>The same elements as the files that the program writes itself.</summary>
        Public Function ToXml() As XElement
            Dim element As New XElement(Tags.First(Function(t) t.Value = Kind).Key,
                New XElement("bymethod", CStr(False)),
                New XElement("rect_left", Left), New XElement("rect_top", Top),
                New XElement("rect_right", Right), New XElement("rect_bottom", Bottom),
                New XElement("penwidth", PenWidth))
            If Kind = KindOfEdit.kindOfGraphic Then
                element.Add(New XElement("angle", Angle), New XElement("image_filename", ImageFileName))
                Return element
            End If
            For Each part In {Tuple.Create(ColorTag(Kind), ForeColor), Tuple.Create("brushcolor", BackColor)}
                element.Add(New XElement(part.Item1 & "_a", part.Item2.A), New XElement(part.Item1 & "_r", part.Item2.R),
                            New XElement(part.Item1 & "_g", part.Item2.G), New XElement(part.Item1 & "_b", part.Item2.B))
            Next
            element.Add(New XElement("fill", CStr(Fill)), New XElement("angle", Angle))
            If Kind = KindOfEdit.kindOfText Then
                element.Add(New XElement("fontname", FontName), New XElement("fontsize", FontSize),
                            New XElement("fontbold", CStr(FontStyle.HasFlag(FontStyle.Bold))),
                            New XElement("fontitalic", CStr(FontStyle.HasFlag(FontStyle.Italic))),
                            New XElement("fontstrikeout", CStr(FontStyle.HasFlag(FontStyle.Strikeout))),
                            New XElement("fontunderline", CStr(FontStyle.HasFlag(FontStyle.Underline))),
                            New XElement("text", Text))
            End If
            Return element
        End Function
    End Class

    ''' <summary>The objects on the ImageKit's image, their annotation file and the selected one.</summary>
    Public Class ImageKitEdit
        Private ReadOnly _owner As ImageKit
        Friend ReadOnly Objects As New List(Of EditObject)
        Friend Selected As EditObject
        Private ReadOnly _undo As New List(Of List(Of EditObject))
        Private ReadOnly _images As New Dictionary(Of String, Image)

        Friend Sub New(owner As ImageKit)
            _owner = owner
        End Sub

        Public Property AnnotationFileName As String
        Public Property AspectRatio As Boolean
        Public Property EditEnable As Boolean
        ''' <summary>The tool of a mouse drag on the image: NoneEdit selects and moves.</summary>
        Public Property EditKind As KindOfEdit
        Public Property Fill As Boolean
        Public Property FontSize As Single
        Public Property UndoMax As Integer
        Public Property BackColor As Color = Color.White
        Public Property ForeColor As Color = Color.Black
        Public Property PenWidth As Integer = 1

        Public ReadOnly Property NumberOfObjects As Integer
            Get
                Return Objects.Count
            End Get
        End Property
        Public ReadOnly Property SelectedObjectKind As KindOfEdit
            Get
                Return If(Selected Is Nothing, KindOfEdit.NoneEdit, Selected.Kind)
            End Get
        End Property
        Public ReadOnly Property SelectedObjectText As String
            Get
                Return Selected?.Text
            End Get
        End Property
        Public ReadOnly Property SelectedObjectImageFileName As String
            Get
                Return Selected?.ImageFileName
            End Get
        End Property
        ''' <summary>The first point is the top left corner, or a line's start.</summary>
        Public ReadOnly Property SelectedObjectDrawPoints As Point()
            Get
                If Selected Is Nothing Then Return Nothing
                Return {New Point(Selected.Left, Selected.Top), New Point(Selected.Right, Selected.Bottom)}
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontName As String
            Get
                Return Selected?.FontName
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontSize As Single
            Get
                Return Selected.FontSize
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontBold As Boolean
            Get
                Return Selected.FontStyle.HasFlag(FontStyle.Bold)
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontItalic As Boolean
            Get
                Return Selected.FontStyle.HasFlag(FontStyle.Italic)
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontStrikeout As Boolean
            Get
                Return Selected.FontStyle.HasFlag(FontStyle.Strikeout)
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFontUnderline As Boolean
            Get
                Return Selected.FontStyle.HasFlag(FontStyle.Underline)
            End Get
        End Property
        Public ReadOnly Property SelectedObjectFill As Boolean
            Get
                Return Selected IsNot Nothing AndAlso Selected.Fill
            End Get
        End Property
        Public ReadOnly Property SelectedObjectForeColor As Color
            Get
                Return Selected.ForeColor
            End Get
        End Property
        Public ReadOnly Property SelectedObjectBackColor As Color
            Get
                Return Selected.BackColor
            End Get
        End Property

        ''' <summary>Also forgets what Undo could bring back.</summary>
        Public Sub ClearAllObjects()
            Objects.Clear()
            Selected = Nothing
            _undo.Clear()
            _owner.Invalidate()
        End Sub

        ''' <summary>Adds the objects of AnnotationFileName to those on the image; a missing file adds none.</summary>
        Public Sub LoadAnnotationFile()
            Dim path = ImageKitFile.LocalPath(AnnotationFileName)
            If Not IO.File.Exists(path) Then Exit Sub
            For Each element In XDocument.Load(path).Root.Elements()
                Dim o = EditObject.FromXml(element)
                If o IsNot Nothing Then Objects.Add(o)
            Next
            _owner.Invalidate()
        End Sub

        Public Sub SaveAnnotationFile()
            Dim document As New XDocument(New XDeclaration("1.0", "utf-8", "yes"),
                                          New XElement("EditObjects", Objects.Select(Function(o) o.ToXml())))
            document.Save(ImageKitFile.LocalPath(AnnotationFileName))
        End Sub

        Public Sub DrawEditedObjectsToImage()
            Using g As Graphics = Graphics.FromImage(_owner.CurrentImage)
                DrawObjects(g)
            End Using
            _owner.Invalidate()
        End Sub

        Friend Sub DrawObjects(g As Graphics)
            For Each o In Objects
                o.Draw(g, AddressOf ObjectImage)
            Next
        End Sub

        ''' <summary>An image file read once; a missing or unreadable file shows nothing.</summary>
        Private Function ObjectImage(fileName As String) As Image
            If Not _images.ContainsKey(fileName) Then
                Try
                    _images(fileName) = ImageKitFile.ReadImage(fileName)
                Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is OutOfMemoryException
                    _images(fileName) = Nothing
                End Try
            End If
            Return _images(fileName)
        End Function

        ''' <summary>Selects the index-th object, counted from 1.</summary>
        Public Sub SelectObject(index As Integer)
            If index >= 1 AndAlso index <= Objects.Count Then Selected = Objects(index - 1)
            _owner.Invalidate()
        End Sub

        ''' <summary>The vendor's property dialog is not rebuilt.</summary>
        Public Sub ShowPropertyDialog()
        End Sub

        ''' <summary>Keeps the objects as they are before a change that Undo takes back.</summary>
        Friend Sub KeepForUndo()
            _undo.Add(Objects.Select(Function(o) o.Clone()).ToList())
            If UndoMax > 0 AndAlso _undo.Count > UndoMax Then _undo.RemoveAt(0)
        End Sub

        Public Sub Undo()
            If _undo.Count = 0 Then Exit Sub
            Dim index = Objects.IndexOf(Selected)
            Objects.Clear()
            Objects.AddRange(_undo.Last())
            _undo.RemoveAt(_undo.Count - 1)
            Selected = If(index >= 0 AndAlso index < Objects.Count, Objects(index), Nothing)
            _owner.Invalidate()
        End Sub

        Public Sub SetSelectedObjectText(text As String)
            If Selected Is Nothing Then Exit Sub
            Selected.Text = text
            Selected.FitText()
            _owner.Invalidate()
        End Sub

        Public Sub SetSelectedObjectFont(font As Font)
            If Selected Is Nothing Then Exit Sub
            Selected.FontName = font.Name
            Selected.FontSize = font.SizeInPoints
            Selected.FontStyle = font.Style
            Selected.FitText()
            _owner.Invalidate()
        End Sub

        Public Sub SetSelectedObjectFill(fill As Boolean)
            If Selected Is Nothing Then Exit Sub
            Selected.Fill = fill
            _owner.Invalidate()
        End Sub

        Public Sub SetSelectedObjectColors(foreColor As Color, backColor As Color)
            If Selected Is Nothing Then Exit Sub
            Selected.ForeColor = foreColor
            Selected.BackColor = backColor
            _owner.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' Holds one image and its objects and shows them fitted to the control. With Edit.EditEnable, a
    ''' left drag selects and moves the object under the mouse, or draws a new line or rectangle when
    ''' Edit.EditKind asks for one.
    ''' </summary>
    Public Class ImageKit
        Inherits Control
        Private _image As Bitmap
        Private _toolBar As IkToolBar
        Private _drawing As EditObject
        Private _moveFrom As Point?

        Public Sub New()
            File = New ImageKitFile(Me)
            Effect = New ImageKitEffect(Me)
            Edit = New ImageKitEdit(Me)
            DoubleBuffered = True
        End Sub
        Public ReadOnly Property Edit As ImageKitEdit
        Public ReadOnly Property File As ImageKitFile
        Public ReadOnly Property Effect As ImageKitEffect
        Friend ReadOnly Property CurrentImage As Bitmap
            Get
                Return _image
            End Get
        End Property
        Friend Sub SetImage(image As Bitmap)
            If _image IsNot Nothing Then _image.Dispose()
            _image = image
            Invalidate()
        End Sub
        ''' <summary>A copy of the image, which the caller disposes.</summary>
        Public ReadOnly Property Image As Image
            Get
                Return New Bitmap(_image)
            End Get
        End Property
        ''' <summary>The toolbar whose tools draw on this ImageKit.</summary>
        Public Property ToolBar As IkToolBar
            Get
                Return _toolBar
            End Get
            Set(value As IkToolBar)
                _toolBar = value
                If value IsNot Nothing Then value.TargetImageKit = Me
            End Set
        End Property
        Public Property BorderColor As Color
        Public Property BorderVisible As Boolean
        Public Property DefaultMouseCursor As Cursor
        Public Property DXFBlack As Boolean
        Public Property Grad As LengthUnit
        Public Property GradBackgroundColor As Color
        Public Property GradColor As Color
        ''' <summary>The unit of GridSpace; None hides the grid.</summary>
        Public Property Grid As LengthUnit
            Get
                Return _grid
            End Get
            Set(value As LengthUnit)
                _grid = value
                Invalidate()
            End Set
        End Property
        Private _grid As LengthUnit
        Public Property GridColor As Color = Color.Silver
        Public Property GridSpace As Double
        Public Property InvalidHatchPattern As HatchPattern
        Public Property MouseWheelDirection As WheelDirection
        Public Property Rect As Rectangle
        Public Property RectDrawRatio As Double
        Public Property RectMouseCursor As Cursor
        Public Property Refine1BitImage As Boolean
        Public Property ScaledImageAlign As Align
        Public Property ToolTip As LengthUnit
        Public Property TransparentRed As Byte
        Public Property TransparentGreen As Byte
        Public Property TransparentBlue As Byte
        Public Sub Display()
            Invalidate()
        End Sub
        Public Sub Display(mode As DisplayMode)
            Invalidate()
        End Sub

        ''' <summary>Screen pixels per image pixel: the image fits the control, at the top left.</summary>
        Private Function ViewScale() As Single
            Return CSng(Math.Min(ClientSize.Width / _image.Width, ClientSize.Height / _image.Height))
        End Function
        Private Function ToImage(location As Point) As Point
            Dim scale = ViewScale()
            Return New Point(CInt(location.X / scale), CInt(location.Y / scale))
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If _image IsNot Nothing AndAlso ClientSize.Width > 0 AndAlso ClientSize.Height > 0 Then
                Dim scale = ViewScale()
                Dim g = e.Graphics
                Dim state = g.Save()
                g.ScaleTransform(scale, scale)
                g.DrawImage(_image, 0, 0, _image.Width, _image.Height)
                Edit.DrawObjects(g)
                g.Restore(state)
                ' The grid: every GridSpace millimetres of the screen.
                Dim spacing = GridSpace / 25.4 * g.DpiX
                If Grid <> LengthUnit.None AndAlso spacing >= 2 Then
                    Using pen As New Pen(GridColor)
                        For x = spacing To _image.Width * scale Step spacing
                            g.DrawLine(pen, CSng(x), 0, CSng(x), _image.Height * scale)
                        Next
                        For y = spacing To _image.Height * scale Step spacing
                            g.DrawLine(pen, 0, CSng(y), _image.Width * scale, CSng(y))
                        Next
                    End Using
                End If
                If Edit.Selected IsNot Nothing Then
                    Dim b = Edit.Selected.Bounds
                    Using pen As New Pen(Color.Blue) With {.DashStyle = DashStyle.Dash}
                        g.DrawRectangle(pen, b.X * scale - 2, b.Y * scale - 2, b.Width * scale + 4, b.Height * scale + 4)
                    End Using
                End If
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Edit.EditEnable AndAlso e.Button = MouseButtons.Left AndAlso _image IsNot Nothing Then
                Dim p = ToImage(e.Location)
                If Edit.EditKind = KindOfEdit.kindOfLine OrElse Edit.EditKind = KindOfEdit.kindOfRectangle Then
                    Edit.KeepForUndo()
                    _drawing = New EditObject With {.Kind = Edit.EditKind, .Left = p.X, .Top = p.Y, .Right = p.X, .Bottom = p.Y,
                        .PenWidth = Edit.PenWidth, .ForeColor = Edit.ForeColor, .BackColor = Edit.BackColor, .Fill = Edit.Fill}
                    Edit.Objects.Add(_drawing)
                    Edit.Selected = _drawing
                Else
                    ' The topmost object under the mouse, its line widths included.
                    Edit.Selected = Edit.Objects.LastOrDefault(
                        Function(o) Rectangle.Inflate(o.Bounds, o.PenWidth \ 2 + 5, o.PenWidth \ 2 + 5).Contains(p))
                    If Edit.Selected IsNot Nothing Then
                        Edit.KeepForUndo()
                        _moveFrom = p
                    End If
                End If
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _drawing IsNot Nothing OrElse _moveFrom.HasValue Then
                Dim p = ToImage(e.Location)
                If _drawing IsNot Nothing Then
                    _drawing.Right = p.X
                    _drawing.Bottom = p.Y
                Else
                    Edit.Selected.Offset(p.X - _moveFrom.Value.X, p.Y - _moveFrom.Value.Y)
                    _moveFrom = p
                End If
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        ''' <summary>The object is in place before the MouseUp handlers run.</summary>
        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            If _drawing IsNot Nothing AndAlso _drawing.Bounds.Size.IsEmpty Then
                Edit.Undo()
            End If
            _drawing = Nothing
            _moveFrom = Nothing
            MyBase.OnMouseUp(e)
        End Sub

        ''' <summary>Files dragged here may be dropped; the DragDrop handlers place them.</summary>
        Protected Overrides Sub OnDragEnter(e As DragEventArgs)
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
            MyBase.OnDragEnter(e)
        End Sub
    End Class

    Public Class ThumbnailEventArgs
        Inherits EventArgs
        Public ReadOnly Property FileName As String
        Public ReadOnly Property ImageNumber As Integer
        Public Sub New(fileName As String, imageNumber As Integer)
            Me.FileName = fileName
            Me.ImageNumber = imageNumber
        End Sub
    End Class

    ''' <summary>
    ''' Shows the images of FilePath in cells, RowNumber high, scrolling sideways. A click selects one
    ''' and raises SelectFile (ImageNumber -1 when it hits none); with AllowDrag, dragging it carries
    ''' the file. ThumbnailFile keeps the order of the list, one file name a line.
    ''' </summary>
    Public Class Thumbnail
        Inherits ScrollableControl
        Private ReadOnly _files As New List(Of String)
        Private ReadOnly _thumbnails As New Dictionary(Of String, Image)
        Private _selected As Integer = -1
        Private _dragFrom As Point?

        Public Event SelectFile(sender As Object, e As ThumbnailEventArgs)
        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub
        Public Property AllowDrag As Boolean
        Public Property Button3D As Boolean
        Public Property EnableArrowKeys As Boolean
        Public Property EnableMouseMoveButton As Boolean
        Public Property EnableMouseWheel As Boolean
        Public Property EnableSelectMultiFiles As Boolean
        Public Property ShowFileName As Boolean
        Public Property ColumnNumber As Integer = 6
        Public Property RowNumber As Integer = 1
        Public Property FileExtension As String = "BMP;JPG;JPEG;PNG;GIF"
        Public Property ScrollDirection As ThumbnailScrollDirection
        Public Property Sort As ThumbnailSort
        Public Property SortDate As ThumbnailSortDate
        Public Property SortOrder As SortOrder
        Public Property Style As ThumbnailStyle
        Public Property FilePath As String = ""
        Public Property ThumbnailFile As String = ""

        ''' <summary>Lists the images of FilePath: those that ThumbnailFile names first, in its order, then the others by name.</summary>
        Public Sub GetFiles()
            Clear()
            Dim folder = ImageKitFile.LocalPath(FilePath)
            If Not IO.Directory.Exists(folder) Then Exit Sub
            Dim extensions = FileExtension.ToUpperInvariant().Split(";"c)
            Dim found = IO.Directory.GetFiles(folder).Select(Function(f) IO.Path.GetFileName(f)).
                Where(Function(f) extensions.Contains(IO.Path.GetExtension(f).TrimStart("."c).ToUpperInvariant())).ToList()
            Dim cache = ImageKitFile.LocalPath(ThumbnailFile)
            If ThumbnailFile <> "" AndAlso IO.File.Exists(cache) Then
                _files.AddRange(IO.File.ReadAllLines(cache).Where(Function(f) found.Contains(f)).Distinct())
            End If
            Dim others = found.Except(_files).OrderBy(Function(f) f, StringComparer.OrdinalIgnoreCase).ToList()
            If SortOrder = SortOrder.Descending Then others.Reverse()
            _files.AddRange(others)
        End Sub

        Public Sub UpdateThumbnailFile()
            If IO.Directory.Exists(ImageKitFile.LocalPath(FilePath)) Then IO.File.WriteAllLines(ImageKitFile.LocalPath(ThumbnailFile), _files)
        End Sub

        Public Sub Display()
            AutoScroll = True
            AutoScrollMinSize = New Size(CellSize.Width * CInt(Math.Ceiling(_files.Count / Math.Max(RowNumber, 1))), 0)
            Invalidate()
        End Sub

        Public Sub Clear()
            _files.Clear()
            For Each picture In _thumbnails.Values
                picture?.Dispose()
            Next
            _thumbnails.Clear()
            _selected = -1
            Invalidate()
        End Sub

        Private ReadOnly Property CellSize As Size
            Get
                Return New Size(Math.Max(Width \ Math.Max(ColumnNumber, 1), 1), Math.Max(ClientSize.Height \ Math.Max(RowNumber, 1), 1))
            End Get
        End Property
        Private Function CellBounds(index As Integer) As Rectangle
            Dim rows = Math.Max(RowNumber, 1)
            Return New Rectangle(New Point((index \ rows) * CellSize.Width + AutoScrollPosition.X, (index Mod rows) * CellSize.Height), CellSize)
        End Function
        Private Function IndexAt(location As Point) As Integer
            Return Enumerable.Range(0, _files.Count).Where(Function(i) CellBounds(i).Contains(location)).DefaultIfEmpty(-1).First()
        End Function

        ''' <summary>A small copy of an image, made once; an unreadable file shows an empty cell.</summary>
        Private Function ThumbnailOf(fileName As String, box As Size) As Image
            If Not _thumbnails.ContainsKey(fileName) Then
                Try
                    Using picture = ImageKitFile.ReadImage(FilePath & "\" & fileName)
                        Dim scale = Math.Min(box.Width / picture.Width, box.Height / picture.Height)
                        _thumbnails(fileName) = New Bitmap(picture, Math.Max(CInt(picture.Width * scale), 1), Math.Max(CInt(picture.Height * scale), 1))
                    End Using
                Catch ex As Exception When TypeOf ex Is IO.IOException OrElse TypeOf ex Is ArgumentException OrElse TypeOf ex Is OutOfMemoryException
                    _thumbnails(fileName) = Nothing
                End Try
            End If
            Return _thumbnails(fileName)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            For i = 0 To _files.Count - 1
                Dim cell = CellBounds(i)
                If Not cell.IntersectsWith(e.ClipRectangle) Then Continue For
                Dim box = Rectangle.Inflate(cell, -4, -4)
                If ShowFileName Then
                    box.Height -= Font.Height
                    TextRenderer.DrawText(e.Graphics, _files(i), Font, New Rectangle(box.Left, box.Bottom, box.Width, Font.Height), ForeColor,
                                          TextFormatFlags.HorizontalCenter Or TextFormatFlags.EndEllipsis)
                End If
                Dim picture = If(box.Width > 0 AndAlso box.Height > 0, ThumbnailOf(_files(i), box.Size), Nothing)
                If picture IsNot Nothing Then
                    e.Graphics.DrawImage(picture, box.X + (box.Width - picture.Width) \ 2, box.Y + (box.Height - picture.Height) \ 2, picture.Width, picture.Height)
                End If
                e.Graphics.DrawRectangle(If(i = _selected, Pens.Blue, Pens.LightGray), cell.X + 1, cell.Y + 1, cell.Width - 3, cell.Height - 3)
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button <> MouseButtons.Left Then Exit Sub
            Dim index = IndexAt(e.Location)
            If index >= 0 Then
                _selected = index
                _dragFrom = e.Location
                Invalidate()
            End If
            RaiseEvent SelectFile(Me, New ThumbnailEventArgs(If(index >= 0, _files(index), ""), index))
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not AllowDrag OrElse Not _dragFrom.HasValue OrElse e.Button <> MouseButtons.Left Then Exit Sub
            Dim dragSize = SystemInformation.DragSize
            If Math.Abs(e.X - _dragFrom.Value.X) <= dragSize.Width AndAlso Math.Abs(e.Y - _dragFrom.Value.Y) <= dragSize.Height Then Exit Sub
            _dragFrom = Nothing
            Dim path = ImageKitFile.LocalPath(FilePath & "\" & _files(_selected))
            DoDragDrop(New DataObject(DataFormats.FileDrop, New String() {path}), DragDropEffects.Copy)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            _dragFrom = Nothing
            MyBase.OnMouseUp(e)
        End Sub
    End Class

    ''' <summary>
    ''' The annotation toolbar of TargetImageKit. Of its tools, select, line and rectangle are here:
    ''' each sets the target's Edit.EditKind, so that a drag on it selects or draws with its pen.
    ''' </summary>
    Public Class IkToolBar
        Inherits ToolStrip
        Private ReadOnly _select As New ToolStripButton("選択") With {.Available = False}
        Private ReadOnly _line As New ToolStripButton("直線") With {.Available = False}
        Private ReadOnly _rectangle As New ToolStripButton("四角形") With {.Available = False}
        Public Sub New()
            MyBase.New()
            Items.AddRange({_select, _line, _rectangle})
            AddHandler _select.Click, Sub() UseTool(KindOfEdit.NoneEdit)
            AddHandler _line.Click, Sub() UseTool(KindOfEdit.kindOfLine)
            AddHandler _rectangle.Click, Sub() UseTool(KindOfEdit.kindOfRectangle)
        End Sub

        Private Sub UseTool(kind As KindOfEdit)
            If TargetImageKit IsNot Nothing Then TargetImageKit.Edit.EditKind = kind
        End Sub

        Public Property AnnotationFileExtension As String
        Public Property AnnotationFilePath As String
        Public Property ButtonSize As ToolBarButtonSize
        Public Property PenWidthLabelText As String
        Public Property SettingsForEachImageKit As Boolean
        Public Property TargetImageKit As ImageKit
        Public Property PenWidthBoxVisible As Boolean
        Public Property ButtonAnnotationFileGroupVisible As Boolean
        Public Property ButtonBackColorVisible As Boolean
        Public Property ButtonClearAllVisible As Boolean
        Public Property ButtonCopyVisible As Boolean
        Public Property ButtonDeleteVisible As Boolean
        Public Property ButtonEllipseVisible As Boolean
        Public Property ButtonEmbedVisible As Boolean
        Public Property ButtonFileGroupVisible As Boolean
        Public Property ButtonFillVisible As Boolean
        Public Property ButtonFontVisible As Boolean
        Public Property ButtonForeColorVisible As Boolean
        Public Property ButtonImageVisible As Boolean
        Public Property ButtonLineVisible As Boolean
            Get
                Return _line.Available
            End Get
            Set(value As Boolean)
                _line.Visible = value
            End Set
        End Property
        Public Property ButtonMoveBackOneVisible As Boolean
        Public Property ButtonMoveForwardOneVisible As Boolean
        Public Property ButtonMoveToBackVisible As Boolean
        Public Property ButtonMoveToFrontVisible As Boolean
        Public Property ButtonMultiSelectVisible As Boolean
        Public Property ButtonPasteVisible As Boolean
        Public Property ButtonPenVisible As Boolean
        Public Property ButtonPolygonVisible As Boolean
        Public Property ButtonPolylineVisible As Boolean
        Public Property ButtonPropertiesVisible As Boolean
        Public Property ButtonRectangleVisible As Boolean
            Get
                Return _rectangle.Available
            End Get
            Set(value As Boolean)
                _rectangle.Visible = value
            End Set
        End Property
        Public Property ButtonRedoVisible As Boolean
        Public Property ButtonSelectAllVisible As Boolean
        Public Property ButtonSelectVisible As Boolean
            Get
                Return _select.Available
            End Get
            Set(value As Boolean)
                _select.Visible = value
            End Set
        End Property
        Public Property ButtonTextVisible As Boolean
        Public Property ButtonUndoVisible As Boolean
    End Class
End Namespace
