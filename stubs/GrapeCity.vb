' Stand-in for the GrapeCity PlusPak / InputMan / BarCode controls (commercial, not to be had here).
' Only the members that taldalor calls; each control derives from the WinForms control nearest to it.
Imports System.ComponentModel

Namespace GrapeCity.Win.Buttons
    ''' <summary>A button that shows its images: NormalImage (or DefaultImage), PressedImage while held down.</summary>
    Public Class GcShapeButton
        Inherits Button
        Private _normal, _default, _pressed As Image
        Public Property DefaultImage As Image
            Get
                Return _default
            End Get
            Set(value As Image)
                _default = value
                If _normal Is Nothing Then Image = value
            End Set
        End Property
        Public Property NormalImage As Image
            Get
                Return _normal
            End Get
            Set(value As Image)
                _normal = value
                If value IsNot Nothing Then Image = value
            End Set
        End Property
        Public Property PressedImage As Image
            Get
                Return _pressed
            End Get
            Set(value As Image)
                _pressed = value
            End Set
        End Property
        Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
            If _pressed IsNot Nothing Then Image = _pressed
            MyBase.OnMouseDown(mevent)
        End Sub
        Protected Overrides Sub OnMouseUp(mevent As MouseEventArgs)
            If _pressed IsNot Nothing Then Image = If(_normal, _default)
            MyBase.OnMouseUp(mevent)
        End Sub
    End Class

    Public Class CheckMark
        Public Property CheckedHoverImage As Image
        Public Property CheckedNormalImage As Image
        Public Property CheckedPressedImage As Image
        Public Property UncheckedHoverImage As Image
        Public Property UncheckedNormalImage As Image
        Public Property UncheckedPressedImage As Image
    End Class

    Public Class GcRadioButton
        Inherits RadioButton
        Public ReadOnly Property CheckMark As New CheckMark
        Public Property CheckMarkSize As Size
    End Class
End Namespace

Namespace GrapeCity.Win.Common
    Public Class SideButtonBase
    End Class
    Public Class DropDownButton
        Inherits SideButtonBase
        Public Property Name As String
    End Class
    Public Class SideButtonCollection
        Inherits List(Of SideButtonBase)
    End Class
    Public Class Margins
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
        End Sub
    End Class
    Public Enum EllipsisMode
        None
    End Enum
    Public Enum ImageAlign
        MiddleLeft
    End Enum
    Public Enum TextEffect
        None
    End Enum
    Public Enum TextHAlign
        Left
    End Enum
    Public Enum TextVAlign
        Top
    End Enum
    Public Enum TextOrientation
        Rotate90CounterClockwise
    End Enum
    Public Enum TextWrapMode
        None
    End Enum
End Namespace

Namespace GrapeCity.Win.Containers
    Public Enum TabAppearance
        FlatButtons
        LeftRightDividedArrows
    End Enum
    Public Class TabStyle
        ''' <summary>
        ''' Every argument, the margins included, is dropped. A tab style set on a GcTabControl
        ''' therefore changes nothing in how its tabs look, whereas the library's tab style sets
        ''' their colours, alignment and size.
        ''' </summary>
        Public Sub New(foreColor As Color, backColor As Color, a3 As Object, effect As Common.TextEffect,
                       hAlign As Common.TextHAlign, vAlign As Common.TextVAlign, imageAlign As Common.ImageAlign,
                       wrap As Common.TextWrapMode, ellipsis As Common.EllipsisMode, a10 As Object, a11 As Object,
                       margins As Common.Margins, size As Size)
        End Sub
    End Class
    Public Class MenuIcon
        Public Property NormalImage As Image
    End Class
    Public Class CommandIconList
        Public Property IconSize As Size
        Public ReadOnly Property MenuIcon As New MenuIcon
    End Class

    Public Class GcTabControl
        Inherits TabControl
        ''' <summary>
        ''' Appearance, Flat, ShowFocus, TabStyle and TextOrientation are only stored, so the tabs
        ''' are drawn as a plain TabControl draws them. The library's control draws its tabs by
        ''' these settings.
        ''' </summary>
        Public Shadows Property Appearance As TabAppearance
        Public ReadOnly Property CommandIconList As New CommandIconList
        Public Property Flat As Boolean
        Public Property ShowFocus As Boolean
        Public Property TabStyle As TabStyle
        Public Property TextOrientation As Common.TextOrientation
    End Class

    Public Class GcTabPage
        Inherits TabPage
    End Class
End Namespace

Namespace GrapeCity.Win.Pickers
    Public Enum DropDownStyle
        DropDownList
    End Enum
    Public Enum FilterFontTypes
        TrueType
    End Enum
    Public Enum FontCharSet
        ShiftJis
    End Enum
    Public Class CharSetCollection
        Public Sub New(charSets As FontCharSet())
        End Sub
    End Class
    Public Class FontItemFilter
        Public Property CharSets As CharSetCollection
        Public Property FontTypes As FilterFontTypes
    End Class

    ''' <summary>A font-name list: Text is the chosen family's name.</summary>
    Public Class GcFontPicker
        Inherits ComboBox
        Implements ISupportInitialize
        Public Event SelectedFontChanged(sender As Object, e As EventArgs)
        Public Shadows Property DropDownStyle As DropDownStyle
        ''' <summary>
        ''' ItemFilter is kept but never applied, so the list holds every installed family. The
        ''' library's picker lists only the fonts that pass the filter.
        ''' </summary>
        Public ReadOnly Property ItemFilter As New FontItemFilter
        Public ReadOnly Property SideButtons As New Common.SideButtonCollection
        Public Sub New()
            For Each family In FontFamily.Families
                Items.Add(family.Name)
            Next
        End Sub
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            RaiseEvent SelectedFontChanged(Me, e)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>A colour box: shows SelectedColor; a click opens the colour dialog.</summary>
    Public Class GcColorPicker
        Inherits Control
        Implements ISupportInitialize
        Public Event SelectedColorChanged(sender As Object, e As EventArgs)
        Public Property DropDownStyle As DropDownStyle
        Public Property ShowMoreColors As Boolean
        Public Property ShowRecentlyUsedColors As Boolean
        Public Property ShowThemeColors As Boolean
        Public Property ShowToolTips As Boolean
        Public Property StandardColors As Color()
        Public Property StandardColorsText As String
        Public ReadOnly Property SideButtons As New Common.SideButtonCollection
        Public Property SelectedColor As Color
            Get
                Return BackColor
            End Get
            Set(value As Color)
                BackColor = value
                RaiseEvent SelectedColorChanged(Me, EventArgs.Empty)
            End Set
        End Property
        ''' <summary>
        ''' A click opens the system colour dialog, and the Show… properties and StandardColors are
        ''' stored but unused. The library's picker opens its own drop-down palette built from them.
        ''' </summary>
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Using dialog As New ColorDialog With {.Color = SelectedColor}
                If dialog.ShowDialog() = DialogResult.OK Then SelectedColor = dialog.Color
            End Using
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace GrapeCity.Win.BarCode.ValueType
    Public Class BarSize
    End Class
    Public Enum BarType
        QRCode
    End Enum
