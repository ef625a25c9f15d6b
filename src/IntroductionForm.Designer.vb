<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IntroductionForm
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IntroductionForm))
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GcRadioButton1 = New GrapeCity.Win.Buttons.GcRadioButton
        Me.GcRadioButton2 = New GrapeCity.Win.Buttons.GcRadioButton
        Me.GcRadioButton3 = New GrapeCity.Win.Buttons.GcRadioButton
        Me.GcRadioButton4 = New GrapeCity.Win.Buttons.GcRadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.button1 = New System.Windows.Forms.Button
        Me._C1Pdf = New C1.C1Pdf.C1PdfDocument
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.GcShapeButton1 = New GrapeCity.Win.Buttons.GcShapeButton
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GcBarCode1 = New GrapeCity.Win.BarCode.GcBarCode
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.ImageKit1 = New Newtone.ImageKit.Win.ImageKit
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(321, 111)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 12)
        Me.Label10.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(285, 97)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 12)
        Me.Label9.TabIndex = 24
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(285, 85)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 12)
        Me.Label8.TabIndex = 23
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(285, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(119, 12)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "選択フォトブックの説明１"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(108, 294)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(80, 20)
        Me.ComboBox2.TabIndex = 19
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(101, 70)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(176, 20)
        Me.ComboBox1.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(355, 32)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(28, 19)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "￥"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(290, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 19)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "金額"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(41, 297)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 12)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "ページ数"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 73)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 12)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "製本サイズ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "作成されるフォトブックの種類をお選びください。"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(41, 334)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 12)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "フォトブックの名称"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(143, 331)
        Me.TextBox1.MaxLength = 20
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(194, 19)
        Me.TextBox1.TabIndex = 27
        Me.TextBox1.Text = "zaldelin名称を入れてください。"
        Me.TextBox1.WordWrap = False
        '
        'GcRadioButton1
        '
        Me.GcRadioButton1.AutoSize = True
        Me.GcRadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.GcRadioButton1.CheckMark.CheckedHoverImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton1.CheckMark.CheckedNormalImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton1.CheckMark.CheckedPressedImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton1.CheckMark.UncheckedHoverImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton1.CheckMark.UncheckedNormalImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton1.CheckMark.UncheckedPressedImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton1.CheckMarkSize = New System.Drawing.Size(20, 20)
        Me.GcRadioButton1.Location = New System.Drawing.Point(39, 130)
        Me.GcRadioButton1.Name = "GcRadioButton1"
        Me.GcRadioButton1.Size = New System.Drawing.Size(92, 23)
        Me.GcRadioButton1.TabIndex = 36
        Me.GcRadioButton1.TabStop = True
        Me.GcRadioButton1.Text = "ハードカバー"
        Me.GcRadioButton1.UseVisualStyleBackColor = False
        '
        'GcRadioButton2
        '
        Me.GcRadioButton2.AutoSize = True
        Me.GcRadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.GcRadioButton2.CheckMark.CheckedHoverImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton2.CheckMark.CheckedNormalImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton2.CheckMark.CheckedPressedImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton2.CheckMark.UncheckedHoverImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton2.CheckMark.UncheckedNormalImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton2.CheckMark.UncheckedPressedImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton2.CheckMarkSize = New System.Drawing.Size(20, 20)
        Me.GcRadioButton2.Location = New System.Drawing.Point(244, 130)
        Me.GcRadioButton2.Name = "GcRadioButton2"
        Me.GcRadioButton2.Size = New System.Drawing.Size(88, 23)
        Me.GcRadioButton2.TabIndex = 37
        Me.GcRadioButton2.TabStop = True
        Me.GcRadioButton2.Text = "ソフトカバー"
        Me.GcRadioButton2.UseVisualStyleBackColor = False
        '
        'GcRadioButton3
        '
        Me.GcRadioButton3.AutoSize = True
        Me.GcRadioButton3.BackColor = System.Drawing.Color.Transparent
        Me.GcRadioButton3.CheckMark.CheckedHoverImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton3.CheckMark.CheckedNormalImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton3.CheckMark.CheckedPressedImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton3.CheckMark.UncheckedHoverImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton3.CheckMark.UncheckedNormalImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton3.CheckMark.UncheckedPressedImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton3.CheckMarkSize = New System.Drawing.Size(20, 20)
        Me.GcRadioButton3.Location = New System.Drawing.Point(667, 130)
        Me.GcRadioButton3.Name = "GcRadioButton3"
        Me.GcRadioButton3.Size = New System.Drawing.Size(91, 23)
        Me.GcRadioButton3.TabIndex = 38
        Me.GcRadioButton3.TabStop = True
        Me.GcRadioButton3.Text = "中綴じ製本"
        Me.GcRadioButton3.UseVisualStyleBackColor = False
        Me.GcRadioButton3.Visible = False
        '
        'GcRadioButton4
        '
        Me.GcRadioButton4.AutoSize = True
        Me.GcRadioButton4.BackColor = System.Drawing.Color.Transparent
        Me.GcRadioButton4.CheckMark.CheckedHoverImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton4.CheckMark.CheckedNormalImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton4.CheckMark.CheckedPressedImage = My.Resources.Resource._3DCircle_Checked
        Me.GcRadioButton4.CheckMark.UncheckedHoverImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton4.CheckMark.UncheckedNormalImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton4.CheckMark.UncheckedPressedImage = My.Resources.Resource._3DCircle_Unchecked
        Me.GcRadioButton4.CheckMarkSize = New System.Drawing.Size(20, 20)
        Me.GcRadioButton4.Location = New System.Drawing.Point(454, 130)
        Me.GcRadioButton4.Name = "GcRadioButton4"
        Me.GcRadioButton4.Size = New System.Drawing.Size(83, 23)
        Me.GcRadioButton4.TabIndex = 39
        Me.GcRadioButton4.TabStop = True
        Me.GcRadioButton4.Text = "リング製本"
        Me.GcRadioButton4.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(490, 334)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 12)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "レイアウトへ"
        '
        'button1
        '
        Me.button1.Location = New System.Drawing.Point(860, 146)
        Me.button1.Name = "button1"
        Me.button1.Size = New System.Drawing.Size(125, 29)
        Me.button1.TabIndex = 42
        Me.button1.Text = "PDF作成"
        Me.button1.UseVisualStyleBackColor = True
        Me.button1.Visible = False
        '
        '_C1Pdf
        '
        Me._C1Pdf.Compression = C1.C1Pdf.CompressionEnum.BestCompression
        Me._C1Pdf.ImageQuality = C1.C1Pdf.ImageQualityEnum.High
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(665, 41)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 12)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "表紙の大きさ　横"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(665, 64)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(88, 12)
        Me.Label13.TabIndex = 44
        Me.Label13.Text = "表紙の大きさ　縦"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(741, 147)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(94, 12)
        Me.Label14.TabIndex = 46
        Me.Label14.Text = "ページの大きさ　縦"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(741, 124)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(94, 12)
        Me.Label15.TabIndex = 45
        Me.Label15.Text = "ページの大きさ　横"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(780, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "表記"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(780, 64)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(29, 12)
        Me.Label19.TabIndex = 49
        Me.Label19.Text = "表記"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(780, 91)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 52
        Me.Label20.Text = "表記"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(780, 114)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "表記"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(780, 9)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 12)
        Me.Label16.TabIndex = 61
        Me.Label16.Text = "ポイント　　　　　ｍｍ概算"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(758, 242)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 63
        Me.Label17.Text = "作成状況"
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Items.AddRange(New Object() {"ピンクストライプ", "無地", "ブラック", "Animal（動物）", "School events　（学校行事）"})
        Me.ListBox1.Location = New System.Drawing.Point(43, 414)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(196, 136)
        Me.ListBox1.TabIndex = 65
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(257, 377)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(73, 12)
        Me.Label22.TabIndex = 67
        Me.Label22.Text = "選択レイアウト"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(410, 55)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(159, 13)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "(税込み)　2010/05月　現在"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(691, 334)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(44, 12)
        Me.Label24.TabIndex = 72
        Me.Label24.Text = "Label24"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(259, 392)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(180, 180)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 66
        Me.PictureBox5.TabStop = False
        '
        'GcShapeButton1
        '
        Me.GcShapeButton1.DefaultImage = My.Resources.Resource.y1a
        Me.GcShapeButton1.ForeColor = System.Drawing.Color.Black
        Me.GcShapeButton1.Location = New System.Drawing.Point(494, 283)
        Me.GcShapeButton1.Name = "GcShapeButton1"
        Me.GcShapeButton1.NormalImage = My.Resources.Resource.y1a
        Me.GcShapeButton1.PressedImage = My.Resources.Resource.y1b
        Me.GcShapeButton1.Size = New System.Drawing.Size(45, 48)
        Me.GcShapeButton1.TabIndex = 40
        Me.GcShapeButton1.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(244, 165)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(130, 111)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 34
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(454, 165)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(130, 111)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 32
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(667, 165)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(130, 111)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 30
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(39, 165)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(130, 111)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        '
        'GcBarCode1
        '
        Me.GcBarCode1.BarSize = CType(resources.GetObject("GcBarCode1.BarSize"), GrapeCity.Win.BarCode.ValueType.BarSize)
        Me.GcBarCode1.Location = New System.Drawing.Point(923, 196)
        Me.GcBarCode1.Name = "GcBarCode1"
        Me.GcBarCode1.QRCode = CType(resources.GetObject("GcBarCode1.QRCode"), GrapeCity.Win.BarCode.Options.QRCode)
        Me.GcBarCode1.Size = New System.Drawing.Size(50, 50)
        Me.GcBarCode1.Type = GrapeCity.Win.BarCode.ValueType.BarType.QRCode
        Me.GcBarCode1.Value = "12345testあああ"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(900, 264)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 12)
        Me.Label25.TabIndex = 76
        Me.Label25.Text = "Label25"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(900, 285)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(44, 12)
        Me.Label26.TabIndex = 75
        Me.Label26.Text = "Label26"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(743, 179)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(108, 29)
        Me.Button2.TabIndex = 78
        Me.Button2.Text = "PDF作成NEW"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(357, 334)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(44, 12)
        Me.Label27.TabIndex = 80
        Me.Label27.Text = "Label27"
        Me.Label27.Visible = False
        '
        'ImageKit1
        '
        Me.ImageKit1.AllowDrop = True
        Me.ImageKit1.BackColor = System.Drawing.Color.White
        Me.ImageKit1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageKit1.DefaultMouseCursor = System.Windows.Forms.Cursors.Default
        Me.ImageKit1.DXFBlack = False
        Me.ImageKit1.Grad = Newtone.ImageKit.Win.LengthUnit.mm
        Me.ImageKit1.GradBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ImageKit1.GradColor = System.Drawing.Color.Black
        Me.ImageKit1.Grid = Newtone.ImageKit.Win.LengthUnit.mm
        Me.ImageKit1.GridColor = System.Drawing.Color.Silver
        Me.ImageKit1.GridSpace = 10
        Me.ImageKit1.InvalidHatchPattern = Newtone.ImageKit.Win.HatchPattern.Diagonal
        Me.ImageKit1.Location = New System.Drawing.Point(565, 331)
        Me.ImageKit1.MouseWheelDirection = Newtone.ImageKit.Win.WheelDirection.DownZoomOut
        Me.ImageKit1.Name = "ImageKit1"
        Me.ImageKit1.Rect = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ImageKit1.RectDrawRatio = 0
        Me.ImageKit1.RectMouseCursor = System.Windows.Forms.Cursors.SizeAll
        Me.ImageKit1.Refine1BitImage = True
        Me.ImageKit1.Size = New System.Drawing.Size(29, 34)
        Me.ImageKit1.TabIndex = 82
        Me.ImageKit1.Text = "ImageKit1"
        Me.ImageKit1.ToolTip = Newtone.ImageKit.Win.LengthUnit.mm
        Me.ImageKit1.TransparentBlue = CType(0, Byte)
        Me.ImageKit1.TransparentGreen = CType(0, Byte)
        Me.ImageKit1.TransparentRed = CType(0, Byte)
        Me.ImageKit1.Visible = False
        '
        'IntroductionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(652, 369)
        Me.Controls.Add(Me.ImageKit1)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.GcBarCode1)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.button1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GcShapeButton1)
        Me.Controls.Add(Me.GcRadioButton4)
        Me.Controls.Add(Me.GcRadioButton3)
        Me.Controls.Add(Me.GcRadioButton2)
        Me.Controls.Add(Me.GcRadioButton1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IntroductionForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "はじめに"
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents GcRadioButton1 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcRadioButton2 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcRadioButton3 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcRadioButton4 As GrapeCity.Win.Buttons.GcRadioButton
    Friend WithEvents GcShapeButton1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents button1 As System.Windows.Forms.Button
    Friend WithEvents _C1Pdf As C1.C1Pdf.C1PdfDocument
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents GcBarCode1 As GrapeCity.Win.BarCode.GcBarCode
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents ImageKit1 As Newtone.ImageKit.Win.ImageKit
End Class
