' Declares the controls and components of a Windows Forms window as fields of one part of the
' partial class Form1, plus a few private fields for image, cursor and state data. Each control
' field is declared WithEvents, so any method in the class whose Handles clause names that field
' is attached to the field's events. It is also reattached whenever the field is assigned a new
' instance. The controls mix standard Windows Forms types with GrapeCity shape buttons and tab
' pages and an ImageKit toolbar.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can bind to it; it only holds an IContainer
    ''' reference.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets a handler with a Handles clause on this document receive its printing
    ''' events, such as PrintPage.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Paired with PrintDocument1 only if its Document property is set to it; the declaration alone
    ''' does not link them.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Despite its name, this field holds a ContextMenuStrip, a shortcut menu shown on demand, not
    ''' a main MenuStrip docked to the form.
    ''' </summary>
    Friend WithEvents MenuStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Test2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Glist, Tlist and Ulist are separate ListBox instances; nothing in these declarations ties
    ''' their contents together.
    ''' </summary>
    Friend WithEvents Glist As System.Windows.Forms.ListBox
    Friend WithEvents Tlist As System.Windows.Forms.ListBox
    Friend WithEvents Ulist As System.Windows.Forms.ListBox
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' The GSBP fields cover every number from 1 to 26 with no gap, but they are declared out of
    ''' numeric order. The declaration order therefore says nothing about on-screen layout or tab
    ''' order.
    ''' </summary>
    Friend WithEvents GSBP1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton15 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton14 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP20 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP9 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP24 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP13 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP23 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP12 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP14 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP11 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP22 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP21 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP17 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP10 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP8 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP25 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP19 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP16 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP18 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP15 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GSBP26 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton19 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents IkToolBar2 As Newtone.ImageKit.Win.IkToolBar
    Friend WithEvents GcShapeButton21 As GrapeCity.Win.Buttons.GcShapeButton
    ''' <summary>
    ''' The short type names here resolve only through the project's imports of
    ''' System.Windows.Forms; they are the same types as the fully qualified ones above.
    ''' </summary>
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents ComboBox3 As ComboBox
    ''' <summary>
    ''' The TopRight and TopLeft buttons use only the numbers 5 to 8 on each side.
    ''' </summary>
    Friend WithEvents TopRightButton8 As Button
    Friend WithEvents TopRightButton6 As Button
    Friend WithEvents TopRightButton7 As Button
    Friend WithEvents TopRightButton5 As Button
    Friend WithEvents TopLeftButton8 As Button
    Friend WithEvents TopLeftButton6 As Button
    Friend WithEvents TopLeftButton7 As Button
    Friend WithEvents TopLeftButton5 As Button
    Friend WithEvents Label49 As Label
    Friend WithEvents GcTabPage8 As GrapeCity.Win.Containers.GcTabPage
    Friend WithEvents Label21 As Label
    Friend WithEvents Label39 As Label
    Friend WithEvents ComboBox7 As ComboBox
    Friend WithEvents Label55 As Label
    ''' <summary>
    ''' A ToolStripMenuItem like the two Test items, so its Click events can be bound with Handles
    ''' utool33.Click.
    ''' </summary>
    Friend WithEvents utool33 As ToolStripMenuItem
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label56 As Label
    Friend WithEvents Label58 As Label

    ''' <summary>
    ''' Private and not WithEvents, so no Handles clause can attach to it; it is Nothing until
    ''' assigned.
    ''' </summary>
    Private _ImageCursor As System.Windows.Forms.Cursor
    Private _BackImage As System.Drawing.Image
    ''' <summary>
    ''' Holds a Jiun Layer instance; it stays Nothing until code assigns one, so any use must allow
    ''' for that.
    ''' </summary>
    Private _HoverLayer As Jiun.Windows.Forms.Layer
    ''' <summary>
    ''' Boolean field, so it starts False until set.
    ''' </summary>
    Private _Writing As Boolean
    ''' <summary>
    ''' Integer field, so it starts at 0 until set.
    ''' </summary>
    Private gImageNumber As Integer
End Class
