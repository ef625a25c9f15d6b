' Stand-in for Newtone ImageKit.NET (ImageKit, Thumbnail, IkToolBar; commercial, not to be had here).
' Only the members that taldalor calls, with System.Drawing: the ImageKit loads, resizes, shows and
' saves one image and holds the objects of an annotation file (<EditObjects>) on it, which the mouse
' selects and moves and the IkToolBar's tools draw, delete, reorder and restyle; the Thumbnail lists
' and shows the images of a folder. The controls draw what they hold plainly.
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
        kindOfEllipse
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
    ''' a text from its top left corner, a line from (Left, Top) to (Right, Bottom), a rectangle or an
    ''' ellipse.
    ''' </summary>
    Friend Class EditObject
        Public Kind As KindOfEdit
        Public Left, Top, Right, Bottom, PenWidth As Integer
        ''' <summary>
        ''' Draw ignores Angle in this stub, so an object keeps its angle in the file but shows
        ''' unturned, unlike ImageKit, which draws it at that angle.
        ''' </summary>
        Public Angle As Single
        Public ImageFileName, Text, FontName As String
        Public FontSize As Single
        Public FontStyle As FontStyle
        Public ForeColor As Color = Color.Black
        Public BackColor As Color = Color.White
        Public Fill As Boolean

        Private Shared ReadOnly Tags As New Dictionary(Of String, KindOfEdit) From {
            {"Image", KindOfEdit.kindOfGraphic}, {"Text", KindOfEdit.kindOfText},
            {"Line", KindOfEdit.kindOfLine}, {"Rectangle", KindOfEdit.kindOfRectangle}, {"Ellipse", KindOfEdit.kindOfEllipse}}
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
                    Case KindOfEdit.kindOfEllipse
                        If Fill Then g.FillEllipse(back, Bounds)
                        g.DrawEllipse(pen, Bounds)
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

    ''' <summary>The objects on the ImageKit's image, their annotation file and the selected ones.</summary>
    Public Class ImageKitEdit
        Private ReadOnly _owner As ImageKit
        Friend ReadOnly Objects As New List(Of EditObject)
        Friend ReadOnly Selection As New List(Of EditObject)
        ''' <summary>With the multi-select tool, a click adds an object to the selection.</summary>
        Friend MultiSelect As Boolean
        Private ReadOnly _undo As New List(Of List(Of EditObject))
        Private ReadOnly _redo As New List(Of List(Of EditObject))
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

        ''' <summary>The object that the SelectedObject members read: the one selected last.</summary>
        Friend Property Selected As EditObject
            Get
                Return Selection.LastOrDefault()
            End Get
            Set(value As EditObject)
                Selection.Clear()
                If value IsNot Nothing Then Selection.Add(value)
            End Set
        End Property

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

        ''' <summary>Also forgets what Undo and Redo could bring back.</summary>
        Public Sub ClearAllObjects()
            Objects.Clear()
            Selected = Nothing
            _undo.Clear()
            _redo.Clear()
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

        ''' <summary>A plain dialog for the pen width, colours and fill of the selected objects.</summary>
        Public Sub ShowPropertyDialog()
            If Selected Is Nothing Then Exit Sub
            Using dialog As New PropertyDialog(Selected)
                If dialog.ShowDialog(_owner.FindForm()) = DialogResult.OK Then
                    SetStyle(Sub(o)
                                 o.PenWidth = CInt(dialog.PenWidthBox.Value)
                                 o.ForeColor = dialog.ForeColorButton.BackColor
                                 o.BackColor = dialog.BackColorButton.BackColor
                                 o.Fill = dialog.FillBox.Checked
                             End Sub)
                End If
            End Using
        End Sub

        ''' <summary>Changes the selected objects other than images, which keep no pen or colours.</summary>
        Friend Sub SetStyle(change As Action(Of EditObject))
            If Selection.Count = 0 Then Exit Sub
            KeepForUndo()
            For Each o In Selection.Where(Function(s) s.Kind <> KindOfEdit.kindOfGraphic)
                change(o)
            Next
            _owner.Invalidate()
        End Sub

        ''' <summary>Keeps the objects as they are before a change that Undo takes back.</summary>
        Friend Sub KeepForUndo()
            _undo.Add(Objects.Select(Function(o) o.Clone()).ToList())
            If UndoMax > 0 AndAlso _undo.Count > UndoMax Then _undo.RemoveAt(0)
            _redo.Clear()
        End Sub

        Public Sub Undo()
            StepBack(_undo, _redo)
        End Sub

        Friend Sub Redo()
            StepBack(_redo, _undo)
        End Sub

        ''' <summary>Puts back the last state of one list and keeps the present one in the other; the same places stay selected.</summary>
        Private Sub StepBack(from As List(Of List(Of EditObject)), keep As List(Of List(Of EditObject)))
            If from.Count = 0 Then Exit Sub
            Dim indexes = Selection.Select(Function(o) Objects.IndexOf(o)).ToList()
            keep.Add(Objects.ToList())
            Objects.Clear()
            Objects.AddRange(from.Last())
            from.RemoveAt(from.Count - 1)
            Selection.Clear()
            Selection.AddRange(indexes.Where(Function(i) i >= 0 AndAlso i < Objects.Count).Select(Function(i) Objects(i)))
            _owner.Invalidate()
        End Sub

        Public Sub DeleteSelectedObjects()
            If Selection.Count = 0 Then Exit Sub
            KeepForUndo()
            Objects.RemoveAll(Function(o) Selection.Contains(o))
            Selection.Clear()
            _owner.Invalidate()
        End Sub

        Friend Sub SelectAll()
            Selection.Clear()
            Selection.AddRange(Objects)
            _owner.Invalidate()
        End Sub

        ''' <summary>
        ''' Moves the selected objects in the drawing order: to the top (forward) or the bottom, or
        ''' one place up or down, past an object that is not selected.
        ''' </summary>
        Friend Sub MoveSelection(forward As Boolean, toEnd As Boolean)
            If Selection.Count = 0 Then Exit Sub
            KeepForUndo()
            If toEnd Then
                Dim moved = Objects.Where(Function(o) Selection.Contains(o)).ToList()
                Objects.RemoveAll(Function(o) Selection.Contains(o))
                Objects.InsertRange(If(forward, Objects.Count, 0), moved)
            Else
                Dim pairs = Enumerable.Range(0, Math.Max(Objects.Count - 1, 0))
                For Each i In If(forward, pairs.Reverse(), pairs)
                    If Selection.Contains(Objects(If(forward, i, i + 1))) AndAlso Not Selection.Contains(Objects(If(forward, i + 1, i))) Then
                        Objects.Reverse(i, 2)
                    End If
                Next
            End If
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
    ''' left click selects the object under the mouse, and a drag moves the selection, or draws a new
    ''' line, rectangle or ellipse when Edit.EditKind asks for one.
    ''' </summary>
    Public Class ImageKit
        Inherits Control
        Private _image As Bitmap
        Private _toolBar As IkToolBar
        Private _drawing As EditObject
        Private _drawFrom, _moveFrom As Point?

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
        ''' <summary>
        ''' From BorderColor to TransparentBlue, all but Grid, GridColor and GridSpace are only
        ''' stored in this stub and change neither the drawing nor the mouse, unlike ImageKit, where
        ''' they take effect.
        ''' </summary>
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
        ''' <summary>
        ''' The mode is ignored: this stub always fits the whole image to the control from its top
        ''' left, as ViewScale works it out, whereas ImageKit displays by the mode it is given.
        ''' </summary>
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
                Using pen As New Pen(Color.Blue) With {.DashStyle = DashStyle.Dash}
                    For Each b In Edit.Selection.Select(Function(o) o.Bounds)
                        g.DrawRectangle(pen, b.X * scale - 2, b.Y * scale - 2, b.Width * scale + 4, b.Height * scale + 4)
                    Next
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Edit.EditEnable AndAlso e.Button = MouseButtons.Left AndAlso _image IsNot Nothing Then
                Dim p = ToImage(e.Location)
                ' The topmost object under the mouse, its line widths included. A click on a selected
                ' object keeps the selection, to move it whole; multi-select adds to it.
                Dim hit = Edit.Objects.LastOrDefault(
                    Function(o) Rectangle.Inflate(o.Bounds, o.PenWidth \ 2 + 5, o.PenWidth \ 2 + 5).Contains(p))
                If hit Is Nothing OrElse Not Edit.MultiSelect Then
                    If Not Edit.Selection.Contains(hit) Then Edit.Selected = hit
                ElseIf Not Edit.Selection.Contains(hit) Then
                    Edit.Selection.Add(hit)
                End If
                ' With a drawing tool, a drag from here draws; a click only selects.
                If {KindOfEdit.kindOfLine, KindOfEdit.kindOfRectangle, KindOfEdit.kindOfEllipse}.Contains(Edit.EditKind) Then
                    _drawFrom = p
                ElseIf hit IsNot Nothing Then
                    Edit.KeepForUndo()
                    _moveFrom = p
                End If
                Invalidate()
            End If
            MyBase.OnMouseDown(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            If _drawFrom.HasValue OrElse _moveFrom.HasValue Then
                Dim p = ToImage(e.Location)
                If _drawFrom.HasValue AndAlso _drawing Is Nothing AndAlso p <> _drawFrom.Value Then
                    Edit.KeepForUndo()
                    _drawing = New EditObject With {.Kind = Edit.EditKind, .Left = _drawFrom.Value.X, .Top = _drawFrom.Value.Y,
                        .PenWidth = Edit.PenWidth, .ForeColor = Edit.ForeColor, .BackColor = Edit.BackColor, .Fill = Edit.Fill}
                    Edit.Objects.Add(_drawing)
                    Edit.Selected = _drawing
                End If
                If _drawing IsNot Nothing Then
                    _drawing.Right = p.X
                    _drawing.Bottom = p.Y
                ElseIf _moveFrom.HasValue Then
                    For Each o In Edit.Selection
                        o.Offset(p.X - _moveFrom.Value.X, p.Y - _moveFrom.Value.Y)
                    Next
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
            _drawFrom = Nothing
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
        ''' <summary>
        ''' Button3D, EnableArrowKeys, EnableMouseMoveButton, EnableMouseWheel,
        ''' EnableSelectMultiFiles, ScrollDirection, Sort, SortDate and Style are only stored in
        ''' this stub: it always lays cells out in columns that scroll sideways, selects one file
        ''' with the left button and sorts the unlisted files by name, whereas Thumbnail acts on
        ''' these settings.
        ''' </summary>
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
    ''' The annotation toolbar of TargetImageKit, its tools under short captions: select, multi-select
    ''' and select all; delete, undo and redo; the four drawing-order tools; the property dialog; line,
    ''' rectangle and ellipse, which set the target's Edit.EditKind so that a drag on it draws; fill,
    ''' the two colours and the pen width box, which set the pen of what is drawn next and of the
    ''' selected objects. A tool shows until its Visible property hides it.
    ''' </summary>
    Public Class IkToolBar
        Inherits ToolStrip
        Private ReadOnly _select As New ToolStripButton("選択")
        Private ReadOnly _multiSelect As New ToolStripButton("複数")
        Private ReadOnly _selectAll As New ToolStripButton("全て")
        Private ReadOnly _delete As New ToolStripButton("削除")
        Private ReadOnly _undo As New ToolStripButton("戻す")
        Private ReadOnly _redo As New ToolStripButton("進む")
        Private ReadOnly _moveToFront As New ToolStripButton("最前")
        Private ReadOnly _moveToBack As New ToolStripButton("最後")
        Private ReadOnly _moveForwardOne As New ToolStripButton("前へ")
        Private ReadOnly _moveBackOne As New ToolStripButton("後へ")
        Private ReadOnly _properties As New ToolStripButton("設定")
        Private ReadOnly _line As New ToolStripButton("直線")
        Private ReadOnly _rectangle As New ToolStripButton("四角")
        Private ReadOnly _ellipse As New ToolStripButton("楕円")
        Private ReadOnly _fill As New ToolStripButton("塗り") With {.CheckOnClick = True}
        Private ReadOnly _foreColor As New ToolStripButton("線色")
        Private ReadOnly _backColor As New ToolStripButton("塗色")
        Private ReadOnly _penWidthLabel As New ToolStripLabel()
        Private ReadOnly _penWidth As New NumericUpDown With {.Minimum = 1, .Maximum = 500, .MinimumSize = New Size(52, 0)}
        Private ReadOnly _penWidthBox As ToolStripControlHost
        Private _showingPen As Boolean

        Public Sub New()
            MyBase.New()
            _penWidthBox = New ToolStripControlHost(_penWidth)
            Items.AddRange({_select, _multiSelect, _selectAll, _delete, _undo, _redo, _moveToFront, _moveToBack, _moveForwardOne, _moveBackOne,
                            _properties, _line, _rectangle, _ellipse, _fill, _foreColor, _backColor, _penWidthLabel, _penWidthBox})
            AddHandler _select.Click, Sub() UseTool(KindOfEdit.NoneEdit, False)
            AddHandler _multiSelect.Click, Sub() UseTool(KindOfEdit.NoneEdit, True)
            AddHandler _line.Click, Sub() UseTool(KindOfEdit.kindOfLine, False)
            AddHandler _rectangle.Click, Sub() UseTool(KindOfEdit.kindOfRectangle, False)
            AddHandler _ellipse.Click, Sub() UseTool(KindOfEdit.kindOfEllipse, False)
            AddHandler _selectAll.Click, Sub() TargetImageKit?.Edit.SelectAll()
            AddHandler _delete.Click, Sub() TargetImageKit?.Edit.DeleteSelectedObjects()
            AddHandler _undo.Click, Sub() TargetImageKit?.Edit.Undo()
            AddHandler _redo.Click, Sub() TargetImageKit?.Edit.Redo()
            AddHandler _moveToFront.Click, Sub() TargetImageKit?.Edit.MoveSelection(True, True)
            AddHandler _moveToBack.Click, Sub() TargetImageKit?.Edit.MoveSelection(False, True)
            AddHandler _moveForwardOne.Click, Sub() TargetImageKit?.Edit.MoveSelection(True, False)
            AddHandler _moveBackOne.Click, Sub() TargetImageKit?.Edit.MoveSelection(False, False)
            AddHandler _properties.Click, Sub() TargetImageKit?.Edit.ShowPropertyDialog()
            AddHandler _foreColor.Click, Sub() PickColor(True)
            AddHandler _backColor.Click, Sub() PickColor(False)
            AddHandler _fill.Click, Sub() SetPen(Sub(edit) edit.Fill = _fill.Checked, Sub(o) o.Fill = _fill.Checked)
            AddHandler _penWidth.ValueChanged, Sub()
                                                   If Not _showingPen Then SetPen(Sub(edit) edit.PenWidth = CInt(_penWidth.Value), Sub(o) o.PenWidth = CInt(_penWidth.Value))
                                               End Sub
        End Sub

        Private Sub UseTool(kind As KindOfEdit, multiSelect As Boolean)
            If TargetImageKit Is Nothing Then Exit Sub
            TargetImageKit.Edit.EditKind = kind
            TargetImageKit.Edit.MultiSelect = multiSelect
        End Sub

        ''' <summary>Sets the target's pen for what is drawn next, and that of its selected objects.</summary>
        Private Sub SetPen(pen As Action(Of ImageKitEdit), change As Action(Of EditObject))
            If TargetImageKit Is Nothing Then Exit Sub
            pen(TargetImageKit.Edit)
            TargetImageKit.Edit.SetStyle(change)
        End Sub

        Private Sub PickColor(fore As Boolean)
            If TargetImageKit Is Nothing Then Exit Sub
            Using dialog As New ColorDialog With {.Color = If(fore, TargetImageKit.Edit.ForeColor, TargetImageKit.Edit.BackColor)}
                If dialog.ShowDialog(FindForm()) <> DialogResult.OK Then Exit Sub
                If fore Then
                    SetPen(Sub(edit) edit.ForeColor = dialog.Color, Sub(o) o.ForeColor = dialog.Color)
                Else
                    SetPen(Sub(edit) edit.BackColor = dialog.Color, Sub(o) o.BackColor = dialog.Color)
                End If
            End Using
        End Sub

        ''' <summary>The pen width box and the fill button show the target's pen when the toolbar shows.</summary>
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            If TargetImageKit IsNot Nothing Then
                _showingPen = True
                _penWidth.Value = Math.Min(Math.Max(TargetImageKit.Edit.PenWidth, _penWidth.Minimum), _penWidth.Maximum)
                _fill.Checked = TargetImageKit.Edit.Fill
                _showingPen = False
            End If
            MyBase.OnVisibleChanged(e)
        End Sub

        Public Property AnnotationFileExtension As String
        Public Property AnnotationFilePath As String
        Public Property ButtonSize As ToolBarButtonSize
        Public Property PenWidthLabelText As String
            Get
                Return _penWidthLabel.Text
            End Get
            Set(value As String)
                _penWidthLabel.Text = value
            End Set
        End Property
        Public Property SettingsForEachImageKit As Boolean
        Public Property TargetImageKit As ImageKit
        Public Property PenWidthBoxVisible As Boolean
            Get
                Return _penWidthBox.Available
            End Get
            Set(value As Boolean)
                _penWidthLabel.Visible = value
                _penWidthBox.Visible = value
            End Set
        End Property
        ''' <summary>
        ''' No button stands behind ButtonAnnotationFileGroupVisible, ButtonClearAllVisible,
        ''' ButtonCopyVisible, ButtonEmbedVisible, ButtonFileGroupVisible, ButtonFontVisible,
        ''' ButtonImageVisible, ButtonPasteVisible, ButtonPenVisible, ButtonPolygonVisible,
        ''' ButtonPolylineVisible or ButtonTextVisible in this stub: each only holds its value,
        ''' where in ImageKit it shows or hides a tool of the toolbar.
        ''' </summary>
        Public Property ButtonAnnotationFileGroupVisible As Boolean
        Public Property ButtonBackColorVisible As Boolean
            Get
                Return _backColor.Available
            End Get
            Set(value As Boolean)
                _backColor.Visible = value
            End Set
        End Property
        Public Property ButtonClearAllVisible As Boolean
        Public Property ButtonCopyVisible As Boolean
        Public Property ButtonDeleteVisible As Boolean
            Get
                Return _delete.Available
            End Get
            Set(value As Boolean)
                _delete.Visible = value
            End Set
        End Property
        Public Property ButtonEllipseVisible As Boolean
            Get
                Return _ellipse.Available
            End Get
            Set(value As Boolean)
                _ellipse.Visible = value
            End Set
        End Property
        Public Property ButtonEmbedVisible As Boolean
        Public Property ButtonFileGroupVisible As Boolean
        Public Property ButtonFillVisible As Boolean
            Get
                Return _fill.Available
            End Get
            Set(value As Boolean)
                _fill.Visible = value
            End Set
        End Property
        Public Property ButtonFontVisible As Boolean
        Public Property ButtonForeColorVisible As Boolean
            Get
                Return _foreColor.Available
            End Get
            Set(value As Boolean)
                _foreColor.Visible = value
            End Set
        End Property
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
            Get
                Return _moveBackOne.Available
            End Get
            Set(value As Boolean)
                _moveBackOne.Visible = value
            End Set
        End Property
        Public Property ButtonMoveForwardOneVisible As Boolean
            Get
                Return _moveForwardOne.Available
            End Get
            Set(value As Boolean)
                _moveForwardOne.Visible = value
            End Set
        End Property
        Public Property ButtonMoveToBackVisible As Boolean
            Get
                Return _moveToBack.Available
            End Get
            Set(value As Boolean)
                _moveToBack.Visible = value
            End Set
        End Property
        Public Property ButtonMoveToFrontVisible As Boolean
            Get
                Return _moveToFront.Available
            End Get
            Set(value As Boolean)
                _moveToFront.Visible = value
            End Set
        End Property
        Public Property ButtonMultiSelectVisible As Boolean
            Get
                Return _multiSelect.Available
            End Get
            Set(value As Boolean)
                _multiSelect.Visible = value
            End Set
        End Property
        Public Property ButtonPasteVisible As Boolean
        Public Property ButtonPenVisible As Boolean
        Public Property ButtonPolygonVisible As Boolean
        Public Property ButtonPolylineVisible As Boolean
        Public Property ButtonPropertiesVisible As Boolean
            Get
                Return _properties.Available
            End Get
            Set(value As Boolean)
                _properties.Visible = value
            End Set
        End Property
        Public Property ButtonRectangleVisible As Boolean
            Get
                Return _rectangle.Available
            End Get
            Set(value As Boolean)
                _rectangle.Visible = value
            End Set
        End Property
        Public Property ButtonRedoVisible As Boolean
            Get
                Return _redo.Available
            End Get
            Set(value As Boolean)
                _redo.Visible = value
            End Set
        End Property
        Public Property ButtonSelectAllVisible As Boolean
            Get
                Return _selectAll.Available
            End Get
            Set(value As Boolean)
                _selectAll.Visible = value
            End Set
        End Property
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
            Get
                Return _undo.Available
            End Get
            Set(value As Boolean)
                _undo.Visible = value
            End Set
        End Property
    End Class

    ''' <summary>The pen width, colours and fill of the selected object, for ImageKitEdit.ShowPropertyDialog.</summary>
    Friend Class PropertyDialog
        Inherits Form
        Friend ReadOnly PenWidthBox As New NumericUpDown With {.Minimum = 1, .Maximum = 500, .Location = New Point(100, 12)}
        Friend ReadOnly ForeColorButton As New Button With {.Location = New Point(100, 44), .FlatStyle = FlatStyle.Flat}
        Friend ReadOnly BackColorButton As New Button With {.Location = New Point(100, 76), .FlatStyle = FlatStyle.Flat}
        Friend ReadOnly FillBox As New CheckBox With {.Text = "塗りつぶし", .Location = New Point(12, 108), .AutoSize = True}

        Public Sub New(o As EditObject)
            Text = "プロパティ"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(240, 176)
            PenWidthBox.Value = Math.Min(Math.Max(o.PenWidth, PenWidthBox.Minimum), PenWidthBox.Maximum)
            ForeColorButton.BackColor = o.ForeColor
            BackColorButton.BackColor = o.BackColor
            FillBox.Checked = o.Fill
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(12, 140)}
            Dim cancel As New Button With {.Text = "キャンセル", .DialogResult = DialogResult.Cancel, .Location = New Point(100, 140)}
            AcceptButton = ok
            CancelButton = cancel
            Controls.AddRange({New Label With {.Text = "ペン太さ", .Location = New Point(12, 14), .AutoSize = True}, PenWidthBox,
                               New Label With {.Text = "線の色", .Location = New Point(12, 48), .AutoSize = True}, ForeColorButton,
                               New Label With {.Text = "塗りの色", .Location = New Point(12, 80), .AutoSize = True}, BackColorButton, FillBox, ok, cancel})
            For Each button In {ForeColorButton, BackColorButton}
                AddHandler button.Click, Sub()
                                             Using dialog As New ColorDialog With {.Color = button.BackColor}
                                                 If dialog.ShowDialog(Me) = DialogResult.OK Then button.BackColor = dialog.Color
                                             End Using
                                         End Sub
            Next
        End Sub
    End Class
End Namespace
