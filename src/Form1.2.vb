Imports C1.C1Pdf
Imports System.Drawing.Printing
Imports IMAGEKIT7Lib

Imports GrapeCity.Win.Buttons
Imports AxIMAGEKIT7Lib
Imports Newtone.ImageKit.Win


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim MouseOperations1 As Jiun.Windows.Forms.MouseOperations = New Jiun.Windows.Forms.MouseOperations()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.MenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Test2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.gMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.kakutei = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.glistd = New System.Windows.Forms.ToolStripMenuItem()
        Me.gpre1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.utool33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Glist = New System.Windows.Forms.ListBox()
        Me.Tlist = New System.Windows.Forms.ListBox()
        Me.Ulist = New System.Windows.Forms.ListBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.CheckBox9 = New System.Windows.Forms.CheckBox()
        Me.GcShapeButton21 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton19 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton20 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton18 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton17 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.dsent = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.LayerControl2 = New Jiun.Windows.Forms.LayerControl()
        Me.info6 = New System.Windows.Forms.Label()
        Me.info5 = New System.Windows.Forms.Label()
        Me.info4 = New System.Windows.Forms.Label()
        Me.info3 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.info2 = New System.Windows.Forms.Label()
        Me.info1 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckBox7 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.GcTabControl1 = New GrapeCity.Win.Containers.GcTabControl()
        Me.LayerImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.GcTabPage3 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GcShapeButton13 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.ImageKit2 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.GcShapeButton11 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.MoveModeLabel = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GcShapeButton1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.ImageKit1 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.GcTabPage2 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GcTabPage1 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GcShapeButton10 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GcShapeButton9 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GSBP26 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP20 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP9 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP24 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP13 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP23 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP12 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP14 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP11 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP22 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP21 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP17 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP10 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP8 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP25 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP19 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP16 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP18 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP15 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GSBP1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.pagesetp = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.loga2 = New System.Windows.Forms.Label()
        Me.loga1 = New System.Windows.Forms.Label()
        Me.LotLabel = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GcShapeButton14 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.GcShapeButton12 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GcShapeButton15 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GcShapeButton3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.ImageKitThumb1 = New AxIMAGEKIT7THUMBLib.AxImageKitThumb()
        Me.GcShapeButton8 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.GcShapeButton7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.GcShapeButton6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.RightButton8 = New System.Windows.Forms.Button()
        Me.RightButton6 = New System.Windows.Forms.Button()
        Me.RightButton4 = New System.Windows.Forms.Button()
        Me.RightButton2 = New System.Windows.Forms.Button()
        Me.RightButton7 = New System.Windows.Forms.Button()
        Me.RightButton5 = New System.Windows.Forms.Button()
        Me.RightButton3 = New System.Windows.Forms.Button()
        Me.RightButton1 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.LeftButton8 = New System.Windows.Forms.Button()
        Me.LeftButton6 = New System.Windows.Forms.Button()
        Me.LeftButton4 = New System.Windows.Forms.Button()
        Me.LeftButton2 = New System.Windows.Forms.Button()
        Me.LeftButton7 = New System.Windows.Forms.Button()
        Me.LeftButton5 = New System.Windows.Forms.Button()
        Me.LeftButton3 = New System.Windows.Forms.Button()
        Me.LeftButton1 = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dl2 = New System.Windows.Forms.Label()
        Me.cline6 = New System.Windows.Forms.Label()
        Me.cline5 = New System.Windows.Forms.Label()
        Me.LayoutEdgeLabel = New System.Windows.Forms.Label()
        Me.cline4 = New System.Windows.Forms.Label()
        Me.cline3 = New System.Windows.Forms.Label()
        Me.cline2 = New System.Windows.Forms.Label()
        Me.cline1 = New System.Windows.Forms.Label()
        Me.DetailLabelThree = New System.Windows.Forms.Label()
        Me.LayerControl1 = New Jiun.Windows.Forms.LayerControl()
        Me.ImageKit3 = New Newtone.ImageKit.Win.ImageKit()
        Me._C1Pdf = New C1.C1Pdf.C1PdfDocument()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.TopRightButton8 = New System.Windows.Forms.Button()
        Me.TopRightButton6 = New System.Windows.Forms.Button()
        Me.tr4 = New System.Windows.Forms.Button()
        Me.tr2 = New System.Windows.Forms.Button()
        Me.TopRightButton7 = New System.Windows.Forms.Button()
        Me.TopRightButton5 = New System.Windows.Forms.Button()
        Me.tr3 = New System.Windows.Forms.Button()
        Me.tr1 = New System.Windows.Forms.Button()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.TopLeftButton8 = New System.Windows.Forms.Button()
        Me.TopLeftButton6 = New System.Windows.Forms.Button()
        Me.tl4 = New System.Windows.Forms.Button()
        Me.tl2 = New System.Windows.Forms.Button()
        Me.TopLeftButton7 = New System.Windows.Forms.Button()
        Me.TopLeftButton5 = New System.Windows.Forms.Button()
        Me.tl3 = New System.Windows.Forms.Button()
        Me.tl1 = New System.Windows.Forms.Button()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.GcShapeButton5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Thumbnail1 = New Newtone.ImageKit.Win.Thumbnail()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.GcTabControl2 = New GrapeCity.Win.Containers.GcTabControl()
        Me.GcTabPage4 = New GrapeCity.Win.Containers.GcTabPage()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.GcShapeButton16 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcTabPage5 = New GrapeCity.Win.Containers.GcTabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.sgr8 = New System.Windows.Forms.Button()
        Me.sgr6 = New System.Windows.Forms.Button()
        Me.sgr4 = New System.Windows.Forms.Button()
        Me.sgr2 = New System.Windows.Forms.Button()
        Me.sgr7 = New System.Windows.Forms.Button()
        Me.sgr5 = New System.Windows.Forms.Button()
        Me.sgr3 = New System.Windows.Forms.Button()
        Me.sgr1 = New System.Windows.Forms.Button()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.sgl8 = New System.Windows.Forms.Button()
        Me.sgl6 = New System.Windows.Forms.Button()
        Me.sgl4 = New System.Windows.Forms.Button()
        Me.sgl2 = New System.Windows.Forms.Button()
        Me.sgl7 = New System.Windows.Forms.Button()
        Me.sgl5 = New System.Windows.Forms.Button()
        Me.sgl3 = New System.Windows.Forms.Button()
        Me.sgl1 = New System.Windows.Forms.Button()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.ComboBox8 = New System.Windows.Forms.ComboBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Thumbnail2 = New Newtone.ImageKit.Win.Thumbnail()
        Me.GcTabPage7 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.ComboBox7 = New System.Windows.Forms.ComboBox()
        Me.Thumbnail3 = New Newtone.ImageKit.Win.Thumbnail()
        Me.GcTabPage6 = New GrapeCity.Win.Containers.GcTabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.GcFontPicker1 = New GrapeCity.Win.Pickers.GcFontPicker()
        Me.DropDownButton2 = New GrapeCity.Win.Common.DropDownButton()
        Me.GcColorPicker1 = New GrapeCity.Win.Pickers.GcColorPicker()
        Me.DropDownButton1 = New GrapeCity.Win.Common.DropDownButton()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GcTabPage8 = New GrapeCity.Win.Containers.GcTabPage()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.IkToolBar2 = New Newtone.ImageKit.Win.IkToolBar()
        Me.IkToolBar1 = New Newtone.ImageKit.Win.IkToolBar()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.MenuStrip.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GcTabControl1.SuspendLayout()
        Me.GcTabPage3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ImageKit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GcTabPage1.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageKitThumb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.GcTabControl2.SuspendLayout()
        Me.GcTabPage4.SuspendLayout()
        Me.GcTabPage5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.GcTabPage7.SuspendLayout()
        Me.GcTabPage6.SuspendLayout()
        CType(Me.GcFontPicker1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GcColorPicker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.GcTabPage8.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintDocument1
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(416, 321)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'MenuStrip
        '
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TestToolStripMenuItem, Me.Test2ToolStripMenuItem, Me.gMenuItem, Me.kakutei, Me.DeleteMenuItem, Me.utool1, Me.utool2, Me.glistd, Me.gpre1, Me.utool4, Me.utool3})
        Me.MenuStrip.Name = "ContextMenuStrip1"
        Me.MenuStrip.Size = New System.Drawing.Size(239, 246)
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Checked = True
        Me.TestToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.TestToolStripMenuItem.Text = "移動"
        '
        'Test2ToolStripMenuItem
        '
        Me.Test2ToolStripMenuItem.Name = "Test2ToolStripMenuItem"
        Me.Test2ToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.Test2ToolStripMenuItem.Text = "拡大縮小"
        '
        'gMenuItem
        '
        Me.gMenuItem.Name = "gMenuItem"
        Me.gMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.gMenuItem.Text = "画像編集"
        '
        'kakutei
        '
        Me.kakutei.Name = "kakutei"
        Me.kakutei.Size = New System.Drawing.Size(238, 22)
        Me.kakutei.Text = "確定"
        '
        'DeleteMenuItem
        '
        Me.DeleteMenuItem.Name = "sakujyo"
        Me.DeleteMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.DeleteMenuItem.Text = "削除"
        '
        'utool1
        '
        Me.utool1.Name = "utool1"
        Me.utool1.Size = New System.Drawing.Size(238, 22)
        Me.utool1.Text = "プレビュー"
        '
        'utool2
        '
        Me.utool2.Name = "utool2"
        Me.utool2.Size = New System.Drawing.Size(238, 22)
        Me.utool2.Text = "画像がレイアウトに使用されているか"
        '
        'glistd
        '
        Me.glistd.Name = "glistd"
        Me.glistd.Size = New System.Drawing.Size(238, 22)
        Me.glistd.Text = "画像の削除"
        '
        'gpre1
        '
        Me.gpre1.Name = "gpre1"
        Me.gpre1.Size = New System.Drawing.Size(238, 22)
        Me.gpre1.Text = "画像の拡大表示"
        '
        'utool4
        '
        Me.utool4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.utool41, Me.utool42})
        Me.utool4.Name = "utool4"
        Me.utool4.Size = New System.Drawing.Size(238, 22)
        Me.utool4.Text = "ページ数の変更"
        '
        'utool41
        '
        Me.utool41.Name = "utool41"
        Me.utool41.Size = New System.Drawing.Size(153, 22)
        Me.utool41.Text = "ページ数を増やす"
        '
        'utool42
        '
        Me.utool42.Name = "utool42"
        Me.utool42.Size = New System.Drawing.Size(153, 22)
        Me.utool42.Text = "ページ数を減らす"
        '
        'utool3
        '
        Me.utool3.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.utool31, Me.utool32, Me.utool33})
        Me.utool3.Name = "utool3"
        Me.utool3.Size = New System.Drawing.Size(238, 22)
        Me.utool3.Text = "画像の回転"
        '
        'utool31
        '
        Me.utool31.Name = "utool31"
        Me.utool31.Size = New System.Drawing.Size(124, 22)
        Me.utool31.Text = "90度回転"
        '
        'utool32
        '
        Me.utool32.Name = "utool32"
        Me.utool32.Size = New System.Drawing.Size(124, 22)
        Me.utool32.Text = "180度回転"
        '
        'utool33
        '
        Me.utool33.Name = "utool33"
        Me.utool33.Size = New System.Drawing.Size(124, 22)
        Me.utool33.Text = "270度回転"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(232, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "0"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(270, 32)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(110, 19)
        Me.TextBox1.TabIndex = 7
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(270, 10)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(113, 16)
        Me.ListBox1.TabIndex = 9
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(270, 57)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(113, 19)
        Me.TextBox2.TabIndex = 11
        '
        'Glist
        '
        Me.Glist.FormattingEnabled = True
        Me.Glist.ItemHeight = 12
        Me.Glist.Location = New System.Drawing.Point(391, 10)
        Me.Glist.Name = "Glist"
        Me.Glist.Size = New System.Drawing.Size(169, 28)
        Me.Glist.TabIndex = 14
        '
        'Tlist
        '
        Me.Tlist.FormattingEnabled = True
        Me.Tlist.ItemHeight = 12
        Me.Tlist.Location = New System.Drawing.Point(391, 46)
        Me.Tlist.Name = "Tlist"
        Me.Tlist.Size = New System.Drawing.Size(169, 40)
        Me.Tlist.TabIndex = 15
        '
        'Ulist
        '
        Me.Ulist.FormattingEnabled = True
        Me.Ulist.ItemHeight = 12
        Me.Ulist.Location = New System.Drawing.Point(391, 8)
        Me.Ulist.Name = "Ulist"
        Me.Ulist.Size = New System.Drawing.Size(365, 112)
        Me.Ulist.TabIndex = 16
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(165, 7)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(61, 19)
        Me.TextBox4.TabIndex = 24
        Me.TextBox4.Text = "0"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.Label58)
        Me.Panel2.Controls.Add(Me.CheckBox9)
        Me.Panel2.Controls.Add(Me.GcShapeButton21)
        Me.Panel2.Controls.Add(Me.GcShapeButton19)
        Me.Panel2.Controls.Add(Me.GcShapeButton20)
        Me.Panel2.Controls.Add(Me.GcShapeButton18)
        Me.Panel2.Controls.Add(Me.GcShapeButton17)
        Me.Panel2.Controls.Add(Me.GcShapeButton4)
        Me.Panel2.Controls.Add(Me.dsent)
        Me.Panel2.Controls.Add(Me.Button22)
        Me.Panel2.Controls.Add(Me.LayerControl2)
        Me.Panel2.Controls.Add(Me.info6)
        Me.Panel2.Controls.Add(Me.info5)
        Me.Panel2.Controls.Add(Me.info4)
        Me.Panel2.Controls.Add(Me.info3)
        Me.Panel2.Controls.Add(Me.Label41)
        Me.Panel2.Controls.Add(Me.info2)
        Me.Panel2.Controls.Add(Me.info1)
        Me.Panel2.Controls.Add(Me.Label50)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.CheckBox7)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Location = New System.Drawing.Point(1010, 211)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(184, 451)
        Me.Panel2.TabIndex = 31
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(6, 288)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(174, 24)
        Me.Label58.TabIndex = 92
        Me.Label58.Text = "ページ数を20、28、32ページにすると" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "製本を" & _
    "変更することができます"
        Me.Label58.Visible = False
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(16, 37)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(164, 16)
        Me.CheckBox9.TabIndex = 91
        Me.CheckBox9.Text = "レイアウト画面を拡大して見る"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'GcShapeButton21
        '
        Me.GcShapeButton21.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton21.Image = My.Resources.Resources.user
        Me.GcShapeButton21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton21.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton21.Location = New System.Drawing.Point(11, 325)
        Me.GcShapeButton21.Name = "GcShapeButton21"
        Me.GcShapeButton21.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton21.TabIndex = 88
        Me.GcShapeButton21.Text = "　　　フォトブックを注文する"
        Me.GcShapeButton21.UseVisualStyleBackColor = False
        '
        'GcShapeButton19
        '
        Me.GcShapeButton19.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GcShapeButton19.Image = My.Resources.Resources.application
        Me.GcShapeButton19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton19.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton19.Location = New System.Drawing.Point(11, 288)
        Me.GcShapeButton19.Name = "GcShapeButton19"
        Me.GcShapeButton19.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton19.TabIndex = 87
        Me.GcShapeButton19.Text = "　　製本方法をハードカバーへ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.GcShapeButton19.UseVisualStyleBackColor = False
        Me.GcShapeButton19.Visible = False
        '
        'GcShapeButton20
        '
        Me.GcShapeButton20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton20.Image = My.Resources.Resources.download
        Me.GcShapeButton20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton20.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton20.Location = New System.Drawing.Point(11, 195)
        Me.GcShapeButton20.Name = "GcShapeButton20"
        Me.GcShapeButton20.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton20.TabIndex = 86
        Me.GcShapeButton20.Text = "　　　レイアウトすべてのコピー"
        Me.GcShapeButton20.UseVisualStyleBackColor = False
        '
        'GcShapeButton18
        '
        Me.GcShapeButton18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton18.Image = My.Resources.Resources.minimize
        Me.GcShapeButton18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton18.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton18.Location = New System.Drawing.Point(11, 253)
        Me.GcShapeButton18.Name = "GcShapeButton18"
        Me.GcShapeButton18.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton18.TabIndex = 85
        Me.GcShapeButton18.Text = "　　　ページ数減"
        Me.GcShapeButton18.UseVisualStyleBackColor = False
        '
        'GcShapeButton17
        '
        Me.GcShapeButton17.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton17.Image = My.Resources.Resources.maximize
        Me.GcShapeButton17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton17.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton17.Location = New System.Drawing.Point(11, 226)
        Me.GcShapeButton17.Name = "GcShapeButton17"
        Me.GcShapeButton17.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton17.TabIndex = 84
        Me.GcShapeButton17.Text = "　　　ページ数増"
        Me.GcShapeButton17.UseVisualStyleBackColor = False
        '
        'GcShapeButton4
        '
        Me.GcShapeButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton4.Image = My.Resources.Resource.action_delete
        Me.GcShapeButton4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton4.Location = New System.Drawing.Point(11, 169)
        Me.GcShapeButton4.Name = "GcShapeButton4"
        Me.GcShapeButton4.Size = New System.Drawing.Size(158, 20)
        Me.GcShapeButton4.TabIndex = 83
        Me.GcShapeButton4.Text = "　　　レイアウトすべてのクリア"
        Me.ToolTip1.SetToolTip(Me.GcShapeButton4, "現在表示しているレイアウトのクリア")
        Me.GcShapeButton4.UseVisualStyleBackColor = False
        '
        'dsent
        '
        Me.dsent.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.dsent.Image = CType(resources.GetObject("dsent.Image"), System.Drawing.Image)
        Me.dsent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.dsent.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dsent.Location = New System.Drawing.Point(11, 137)
        Me.dsent.Name = "dsent"
        Me.dsent.Size = New System.Drawing.Size(158, 20)
        Me.dsent.TabIndex = 82
        Me.dsent.Text = "　　　プレビュー"
        Me.dsent.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(12, 374)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(49, 18)
        Me.Button22.TabIndex = 79
        Me.Button22.Text = "ソート"
        Me.Button22.UseVisualStyleBackColor = True
        Me.Button22.Visible = False
        '
        'LayerControl2
        '
        Me.LayerControl2.BackColor = System.Drawing.Color.White
        Me.LayerControl2.BackgroundImage = My.Resources.Resources.backw
        Me.LayerControl2.CreateLayerDesigner = Nothing
        Me.LayerControl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LayerControl2.Location = New System.Drawing.Point(249, 148)
        Me.LayerControl2.Margin = New System.Windows.Forms.Padding(0)
        Me.LayerControl2.MouseOperations = MouseOperations1
        Me.LayerControl2.Name = "LayerControl2"
        Me.LayerControl2.Size = New System.Drawing.Size(123, 65)
        Me.LayerControl2.TabIndex = 60
        Me.LayerControl2.Text = "LayerControl2"
        Me.LayerControl2.Visible = False
        '
        'info6
        '
        Me.info6.AutoSize = True
        Me.info6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.info6.Location = New System.Drawing.Point(91, 90)
        Me.info6.Name = "info6"
        Me.info6.Size = New System.Drawing.Size(0, 12)
        Me.info6.TabIndex = 74
        '
        'info5
        '
        Me.info5.AutoSize = True
        Me.info5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.info5.Location = New System.Drawing.Point(25, 115)
        Me.info5.Name = "info5"
        Me.info5.Size = New System.Drawing.Size(126, 12)
        Me.info5.TabIndex = 73
        Me.info5.Text = "選択し、追加して下さい。"
        '
        'info4
        '
        Me.info4.AutoSize = True
        Me.info4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.info4.Location = New System.Drawing.Point(25, 103)
        Me.info4.Name = "info4"
        Me.info4.Size = New System.Drawing.Size(111, 12)
        Me.info4.TabIndex = 72
        Me.info4.Text = "追加を押し、フォルダを"
        '
        'info3
        '
        Me.info3.AutoSize = True
        Me.info3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.info3.Location = New System.Drawing.Point(26, 91)
        Me.info3.Name = "info3"
        Me.info3.Size = New System.Drawing.Size(115, 12)
        Me.info3.TabIndex = 71
        Me.info3.Text = "画像の追加は、画像の"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(243, 103)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(11, 12)
        Me.Label41.TabIndex = 70
        Me.Label41.Text = "0"
        Me.Label41.Visible = False
        '
        'info2
        '
        Me.info2.AutoSize = True
        Me.info2.Location = New System.Drawing.Point(26, 78)
        Me.info2.Name = "info2"
        Me.info2.Size = New System.Drawing.Size(44, 12)
        Me.info2.TabIndex = 69
        Me.info2.Text = "Label36"
        Me.info2.Visible = False
        '
        'info1
        '
        Me.info1.AutoSize = True
        Me.info1.ForeColor = System.Drawing.Color.Red
        Me.info1.Location = New System.Drawing.Point(45, 66)
        Me.info1.Name = "info1"
        Me.info1.Size = New System.Drawing.Size(68, 12)
        Me.info1.TabIndex = 68
        Me.info1.Text = "ご注意下さい"
        Me.info1.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(253, 103)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(11, 12)
        Me.Label50.TabIndex = 66
        Me.Label50.Text = "0"
        Me.Label50.Visible = False
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(243, 115)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(29, 12)
        Me.Label26.TabIndex = 64
        Me.Label26.Text = "倍率"
        Me.Label26.Visible = False
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(16, 10)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(80, 16)
        Me.CheckBox7.TabIndex = 41
        Me.CheckBox7.Text = "グリッド表示"
        Me.ToolTip1.SetToolTip(Me.CheckBox7, "グリッドを表示します。")
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(229, 68)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(82, 16)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.Text = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        Me.CheckBox1.Visible = False
        '
        'Panel9
        '
        Me.Panel9.AutoScroll = True
        Me.Panel9.BackColor = System.Drawing.Color.White
        Me.Panel9.Location = New System.Drawing.Point(255, 223)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(65, 50)
        Me.Panel9.TabIndex = 61
        Me.Panel9.Visible = False
        '
        'GcTabControl1
        '
        Me.GcTabControl1.Alignment = System.Windows.Forms.TabAlignment.Right
        Me.GcTabControl1.Appearance = GrapeCity.Win.Containers.TabAppearance.LeftRightDividedArrows
        Me.GcTabControl1.CommandIconList.IconSize = New System.Drawing.Size(10, 10)
        Me.GcTabControl1.CommandIconList.MenuIcon.NormalImage = My.Resources.Resources.backb
        Me.GcTabControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.GcTabControl1.Flat = True
        Me.GcTabControl1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GcTabControl1.ImageList = Me.LayerImageList
        Me.GcTabControl1.Location = New System.Drawing.Point(194, 396)
        Me.GcTabControl1.Name = "GcTabControl1"
        Me.GcTabControl1.ShowFocus = False
        Me.GcTabControl1.Size = New System.Drawing.Size(327, 125)
        Me.GcTabControl1.TabIndex = 42
        Me.GcTabControl1.TabPages.Add(Me.GcTabPage3)
        Me.GcTabControl1.TabPages.Add(Me.GcTabPage2)
        Me.GcTabControl1.TabPages.Add(Me.GcTabPage1)
        Me.GcTabControl1.TabStyle = New GrapeCity.Win.Containers.TabStyle(System.Drawing.Color.Empty, System.Drawing.Color.Empty, Nothing, GrapeCity.Win.Common.TextEffect.None, GrapeCity.Win.Common.TextHAlign.Left, GrapeCity.Win.Common.TextVAlign.Top, GrapeCity.Win.Common.ImageAlign.MiddleLeft, GrapeCity.Win.Common.TextWrapMode.None, GrapeCity.Win.Common.EllipsisMode.None, Nothing, Nothing, New GrapeCity.Win.Common.Margins(0, 0, 0, 0), New System.Drawing.Size(0, 0))
        Me.GcTabControl1.TextOrientation = GrapeCity.Win.Common.TextOrientation.Rotate90CounterClockwise
        Me.GcTabControl1.Visible = False
        '
        'LayerImageList
        '
        Me.LayerImageList.ImageStream = CType(resources.GetObject("ILr.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.LayerImageList.TransparentColor = System.Drawing.Color.Transparent
        Me.LayerImageList.Images.SetKeyName(0, "test.png")
        Me.LayerImageList.Images.SetKeyName(1, "backw.gif")
        Me.LayerImageList.Images.SetKeyName(2, "backb.gif")
        Me.LayerImageList.Images.SetKeyName(3, "gh1a.png")
        Me.LayerImageList.Images.SetKeyName(4, "f1a.png")
        Me.LayerImageList.Images.SetKeyName(5, "frma.png")
        '
        'GcTabPage3
        '
        Me.GcTabPage3.Controls.Add(Me.GroupBox1)
        Me.GcTabPage3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GcTabPage3.ImageIndex = 3
        Me.GcTabPage3.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage3.Name = "GcTabPage3"
        Me.GcTabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage3.Size = New System.Drawing.Size(300, 117)
        Me.GcTabPage3.TabIndex = 2
        Me.GcTabPage3.Text = "画像操作"
        Me.GcTabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GcShapeButton13)
        Me.GroupBox1.Controls.Add(Me.ImageKit2)
        Me.GroupBox1.Controls.Add(Me.Label44)
        Me.GroupBox1.Controls.Add(Me.Label43)
        Me.GroupBox1.Controls.Add(Me.GcShapeButton11)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.MoveModeLabel)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.GcShapeButton1)
        Me.GroupBox1.Controls.Add(Me.ImageKit1)
        Me.GroupBox1.Location = New System.Drawing.Point(35, 94)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(198, 457)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "画像操作"
        '
        'GcShapeButton13
        '
        Me.GcShapeButton13.DefaultImage = My.Resources.Resource.stpa
        Me.GcShapeButton13.Location = New System.Drawing.Point(27, 80)
        Me.GcShapeButton13.Name = "GcShapeButton13"
        Me.GcShapeButton13.NormalImage = My.Resources.Resource.stpa
        Me.GcShapeButton13.PressedImage = My.Resources.Resource.stpb
        Me.GcShapeButton13.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton13.TabIndex = 74
        Me.GcShapeButton13.UseVisualStyleBackColor = True
        '
        'ImageKit2
        '
        Me.ImageKit2.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ImageKit2.Location = New System.Drawing.Point(-47, 92)
        Me.ImageKit2.Name = "ImageKit2"
        Me.ImageKit2.OcxState = CType(resources.GetObject("ImageKit2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKit2.Size = New System.Drawing.Size(93, 48)
        Me.ImageKit2.TabIndex = 62
        Me.ImageKit2.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(25, 128)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(64, 12)
        Me.Label44.TabIndex = 73
        Me.Label44.Text = "スタンプ貼付"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(93, 62)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(63, 12)
        Me.Label43.TabIndex = 72
        Me.Label43.Text = "画像の追加"
        '
        'GcShapeButton11
        '
        Me.GcShapeButton11.DefaultImage = CType(resources.GetObject("GcShapeButton11.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton11.Location = New System.Drawing.Point(101, 14)
        Me.GcShapeButton11.Name = "GcShapeButton11"
        Me.GcShapeButton11.NormalImage = CType(resources.GetObject("GcShapeButton11.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton11.PressedImage = CType(resources.GetObject("GcShapeButton11.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton11.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton11.TabIndex = 71
        Me.GcShapeButton11.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.Red
        Me.Label36.Location = New System.Drawing.Point(56, 348)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(80, 12)
        Me.Label36.TabIndex = 69
        Me.Label36.Text = "*ご注意下さい*"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label38.Location = New System.Drawing.Point(11, 370)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(178, 72)
        Me.Label38.TabIndex = 45
        Me.Label38.Text = "   画像をページ一杯に配置したい" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "場合は、画像を斜線部分を完全に" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "覆い隠して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　画" & _
    "像が斜線部分の途中になります" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "と背景色や白が仕上がりに出てしまう" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "場合があります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'MoveModeLabel
        '
        Me.MoveModeLabel.AutoSize = True
        Me.MoveModeLabel.Location = New System.Drawing.Point(186, 358)
        Me.MoveModeLabel.Name = "gmf"
        Me.MoveModeLabel.Size = New System.Drawing.Size(11, 12)
        Me.MoveModeLabel.TabIndex = 44
        Me.MoveModeLabel.Text = "1"
        Me.MoveModeLabel.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(97, 212)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 12)
        Me.Label13.TabIndex = 39
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(29, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(53, 12)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "画像貼付"
        '
        'GcShapeButton1
        '
        Me.GcShapeButton1.DefaultImage = CType(resources.GetObject("GcShapeButton1.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton1.Location = New System.Drawing.Point(35, 18)
        Me.GcShapeButton1.Name = "GcShapeButton1"
        Me.GcShapeButton1.PressedImage = CType(resources.GetObject("GcShapeButton1.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton1.Size = New System.Drawing.Size(44, 41)
        Me.GcShapeButton1.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.GcShapeButton1, "貼り付ける画像の呼び出し画面へ")
        Me.GcShapeButton1.UseVisualStyleBackColor = True
        '
        'ImageKit1
        '
        Me.ImageKit1.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ImageKit1.Location = New System.Drawing.Point(-26, 182)
        Me.ImageKit1.Name = "ImageKit1"
        Me.ImageKit1.OcxState = CType(resources.GetObject("ImageKit1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKit1.Size = New System.Drawing.Size(102, 80)
        Me.ImageKit1.TabIndex = 43
        '
        'GcTabPage2
        '
        Me.GcTabPage2.ImageIndex = 4
        Me.GcTabPage2.Location = New System.Drawing.Point(4, 4)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
