' Stand-in for the ImageKit7 ActiveX controls (AxImageKit, AxImageKitThumb and their IMAGEKIT7Lib /
' IMAGEKIT7THUMBLib constants; commercial COM controls, not to be had here). Only the members that
' taldalor calls.
Imports System.ComponentModel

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
        Public index As Integer
    End Class
    Public Class _IImageKitEvents_MouseMoveImageEvent
    End Class
    Public Class _IImageKitEvents_MouseUpEvent
    End Class
    Public Class _IImageKitEvents_StartDispImageEvent
    End Class

    Public Class AxFile
        Public Property FileName As String
        Public Property FilePath As String
        Public Property FileExt As String
        Public Property JpegQuality As Short
        Public Property PalRed As Integer
        Public Property PalGreen As Integer
        Public Property PalBlue As Integer
        Public Property Transparent As Boolean
        Public ReadOnly Property FileBitCount As Integer
        Public Sub LoadFile(Optional mode As IMAGEKIT7Lib.LoadFileConstants = IMAGEKIT7Lib.LoadFileConstants.LOAD_FILE_NORMAL)
        End Sub
        Public Sub SaveFile(Optional format As IMAGEKIT7Lib.SaveFileConstants = 0, Optional options As Integer = 0)
        End Sub
        Public Function OpenFileDialog() As Boolean
            Return False
        End Function
        Public Function SaveFileDialog() As Boolean
            Return False
        End Function
        Public Sub GetImageFileType()
        End Sub
    End Class

    Public Class AxEffect
        Public Property InOut As IMAGEKIT7Lib.InOutSelectModeConstants
        Public Property SelectMode As IMAGEKIT7Lib.AreaSelectModeConstants
        Public Property RectLeft As Integer
        Public Property RectTop As Integer
        Public Property RectRight As Integer
        Public Property RectBottom As Integer
        Public Sub Resize(width As Integer, height As Integer, Optional keepRatio As Boolean = False)
        End Sub
        Public Sub Rotation(angle As Integer, Optional a As Boolean = False, Optional b As Boolean = False, Optional c As Boolean = False,
                            Optional red As Short = 0, Optional green As Short = 0, Optional blue As Short = 0, Optional d As Boolean = False)
        End Sub
        Public Function RGBLevel(ByRef x As Integer, ByRef y As Integer, count As Short, red As Short, green As Short, blue As Short) As Boolean
            Return False
        End Function
        Public Function Blur(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Return False
        End Function
        Public Function Sharp(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Return False
        End Function
        Public Function Chroma(ByRef x As Integer, ByRef y As Integer, count As Short, level As Short) As Boolean
            Return False
        End Function
        Public Function SelectImage(ByRef x As Integer, ByRef y As Integer, count As Integer, red As Integer, green As Integer, blue As Integer) As Boolean
            Return False
        End Function
        Public Function CutRectImage() As Boolean
            Return False
        End Function
        Public Function LayerImage(source As Integer, layer As Integer, a As Short, b As Boolean, c As Short, d As Short, e As Short,
                                   f As Short, g As Short, h As Short, x As Integer, y As Integer, i As Boolean) As Boolean
            Return False
        End Function
    End Class

    Public Class AxLayer
        Public Property ImageHandle As Integer
        Public Property StartX As Integer
        Public Property StartY As Integer
        Public Property ShowInDisp As Boolean
        Public Property TransRed As Short
        Public Property TransGreen As Short
        Public Property TransBlue As Short
    End Class

    Public Class AxImageKit
        Inherits Control
        Implements ISupportInitialize
        Public Event MouseDownSelectLayerImage(sender As Object, e As _IImageKitEvents_MouseDownSelectLayerImageEvent)
        Public Event MouseMoveImage(sender As Object, e As _IImageKitEvents_MouseMoveImageEvent)
        Public Event MouseUpEvent(sender As Object, e As _IImageKitEvents_MouseUpEvent)
        Public Event StartDispImage(sender As Object, e As _IImageKitEvents_StartDispImageEvent)
        Public Property OcxState As AxHost.State
        Public ReadOnly Property File As New AxFile
        Public ReadOnly Property Effect As New AxEffect
        Private ReadOnly _layers As New Dictionary(Of Integer, AxLayer)
        Public ReadOnly Property Layer(index As Integer) As AxLayer
            Get
                If Not _layers.ContainsKey(index) Then _layers(index) = New AxLayer
                Return _layers(index)
            End Get
        End Property
        Public ReadOnly Property ImageWidth As Integer
        Public ReadOnly Property ImageHeight As Integer
        Public ReadOnly Property ImageSize As Integer
        Public ReadOnly Property BitCount As Integer
        Public ReadOnly Property Gray As Boolean
        Public ReadOnly Property Xdpi As Integer
        Public ReadOnly Property ImageKind As IMAGEKIT7Lib.ImageKindConstants
        Public Property ImageHandle As Integer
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
        Public Function CopyImage(handle As Integer) As Integer
            Return 0
        End Function
        Public Sub FreeMemory(handle As Integer)
        End Sub
        Public Function GetImageType() As Boolean
            Return False
        End Function
        Public Sub Display(Optional mode As IMAGEKIT7Lib.DispModeConstants = IMAGEKIT7Lib.DispModeConstants.DISP_MODE_NORMAL)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace AxIMAGEKIT7THUMBLib
    Public Class _IImageKitThumbEvents_SelectFileEvent
        Public pathName As String
        Public fileName As String
        Public imageNumber As Short
    End Class
    Public Class _IImageKitThumbEvents_EndLoadFileEvent
        Public imageNumber As Short
        Public maxImage As Short
    End Class
    Public Class _IImageKitThumbEvents_StartLoadFileEvent
    End Class

    Public Class AxImageKitThumb
        Inherits Control
        Implements ISupportInitialize
        Public Event SelectFile(sender As Object, e As _IImageKitThumbEvents_SelectFileEvent)
        Public Event EndLoadFile(sender As Object, e As _IImageKitThumbEvents_EndLoadFileEvent)
        Public Event StartLoadFile(sender As Object, e As _IImageKitThumbEvents_StartLoadFileEvent)
        Public Event DblClick(sender As Object, e As EventArgs)
        Public Property OcxState As AxHost.State
        Public Property FilePath As String
        Public Property ThumbnailFile As String = ""
        Public Property ColCount As Short
        Public Property RowCount As Short
        Public Property Sort As IMAGEKIT7THUMBLib.SortConstants
        Public Sub Clear()
        End Sub
        Public Sub GetFiles()
        End Sub
        Public Sub Display()
        End Sub
        Public Sub UpdateThumbnailFile()
        End Sub
        Public Sub DeSelectImage(index As Short)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