End Namespace

Namespace GrapeCity.Win.BarCode.Options
    Public Class QRCode
    End Class
End Namespace

Namespace GrapeCity.Win.BarCode
    Public Class GcBarCode
        Inherits Control
        Public Property BarSize As ValueType.BarSize
        Public Property QRCode As Options.QRCode
        ''' <summary>
        ''' Type, BarSize and QRCode are stored but unused. The control paints nothing, and
        ''' CreateMetafile always makes a QR code, where the library's control draws the code of
        ''' Type.
        ''' </summary>
        Public Property Type As ValueType.BarType
        Public Property Value As String
        ''' <summary>
        ''' The QR code of Value, about size pixels wide. Mono can't write a metafile: the image is a PNG,
        ''' so that Image.Save with ImageFormat.Wmf falls back to writing a PNG, which New Bitmap reads.
        ''' </summary>
        Public Function CreateMetafile(size As Integer) As Image
            Dim code = QRCoder.QRCodeGenerator.GenerateQrCode(Value, QRCoder.QRCodeGenerator.ECCLevel.M)
            Dim png = New QRCoder.PngByteQRCode(code).GetGraphic(Math.Max(1, size \ code.ModuleMatrix.Count))
            Return Image.FromStream(New IO.MemoryStream(png))
        End Function
    End Class
End Namespace
