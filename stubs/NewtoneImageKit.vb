' Stand-in for Newtone ImageKit.NET (ImageKit, Thumbnail, IkToolBar; commercial, not to be had here).
' Only the members that taldalor calls: the image it holds is loaded, resized, shown and saved with
' System.Drawing.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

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
    Public Enum KindOfEdit
        NoneEdit
        CANNOTEDIT = NoneEdit
        ikText
        kindOfText = ikText
        kindOfGraphic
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
        Public Sub LoadImageFromFile(Optional type As LoadFileType = LoadFileType.DefaultLoad)
            Using loaded As Image = Image.FromFile(LocalPath(FileName))
                _owner.SetImage(New Bitmap(loaded))
            End Using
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

    Public Class ImageKitEdit
        Public Property AnnotationFileName As String
        Public Property AspectRatio As Boolean
        Public Property EditEnable As Boolean
        Public Property EditKind As KindOfEdit
        Public Property Fill As Boolean
        Public Property FontSize As Single
        Public Property UndoMax As Integer
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public Property PenWidth As Integer
        Public ReadOnly Property NumberOfObjects As Integer
        Public ReadOnly Property SelectedObjectKind As KindOfEdit
        Public ReadOnly Property SelectedObjectText As String
        Public ReadOnly Property SelectedObjectImageFileName As String
        Public ReadOnly Property SelectedObjectDrawPoints As Point()
        Public ReadOnly Property SelectedObjectFontName As String
        Public ReadOnly Property SelectedObjectFontSize As Single
        Public ReadOnly Property SelectedObjectFontBold As Boolean
        Public ReadOnly Property SelectedObjectFontItalic As Boolean
        Public ReadOnly Property SelectedObjectFontStrikeout As Boolean
        Public ReadOnly Property SelectedObjectFontUnderline As Boolean
        Public ReadOnly Property SelectedObjectFill As Boolean
        Public ReadOnly Property SelectedObjectForeColor As Color
        Public ReadOnly Property SelectedObjectBackColor As Color
        Public Sub ClearAllObjects()
        End Sub
        Public Sub LoadAnnotationFile()
        End Sub
        Public Sub SaveAnnotationFile()
        End Sub
        Public Sub DrawEditedObjectsToImage()
        End Sub
        Public Sub SelectObject(index As Integer)
        End Sub
        Public Sub ShowPropertyDialog()
        End Sub
        Public Sub Undo()
        End Sub
        Public Sub SetSelectedObjectText(text As String)
        End Sub
        Public Sub SetSelectedObjectFont(font As Font)
        End Sub
        Public Sub SetSelectedObjectFill(fill As Boolean)
        End Sub
        Public Sub SetSelectedObjectColors(foreColor As Color, backColor As Color)
        End Sub
    End Class

    ''' <summary>Holds one image and shows it fitted to the control.</summary>
    Public Class ImageKit
        Inherits Control
        Private _image As Bitmap
        Public Sub New()
            File = New ImageKitFile(Me)
            Effect = New ImageKitEffect(Me)
            DoubleBuffered = True
        End Sub
        Public ReadOnly Property Edit As New ImageKitEdit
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
        Public Property ToolBar As IkToolBar
        Public Property BorderColor As Color
        Public Property BorderVisible As Boolean
        Public Property DefaultMouseCursor As Cursor
        Public Property DXFBlack As Boolean
        Public Property Grad As LengthUnit
        Public Property GradBackgroundColor As Color
        Public Property GradColor As Color
        Public Property Grid As LengthUnit
        Public Property GridColor As Color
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
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _image Is Nothing Then Exit Sub
            Dim scale = Math.Min(ClientSize.Width / _image.Width, ClientSize.Height / _image.Height)
            e.Graphics.DrawImage(_image, 0, 0, CSng(_image.Width * scale), CSng(_image.Height * scale))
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

    Public Class Thumbnail
        Inherits Control
        Public Event SelectFile(sender As Object, e As ThumbnailEventArgs)
        Public Property AllowDrag As Boolean
        Public Property Button3D As Boolean
        Public Property EnableArrowKeys As Boolean
        Public Property EnableMouseMoveButton As Boolean
        Public Property EnableMouseWheel As Boolean
        Public Property EnableSelectMultiFiles As Boolean
        Public Property ShowFileName As Boolean
        Public Property ColumnNumber As Integer
        Public Property RowNumber As Integer
        Public Property FileExtension As String
        Public Property ScrollDirection As ThumbnailScrollDirection
        Public Property Sort As ThumbnailSort
        Public Property SortDate As ThumbnailSortDate
        Public Property SortOrder As SortOrder
        Public Property Style As ThumbnailStyle
        Public Property FilePath As String
        Public Property ThumbnailFile As String = ""
        Public Sub GetFiles()
        End Sub
        Public Sub Display()
        End Sub
        Public Sub Clear()
        End Sub
        Public Sub UpdateThumbnailFile()
        End Sub
    End Class

    Public Class IkToolBar
        Inherits ToolStrip
        Public Sub New()
            MyBase.New()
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
        Public Property ButtonRedoVisible As Boolean
        Public Property ButtonSelectAllVisible As Boolean
        Public Property ButtonSelectVisible As Boolean
        Public Property ButtonTextVisible As Boolean
        Public Property ButtonUndoVisible As Boolean
    End Class
End Namespace
