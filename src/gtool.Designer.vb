<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class gtool
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(gtool))
        Me.Command9 = New System.Windows.Forms.Button()
        Me.Command4 = New System.Windows.Forms.Button()
        Me.Command12 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.GcShapeButton7 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton6 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GcShapeButton5 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Thumbnail1 = New Newtone.ImageKit.Win.Thumbnail()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GcShapeButton2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton9 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton8 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GcShapeButton10 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.AxImageKit2 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.AxImageKit1 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.ImageKit1 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.AxImageKit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxImageKit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Command9
        '
        Me.Command9.BackColor = System.Drawing.SystemColors.Control
        Me.Command9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command9.Location = New System.Drawing.Point(101, 38)
        Me.Command9.Name = "Command9"
        Me.Command9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command9.Size = New System.Drawing.Size(89, 20)
        Me.Command9.TabIndex = 28
        Me.Command9.Text = "ぼかし"
        Me.Command9.UseVisualStyleBackColor = False
        '
        'Command4
        '
        Me.Command4.BackColor = System.Drawing.SystemColors.Control
        Me.Command4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command4.Location = New System.Drawing.Point(101, 16)
        Me.Command4.Name = "Command4"
        Me.Command4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command4.Size = New System.Drawing.Size(89, 20)
        Me.Command4.TabIndex = 27
        Me.Command4.Text = "シャープネス"
        Me.Command4.UseVisualStyleBackColor = False
        '
        'Command12
        '
        Me.Command12.BackColor = System.Drawing.SystemColors.Control
        Me.Command12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Command12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command12.Location = New System.Drawing.Point(196, 16)
        Me.Command12.Name = "Command12"
        Me.Command12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Command12.Size = New System.Drawing.Size(89, 20)
        Me.Command12.TabIndex = 25
        Me.Command12.Text = "グレースケール"
        Me.Command12.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(729, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 12)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "戻る"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 109)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 12)
        Me.Label2.TabIndex = 40
        Me.Label2.Text = "イメージの読込"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(207, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 12)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "はじめから"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(281, 109)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 12)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "効果を一つ戻す"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(161, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 12)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "イメージのカット"
        '
        'GroupBox1
        '
        Me.GroupBox1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Command4)
        Me.GroupBox1.Controls.Add(Me.Command12)
        Me.GroupBox1.Controls.Add(Me.Command9)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(9, 572)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox1.Size = New System.Drawing.Size(464, 72)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "効果"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDown1.Location = New System.Drawing.Point(396, 16)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(50, 19)
        Me.NumericUpDown1.TabIndex = 33
        Me.NumericUpDown1.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.SystemColors.Control
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button4.Location = New System.Drawing.Point(301, 16)
        Me.Button4.Name = "Button4"
        Me.Button4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button4.Size = New System.Drawing.Size(89, 20)
        Me.Button4.TabIndex = 32
        Me.Button4.Text = "リサイズ（縮小）"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.SystemColors.Control
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(6, 38)
        Me.Button3.Name = "Button3"
        Me.Button3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button3.Size = New System.Drawing.Size(89, 20)
        Me.Button3.TabIndex = 31
        Me.Button3.Text = "暗く"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(6, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button2.Size = New System.Drawing.Size(89, 20)
        Me.Button2.TabIndex = 30
        Me.Button2.Text = "明るく"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(196, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(89, 20)
        Me.Button1.TabIndex = 29
        Me.Button1.Text = "セピア"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(166, 51)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "0"
        Me.Label5.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(89, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(47, 16)
        Me.RadioButton1.TabIndex = 53
        Me.RadioButton1.Text = "実寸"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(89, 42)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(87, 16)
        Me.RadioButton2.TabIndex = 54
        Me.RadioButton2.Text = "枠内に収める"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(166, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(11, 12)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "0"
        Me.Label7.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Location = New System.Drawing.Point(479, 572)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(303, 72)
        Me.GroupBox2.TabIndex = 58
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "画像の表示方法"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox5)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.GcShapeButton7)
        Me.GroupBox3.Controls.Add(Me.GcShapeButton6)
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.GcShapeButton5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(268, 102)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "イメージのカット"
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(6, 26)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(127, 16)
        Me.CheckBox5.TabIndex = 65
        Me.CheckBox5.Text = "フリー領域を正方形に"
        Me.CheckBox5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(104, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 12)
        Me.Label10.TabIndex = 64
        Me.Label10.Text = "フリー"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "比率固定"
        '
        'GcShapeButton7
        '
        Me.GcShapeButton7.FlatAppearance.BorderSize = 0
        Me.GcShapeButton7.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GcShapeButton7.Image = CType(resources.GetObject("GcShapeButton7.Image"), System.Drawing.Image)
        Me.GcShapeButton7.Location = New System.Drawing.Point(6, 40)
        Me.GcShapeButton7.Name = "GcShapeButton7"
        Me.GcShapeButton7.Size = New System.Drawing.Size(50, 50)
        Me.GcShapeButton7.TabIndex = 62
        Me.GcShapeButton7.UseVisualStyleBackColor = True
        '
        'GcShapeButton6
        '
        Me.GcShapeButton6.FlatAppearance.BorderSize = 0
        Me.GcShapeButton6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GcShapeButton6.Image = CType(resources.GetObject("GcShapeButton6.Image"), System.Drawing.Image)
        Me.GcShapeButton6.Location = New System.Drawing.Point(90, 40)
        Me.GcShapeButton6.Name = "GcShapeButton6"
        Me.GcShapeButton6.Size = New System.Drawing.Size(50, 50)
        Me.GcShapeButton6.TabIndex = 61
        Me.GcShapeButton6.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(6, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(134, 16)
        Me.CheckBox1.TabIndex = 60
        Me.CheckBox1.Text = "枠に接地する円でカット"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GcShapeButton5
        '
        Me.GcShapeButton5.FlatAppearance.BorderSize = 0
        Me.GcShapeButton5.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GcShapeButton5.Image = CType(resources.GetObject("GcShapeButton5.Image"), System.Drawing.Image)
        Me.GcShapeButton5.Location = New System.Drawing.Point(174, 28)
        Me.GcShapeButton5.Name = "GcShapeButton5"
        Me.GcShapeButton5.Size = New System.Drawing.Size(50, 50)
        Me.GcShapeButton5.TabIndex = 46
        Me.GcShapeButton5.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(166, 78)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 12)
        Me.Label9.TabIndex = 60
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "cutb1.png")
        Me.ImageList1.Images.SetKeyName(1, "cutb2.png")
        Me.ImageList1.Images.SetKeyName(2, "cutb3.png")
        Me.ImageList1.Images.SetKeyName(3, "cutb4.png")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(93, 109)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(76, 12)
        Me.Label12.TabIndex = 63
        Me.Label12.Text = "イメージの保存"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(674, 142)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(34, 12)
        Me.Label21.TabIndex = 96
        Me.Label21.Text = "ヘルプ"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(248, 0)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(79, 16)
        Me.CheckBox2.TabIndex = 100
        Me.CheckBox2.Text = "抜きの移動"
        Me.CheckBox2.UseVisualStyleBackColor = True
        Me.CheckBox2.Visible = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(248, 13)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(79, 16)
        Me.CheckBox3.TabIndex = 103
        Me.CheckBox3.Text = "抜きの固定"
        Me.CheckBox3.UseVisualStyleBackColor = True
        Me.CheckBox3.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(726, 136)
        Me.TabControl1.TabIndex = 107
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(718, 110)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "イメージカット"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.CheckBox4)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.ComboBox2)
        Me.TabPage2.Controls.Add(Me.Label70)
        Me.TabPage2.Controls.Add(Me.Label71)
        Me.TabPage2.Controls.Add(Me.ComboBox1)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.CheckBox3)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.Thumbnail1)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.Button10)
        Me.TabPage2.Controls.Add(Me.Button9)
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(718, 110)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "フレーム、ボカシ処理"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(602, 95)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 12)
        Me.Label17.TabIndex = 125
        Me.Label17.Text = "Label17"
        Me.Label17.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(174, 89)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 12)
        Me.Label11.TabIndex = 124
        Me.Label11.Text = "キャンセル"
        '
        'Button12
        '
        Me.Button12.Image = My.Resources.Resources.action_delete
        Me.Button12.Location = New System.Drawing.Point(184, 56)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(25, 25)
        Me.Button12.TabIndex = 123
        Me.Button12.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(596, 65)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(116, 28)
        Me.CheckBox4.TabIndex = 122
        Me.CheckBox4.Text = "　フレーム、ボカシの" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "比率を変更なし" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(78, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 121
        Me.Label16.Text = "移動幅"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(41, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(29, 12)
        Me.Label15.TabIndex = 120
        Me.Label15.Text = "移動"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 89)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(29, 12)
        Me.Label14.TabIndex = 119
        Me.Label14.Text = "確定"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"5", "10", "15", "20", "25"})
        Me.ComboBox2.Location = New System.Drawing.Point(125, 18)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(53, 20)
        Me.ComboBox2.TabIndex = 118
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(41, 36)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(29, 12)
        Me.Label70.TabIndex = 109
        Me.Label70.Text = "縮小"
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(1, 37)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(29, 12)
        Me.Label71.TabIndex = 108
        Me.Label71.Text = "拡大"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(596, 36)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(103, 20)
        Me.ComboBox1.TabIndex = 106
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(607, 16)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 12)
        Me.Label13.TabIndex = 105
        Me.Label13.Text = "フォルダ選択："
        '
        'Thumbnail1
        '
        Me.Thumbnail1.ColumnNumber = 5
        Me.Thumbnail1.EnableMouseMoveButton = True
        Me.Thumbnail1.FileExtension = "PNG"
        Me.Thumbnail1.Location = New System.Drawing.Point(239, 12)
        Me.Thumbnail1.Name = "Thumbnail1"
        Me.Thumbnail1.RowNumber = 1
        Me.Thumbnail1.ScrollDirection = Newtone.ImageKit.Win.ThumbnailScrollDirection.ScrollForHorizontal
        Me.Thumbnail1.Size = New System.Drawing.Size(351, 89)
        Me.Thumbnail1.TabIndex = 104
        Me.Thumbnail1.Text = "Thumbnail1"
        '
        'Button11
        '
        Me.Button11.Image = My.Resources.Resources.minimize
        Me.Button11.Location = New System.Drawing.Point(42, 8)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(25, 25)
        Me.Button11.TabIndex = 117
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = My.Resources.Resources.maximize
        Me.Button10.Location = New System.Drawing.Point(3, 8)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(25, 25)
        Me.Button10.TabIndex = 116
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = My.Resources.Resources.arrow_down
        Me.Button9.Location = New System.Drawing.Point(103, 69)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(25, 25)
        Me.Button9.TabIndex = 115
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = My.Resources.Resources.arrow_next
        Me.Button8.Location = New System.Drawing.Point(128, 55)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(25, 25)
        Me.Button8.TabIndex = 114
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = My.Resources.Resources.arrow_back
        Me.Button7.Location = New System.Drawing.Point(78, 55)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(25, 25)
        Me.Button7.TabIndex = 113
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources.arrow_top
        Me.Button6.Location = New System.Drawing.Point(103, 44)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(25, 25)
        Me.Button6.TabIndex = 112
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = My.Resources.Resources.login
        Me.Button5.Location = New System.Drawing.Point(3, 61)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(25, 25)
        Me.Button5.TabIndex = 97
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel1.Controls.Add(Me.GcShapeButton2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.GcShapeButton3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.GcShapeButton1)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.GcShapeButton9)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.GcShapeButton8)
        Me.Panel1.Location = New System.Drawing.Point(9, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(369, 155)
        Me.Panel1.TabIndex = 110
        '
        'GcShapeButton2
        '
        Me.GcShapeButton2.FlatAppearance.BorderSize = 0
        Me.GcShapeButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GcShapeButton2.Image = CType(resources.GetObject("GcShapeButton2.Image"), System.Drawing.Image)
        Me.GcShapeButton2.Location = New System.Drawing.Point(297, 54)
        Me.GcShapeButton2.Name = "GcShapeButton2"
        Me.GcShapeButton2.Size = New System.Drawing.Size(50, 50)
        Me.GcShapeButton2.TabIndex = 45
        Me.GcShapeButton2.UseVisualStyleBackColor = True
        '
        'GcShapeButton3
        '
        Me.GcShapeButton3.DefaultImage = CType(resources.GetObject("GcShapeButton3.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton3.Location = New System.Drawing.Point(13, 44)
        Me.GcShapeButton3.Name = "GcShapeButton3"
        Me.GcShapeButton3.NormalImage = CType(resources.GetObject("GcShapeButton3.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton3.PressedImage = CType(resources.GetObject("GcShapeButton3.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton3.Size = New System.Drawing.Size(71, 65)
        Me.GcShapeButton3.TabIndex = 43
        Me.GcShapeButton3.UseVisualStyleBackColor = True
        '
        'GcShapeButton1
        '
        Me.GcShapeButton1.FlatAppearance.BorderSize = 0
        Me.GcShapeButton1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GcShapeButton1.Image = CType(resources.GetObject("GcShapeButton1.Image"), System.Drawing.Image)
        Me.GcShapeButton1.Location = New System.Drawing.Point(209, 54)
        Me.GcShapeButton1.Name = "GcShapeButton1"
        Me.GcShapeButton1.Size = New System.Drawing.Size(50, 50)
        Me.GcShapeButton1.TabIndex = 44
        Me.GcShapeButton1.UseVisualStyleBackColor = True
        '
        'GcShapeButton9
        '
        Me.GcShapeButton9.DefaultImage = CType(resources.GetObject("GcShapeButton9.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton9.Location = New System.Drawing.Point(101, 50)
        Me.GcShapeButton9.Name = "GcShapeButton9"
        Me.GcShapeButton9.NormalImage = CType(resources.GetObject("GcShapeButton9.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton9.PressedImage = CType(resources.GetObject("GcShapeButton9.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton9.Size = New System.Drawing.Size(51, 54)
        Me.GcShapeButton9.TabIndex = 64
        Me.GcShapeButton9.UseVisualStyleBackColor = True
        Me.GcShapeButton9.Visible = False
        '
        'GcShapeButton8
        '
        Me.GcShapeButton8.DefaultImage = CType(resources.GetObject("GcShapeButton8.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton8.Location = New System.Drawing.Point(315, 6)
        Me.GcShapeButton8.Name = "GcShapeButton8"
        Me.GcShapeButton8.NormalImage = CType(resources.GetObject("GcShapeButton8.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton8.PressedImage = CType(resources.GetObject("GcShapeButton8.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton8.Size = New System.Drawing.Size(51, 54)
        Me.GcShapeButton8.TabIndex = 62
        Me.GcShapeButton8.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel2.Controls.Add(Me.TabControl1)
        Me.Panel2.Location = New System.Drawing.Point(15, 12)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(744, 155)
        Me.Panel2.TabIndex = 111
        '
        'GcShapeButton10
        '
        Me.GcShapeButton10.DefaultImage = My.Resources.Resource.helpa
        Me.GcShapeButton10.Location = New System.Drawing.Point(668, 84)
        Me.GcShapeButton10.Name = "GcShapeButton10"
        Me.GcShapeButton10.NormalImage = My.Resources.Resource.helpa
        Me.GcShapeButton10.PressedImage = My.Resources.Resource.helpb
        Me.GcShapeButton10.Size = New System.Drawing.Size(47, 47)
        Me.GcShapeButton10.TabIndex = 95
        Me.GcShapeButton10.UseVisualStyleBackColor = True
        '
        'GcShapeButton4
        '
        Me.GcShapeButton4.DefaultImage = CType(resources.GetObject("GcShapeButton4.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton4.Location = New System.Drawing.Point(721, 84)
        Me.GcShapeButton4.Name = "GcShapeButton4"
        Me.GcShapeButton4.NormalImage = CType(resources.GetObject("GcShapeButton4.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton4.PressedImage = CType(resources.GetObject("GcShapeButton4.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton4.Size = New System.Drawing.Size(47, 47)
        Me.GcShapeButton4.TabIndex = 41
        Me.GcShapeButton4.UseVisualStyleBackColor = True
        '
        'AxImageKit2
        '
        Me.AxImageKit2.Location = New System.Drawing.Point(852, 475)
        Me.AxImageKit2.Name = "AxImageKit2"
        Me.AxImageKit2.OcxState = CType(resources.GetObject("AxImageKit2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxImageKit2.Size = New System.Drawing.Size(766, 383)
        Me.AxImageKit2.TabIndex = 104
        Me.AxImageKit2.Visible = False
        '
        'AxImageKit1
        '
        Me.AxImageKit1.Location = New System.Drawing.Point(804, 427)
        Me.AxImageKit1.Name = "AxImageKit1"
        Me.AxImageKit1.OcxState = CType(resources.GetObject("AxImageKit1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxImageKit1.Size = New System.Drawing.Size(766, 383)
        Me.AxImageKit1.TabIndex = 99
        Me.AxImageKit1.Visible = False
        '
        'ImageKit1
        '
        Me.ImageKit1.Location = New System.Drawing.Point(7, 183)
        Me.ImageKit1.Name = "ImageKit1"
        Me.ImageKit1.OcxState = CType(resources.GetObject("ImageKit1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKit1.Size = New System.Drawing.Size(775, 383)
        Me.ImageKit1.TabIndex = 9
        '
        'gtool
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(790, 646)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.AxImageKit2)
        Me.Controls.Add(Me.AxImageKit1)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.GcShapeButton10)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ImageKit1)
        Me.Controls.Add(Me.GcShapeButton4)
        Me.Controls.Add(Me.Label6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(796, 680)
        Me.MinimizeBox = False
        Me.Name = "gtool"
        Me.TopMost = True
        Me.MdiParent = Mmain
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.AxImageKit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxImageKit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ImageKit1 As AxIMAGEKIT7Lib.AxImageKit
    Public WithEvents Command9 As System.Windows.Forms.Button
    Public WithEvents Command4 As System.Windows.Forms.Button
    Public WithEvents Command12 As System.Windows.Forms.Button
    Friend WithEvents GcShapeButton3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton5 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents Button2 As System.Windows.Forms.Button
    Public WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GcShapeButton7 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton6 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents GcShapeButton8 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton9 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton10 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Public WithEvents AxImageKit1 As AxIMAGEKIT7Lib.AxImageKit
    Public WithEvents AxImageKit2 As AxIMAGEKIT7Lib.AxImageKit
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Thumbnail1 As Newtone.ImageKit.Win.Thumbnail
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
End Class
