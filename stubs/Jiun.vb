' Stand-in for the Jiun LayerControl library (commercial, not to be had here). taldalor's LayerControl
' sits only in containers that the designer hides: this plain stand-in holds its layers and lets that
' code run. Only the members that taldalor calls.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace Jiun.Drawing.Imaging
    Public Class BrightnessFilter
        Public Property Brightness As Integer
        Public Sub New(brightness As Integer)
            Me.Brightness = brightness
        End Sub
    End Class
End Namespace

Namespace Jiun.Windows.Forms
    <Flags>
    Public Enum LayerMouseDrag
        None = 0
        Move = 1
        LockMove = 2
        Negative = 4
        DragLayerX = 8
        DragLayerY = 16
        MoveLayer = 32
        MoveX = 64
        MoveY = 128
        ResizeLeft = 256
        ResizeTop = 512
        SizeTopLeftIn = 1024
    End Enum
    Public Enum LayerControlMouseOperation
        SelectLayer
        CreateLayer
    End Enum
    Public Enum ContainsMode
        Bounds
    End Enum
    Public Enum LayerMouseDownUp
        MouseupSelect
    End Enum
    Public Enum DragType
        None
        DragLayerX
    End Enum
    Public Enum BrightnessProperty
        ContrastAndBrightness
    End Enum

    Public Interface ITextLayer
        Property Text As String
        Property Font As Font
        Property StringFormat As StringFormat
    End Interface
    Public Interface IBitmapLayer
        Property ContainsMode As ContainsMode
    End Interface
    Public Interface IPolygonLayer
    End Interface
    Public Interface IVectorTwoPointsLayer
        ReadOnly Property StartPoint As Point
        ReadOnly Property EndPoint As Point
    End Interface

    Public Class Layer
        Public Event MouseMove As MouseEventHandler
        Public Event MouseClick As MouseEventHandler
        Public Property Name As String
        Public Property Size As Size
        Public Property Location As Point
        Public Property Angle As Single
        Public Property Selected As Boolean
        Public Property Visible As Boolean = True
        Public Property Enabled As Boolean = True
        Public Property SmoothingMode As SmoothingMode
        ''' <summary>
        ''' Filters and FilterOperations are only kept in this stub, and no layer is drawn, so a
        ''' brightness setting changes nothing on screen, unlike the library, where a layer's
        ''' filters change how it is drawn.
        ''' </summary>
        Public ReadOnly Property Filters As New List(Of Jiun.Drawing.Imaging.BrightnessFilter)
        Public ReadOnly Property FilterOperations As New List(Of DragOperation)
        Public ReadOnly Property ClientRectangle As Rectangle
            Get
                Return New Rectangle(Location, Size)
            End Get
        End Property
    End Class

    Public Class ImageLayer
        Inherits Layer
        Implements IBitmapLayer
        Public ReadOnly Property Image As Image
        Public Property ContainsMode As ContainsMode Implements IBitmapLayer.ContainsMode
        Public Sub New(location As Point, image As Image)
            Me.Location = location
            Me.Image = image
            Size = image.Size
        End Sub
    End Class

    Public Class TextLayer
        Inherits Layer
        Implements ITextLayer
        Public Property Text As String Implements ITextLayer.Text
        Public Property Font As Font Implements ITextLayer.Font
        Public Property StringFormat As StringFormat Implements ITextLayer.StringFormat
        Public Property FillBrush As Brush
        Public Sub New(location As Point, size As Size, font As Font, pen As Pen, brush As Brush, text As String, format As StringFormat)
            Me.Location = location
            Me.Size = size
            Me.Font = font
            FillBrush = brush
            Me.Text = text
            StringFormat = format
        End Sub
    End Class

    Public Class ArrowLayer
        Inherits Layer
        Implements IVectorTwoPointsLayer
        ''' <summary>
        ''' No code sets these points in this stub, so both stay at (0, 0) and GetPath gives a line
        ''' of no length, unlike the library, where they are the ends of the arrow.
        ''' </summary>
        Public ReadOnly Property StartPoint As Point Implements IVectorTwoPointsLayer.StartPoint
        Public ReadOnly Property EndPoint As Point Implements IVectorTwoPointsLayer.EndPoint
        Public Function GetPath() As GraphicsPath
            Dim path As New GraphicsPath
            path.AddLine(StartPoint, EndPoint)
            Return path
        End Function
    End Class

    Public Class EllipseLayer
        Inherits Layer
    End Class

    Public Class LayerEventArgs
        Inherits EventArgs
        Public ReadOnly Property Layer As Layer
        Public Sub New(layer As Layer)
            Me.Layer = layer
        End Sub
    End Class

    Public Class DragOperation
    End Class

    Public Class BrightnessDragOperation
        Inherits DragOperation
        Private ReadOnly _properties As New Dictionary(Of String, BrightnessProperty)
        Public ReadOnly Property Filter As Jiun.Drawing.Imaging.BrightnessFilter
        Public Sub New(filter As Jiun.Drawing.Imaging.BrightnessFilter)
            Me.Filter = filter
        End Sub
        Public Property DragChangeProperty(button As MouseButtons, type As DragType) As BrightnessProperty
            Get
                Return _properties(button & "," & type)
            End Get
            Set(value As BrightnessProperty)
                _properties(button & "," & type) = value
            End Set
        End Property
    End Class

    Public Class LayerButtonOperation
        Public Property DownOperation As LayerMouseDownUp
        Public Property DragXOperation As LayerMouseDrag
        Public Property DragYOperation As LayerMouseDrag
    End Class
    Public Class LayerOperationSet
        Private ReadOnly _buttons As New Dictionary(Of MouseButtons, LayerButtonOperation)
        Public ReadOnly Property Buttons(button As MouseButtons) As LayerButtonOperation
            Get
                If Not _buttons.ContainsKey(button) Then _buttons(button) = New LayerButtonOperation
                Return _buttons(button)
            End Get
        End Property
    End Class
    Public Class LayerControlButtonOperation
        Public Property Operation As LayerControlMouseOperation
    End Class
    Public Class LayerControlOperationSet
        Private ReadOnly _buttons As New Dictionary(Of MouseButtons, LayerControlButtonOperation)
        Default Public ReadOnly Property Item(button As MouseButtons) As LayerControlButtonOperation
            Get
                Return Buttons(button)
            End Get
        End Property
        Public ReadOnly Property Buttons(button As MouseButtons) As LayerControlButtonOperation
            Get
                If Not _buttons.ContainsKey(button) Then _buttons(button) = New LayerControlButtonOperation
                Return _buttons(button)
            End Get
        End Property
    End Class
    Public Class MouseOperations
        Public ReadOnly Property LayerOperation As New LayerOperationSet
        Public ReadOnly Property LayerControlOperation As New LayerControlOperationSet
    End Class
    Public Class CreateLayerDesigner
        Public Property MouseConstrained As Boolean
    End Class

    Public Class LayerItems
        Inherits Collection(Of Layer)
        Public Sub IndexChange(oldIndex As Integer, newIndex As Integer)
            Dim item = Me(oldIndex)
            RemoveAt(oldIndex)
            Insert(newIndex, item)
        End Sub
    End Class

    Public Class LayerRoot
        Public ReadOnly Property Items As New LayerItems
        Public Sub UnSelect()
            For Each item In Items
                item.Selected = False
            Next
        End Sub
        Public Sub SelectedLayerRemove()
            For Each item In Items.Where(Function(x) x.Selected).ToList()
                Items.Remove(item)
            Next
        End Sub
    End Class

    ''' <summary>Holds the page's layers; draws its background only.</summary>
    Public Class LayerControl
        Inherits Control
        ''' <summary>
        ''' This stub has no mouse handling: it never raises LayerCreated and reads nothing of
        ''' MouseOperations or CreateLayerDesigner, so no layer is created, selected or moved with
        ''' the mouse, which the library does as these settings ask.
        ''' </summary>
        Public Event LayerCreated(sender As Object, e As LayerEventArgs)
        Public ReadOnly Property Layer As New LayerRoot
        Public Property MouseOperations As New MouseOperations
        Public Property CreateLayerDesigner As CreateLayerDesigner
        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub
        Public ReadOnly Property SelectedLayer As Layer()
            Get
                Return Layer.Items.Where(Function(x) x.Selected).ToArray()
            End Get
        End Property
        Public Sub SelectedLayerRemove()
            Layer.SelectedLayerRemove()
        End Sub
    End Class
End Namespace
