Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim MouseOperations4 As Jiun.Windows.Forms.MouseOperations = New Jiun.Windows.Forms.MouseOperations
        '
        'GroupBox5
        '
        Me.GroupBox5.TabIndex = 52
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "背景色、背景、フレーム"
        Me.GroupBox5.Visible = False
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(18, 15)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox8.TabIndex = 52
        Me.CheckBox8.Text = "両面"
        Me.CheckBox8.UseVisualStyleBackColor = True
        Me.CheckBox8.Visible = False
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(87, 35)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 49
        Me.Label33.Text = "1ページ"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(17, 35)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(0, 12)
        Me.Label34.TabIndex = 48
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(157, 75)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(44, 12)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "Label31"
        Me.Label31.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(157, 63)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(44, 12)
        Me.Label30.TabIndex = 36
        Me.Label30.Text = "Label30"
        Me.Label30.Visible = False
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.Controls.Add(Me.PictureBox3)
        Me.Panel6.Controls.Add(Me.PictureBox2)
        Me.Panel6.Controls.Add(Me.PictureBox4)
        Me.Panel6.Controls.Add(Me.PictureBox5)
        Me.Panel6.Location = New System.Drawing.Point(14, 47)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(142, 100)
        Me.Panel6.TabIndex = 4
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox3.Location = New System.Drawing.Point(0, 58)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(71, 40)
        Me.PictureBox3.TabIndex = 6
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Location = New System.Drawing.Point(71, 59)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(71, 40)
        Me.PictureBox2.TabIndex = 5
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox4.Location = New System.Drawing.Point(71, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(71, 40)
        Me.PictureBox4.TabIndex = 4
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox5.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(71, 40)
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(997, 21)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(41, 12)
        Me.Label42.TabIndex = 53
        Me.Label42.Text = "label42"
        Me.Label42.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.ComboBox4)
        Me.GroupBox4.Controls.Add(Me.Panel8)
        Me.GroupBox4.Controls.Add(Me.Panel7)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Location = New System.Drawing.Point(809, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(204, 151)
        Me.GroupBox4.TabIndex = 51
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "貼り付け位置"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(104, 35)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(41, 12)
        Me.Label32.TabIndex = 47
        Me.Label32.Text = "1ページ"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(16, 35)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(0, 12)
        Me.Label18.TabIndex = 46
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"１面", "２面", "４面", "６面", "８面"})
        Me.ComboBox4.Location = New System.Drawing.Point(104, 12)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(71, 20)
        Me.ComboBox4.TabIndex = 45
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.White
        Me.Panel8.Controls.Add(Me.RightButton8)
        Me.Panel8.Controls.Add(Me.RightButton6)
        Me.Panel8.Controls.Add(Me.RightButton4)
        Me.Panel8.Controls.Add(Me.RightButton2)
        Me.Panel8.Controls.Add(Me.RightButton7)
        Me.Panel8.Controls.Add(Me.RightButton5)
        Me.Panel8.Controls.Add(Me.RightButton3)
        Me.Panel8.Controls.Add(Me.RightButton1)
        Me.Panel8.Location = New System.Drawing.Point(106, 48)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(87, 100)
        Me.Panel8.TabIndex = 44
        '
        'RightButton8
        '
        Me.RightButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton8.Location = New System.Drawing.Point(44, 75)
        Me.RightButton8.Name = "gr8"
        Me.RightButton8.Size = New System.Drawing.Size(27, 25)
        Me.RightButton8.TabIndex = 16
        Me.RightButton8.Text = "8"
        Me.RightButton8.UseVisualStyleBackColor = False
        Me.RightButton8.Visible = False
        '
        'RightButton6
        '
        Me.RightButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton6.Location = New System.Drawing.Point(44, 52)
        Me.RightButton6.Name = "gr6"
        Me.RightButton6.Size = New System.Drawing.Size(27, 25)
        Me.RightButton6.TabIndex = 15
        Me.RightButton6.Text = "6"
        Me.RightButton6.UseVisualStyleBackColor = False
        Me.RightButton6.Visible = False
        '
        'RightButton4
        '
        Me.RightButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton4.Location = New System.Drawing.Point(44, 28)
        Me.RightButton4.Name = "gr4"
        Me.RightButton4.Size = New System.Drawing.Size(27, 25)
        Me.RightButton4.TabIndex = 14
        Me.RightButton4.Text = "4"
        Me.RightButton4.UseVisualStyleBackColor = False
        Me.RightButton4.Visible = False
        '
        'RightButton2
        '
        Me.RightButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton2.Location = New System.Drawing.Point(44, 4)
        Me.RightButton2.Name = "gr2"
        Me.RightButton2.Size = New System.Drawing.Size(27, 25)
        Me.RightButton2.TabIndex = 13
        Me.RightButton2.Text = "2"
        Me.RightButton2.UseVisualStyleBackColor = False
        Me.RightButton2.Visible = False
        '
        'RightButton7
        '
        Me.RightButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton7.Location = New System.Drawing.Point(9, 76)
        Me.RightButton7.Name = "gr7"
        Me.RightButton7.Size = New System.Drawing.Size(27, 25)
        Me.RightButton7.TabIndex = 12
        Me.RightButton7.Text = "7"
        Me.RightButton7.UseVisualStyleBackColor = False
        Me.RightButton7.Visible = False
        '
        'RightButton5
        '
        Me.RightButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton5.Location = New System.Drawing.Point(9, 53)
        Me.RightButton5.Name = "gr5"
        Me.RightButton5.Size = New System.Drawing.Size(27, 25)
        Me.RightButton5.TabIndex = 11
        Me.RightButton5.Text = "5"
        Me.RightButton5.UseVisualStyleBackColor = False
        Me.RightButton5.Visible = False
        '
        'RightButton3
        '
        Me.RightButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton3.Location = New System.Drawing.Point(9, 29)
        Me.RightButton3.Name = "gr3"
        Me.RightButton3.Size = New System.Drawing.Size(27, 25)
        Me.RightButton3.TabIndex = 10
        Me.RightButton3.Text = "3"
        Me.RightButton3.UseVisualStyleBackColor = False
        Me.RightButton3.Visible = False
        '
        'RightButton1
        '
        Me.RightButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RightButton1.Location = New System.Drawing.Point(9, 4)
        Me.RightButton1.Name = "gr1"
        Me.RightButton1.Size = New System.Drawing.Size(27, 25)
        Me.RightButton1.TabIndex = 9
        Me.RightButton1.Text = "1"
        Me.RightButton1.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.White
        Me.Panel7.Controls.Add(Me.LeftButton8)
        Me.Panel7.Controls.Add(Me.LeftButton6)
        Me.Panel7.Controls.Add(Me.LeftButton4)
        Me.Panel7.Controls.Add(Me.LeftButton2)
        Me.Panel7.Controls.Add(Me.LeftButton7)
        Me.Panel7.Controls.Add(Me.LeftButton5)
        Me.Panel7.Controls.Add(Me.LeftButton3)
        Me.Panel7.Controls.Add(Me.LeftButton1)
        Me.Panel7.Location = New System.Drawing.Point(16, 47)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(82, 100)
        Me.Panel7.TabIndex = 43
        '
        'LeftButton8
        '
        Me.LeftButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton8.Location = New System.Drawing.Point(44, 75)
        Me.LeftButton8.Name = "gl8"
        Me.LeftButton8.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton8.TabIndex = 8
        Me.LeftButton8.Text = "8"
        Me.LeftButton8.UseVisualStyleBackColor = False
        Me.LeftButton8.Visible = False
        '
        'LeftButton6
        '
        Me.LeftButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton6.Location = New System.Drawing.Point(44, 52)
        Me.LeftButton6.Name = "gl6"
        Me.LeftButton6.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton6.TabIndex = 7
        Me.LeftButton6.Text = "6"
        Me.LeftButton6.UseVisualStyleBackColor = False
        Me.LeftButton6.Visible = False
        '
        'LeftButton4
        '
        Me.LeftButton4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton4.Location = New System.Drawing.Point(44, 28)
        Me.LeftButton4.Name = "gl4"
        Me.LeftButton4.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton4.TabIndex = 6
        Me.LeftButton4.Text = "4"
        Me.LeftButton4.UseVisualStyleBackColor = False
        Me.LeftButton4.Visible = False
        '
        'LeftButton2
        '
        Me.LeftButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton2.Location = New System.Drawing.Point(44, 3)
        Me.LeftButton2.Name = "gl2"
        Me.LeftButton2.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton2.TabIndex = 5
        Me.LeftButton2.Text = "2"
        Me.LeftButton2.UseVisualStyleBackColor = False
        Me.LeftButton2.Visible = False
        '
        'LeftButton7
        '
        Me.LeftButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton7.Location = New System.Drawing.Point(9, 76)
        Me.LeftButton7.Name = "gl7"
        Me.LeftButton7.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton7.TabIndex = 4
        Me.LeftButton7.Text = "7"
        Me.LeftButton7.UseVisualStyleBackColor = False
        Me.LeftButton7.Visible = False
        '
        'LeftButton5
        '
        Me.LeftButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton5.Location = New System.Drawing.Point(9, 53)
        Me.LeftButton5.Name = "gl5"
        Me.LeftButton5.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton5.TabIndex = 3
        Me.LeftButton5.Text = "5"
        Me.LeftButton5.UseVisualStyleBackColor = False
        Me.LeftButton5.Visible = False
        '
        'LeftButton3
        '
        Me.LeftButton3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton3.Location = New System.Drawing.Point(9, 29)
        Me.LeftButton3.Name = "gl3"
        Me.LeftButton3.Size = New System.Drawing.Size(27, 25)
        Me.LeftButton3.TabIndex = 2
        Me.LeftButton3.Text = "3"
        Me.LeftButton3.UseVisualStyleBackColor = False
        Me.LeftButton3.Visible = False
        '
        'LeftButton1
        '
        Me.LeftButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.LeftButton1.Location = New System.Drawing.Point(9, 3)
        Me.LeftButton1.Name = "gl1"
        Me.LeftButton1.Size = New System.Drawing.Size(27, 29)
        Me.LeftButton1.TabIndex = 1
        Me.LeftButton1.Text = "1"
        Me.LeftButton1.UseVisualStyleBackColor = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 15)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 12)
        Me.Label19.TabIndex = 26
        Me.Label19.Text = "貼り付け面数"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(758, 4)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(44, 12)
        Me.Label14.TabIndex = 34
        Me.Label14.Text = "Label14"
        Me.Label14.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.dl2)
        Me.Panel1.Controls.Add(Me.cline6)
        Me.Panel1.Controls.Add(Me.cline5)
        Me.Panel1.Controls.Add(Me.LayoutEdgeLabel)
        Me.Panel1.Controls.Add(Me.cline4)
        Me.Panel1.Controls.Add(Me.cline3)
        Me.Panel1.Controls.Add(Me.cline2)
        Me.Panel1.Controls.Add(Me.cline1)
        Me.Panel1.Controls.Add(Me.DetailLabelThree)
        Me.Panel1.Controls.Add(Me.LayerControl1)
        Me.Panel1.Controls.Add(Me.ImageKit3)
        Me.Panel1.Location = New System.Drawing.Point(59, 206)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(919, 456)
        Me.Panel1.TabIndex = 37
        '
        'dl2
        '
        Me.dl2.BackColor = System.Drawing.Color.DarkGray
        Me.dl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dl2.Location = New System.Drawing.Point(741, 15)
        Me.dl2.Name = "dl2"
        Me.dl2.Size = New System.Drawing.Size(10, 140)
        Me.dl2.TabIndex = 63
        Me.dl2.Visible = False
        '
        'cline6
        '
        Me.cline6.BackColor = System.Drawing.Color.Crimson
        Me.cline6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline6.Location = New System.Drawing.Point(893, 42)
        Me.cline6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline6.Name = "cline6"
        Me.cline6.Size = New System.Drawing.Size(13, 100)
        Me.cline6.TabIndex = 62
        Me.cline6.Visible = False
        '
        'cline5
        '
        Me.cline5.BackColor = System.Drawing.Color.Crimson
        Me.cline5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline5.Location = New System.Drawing.Point(868, 42)
        Me.cline5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline5.Name = "cline5"
        Me.cline5.Size = New System.Drawing.Size(13, 100)
        Me.cline5.TabIndex = 61
        Me.cline5.Visible = False
        '
        'LayoutEdgeLabel
        '
        Me.LayoutEdgeLabel.BackColor = System.Drawing.Color.DarkGray
        Me.LayoutEdgeLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LayoutEdgeLabel.Location = New System.Drawing.Point(757, 15)
        Me.LayoutEdgeLabel.Name = "dl1"
        Me.LayoutEdgeLabel.Size = New System.Drawing.Size(10, 140)
        Me.LayoutEdgeLabel.TabIndex = 60
        Me.LayoutEdgeLabel.Visible = False
        '
        'cline4
        '
        Me.cline4.BackColor = System.Drawing.Color.Crimson
        Me.cline4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline4.Location = New System.Drawing.Point(833, 72)
        Me.cline4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline4.Name = "cline4"
        Me.cline4.Size = New System.Drawing.Size(16, 117)
        Me.cline4.TabIndex = 59
        Me.cline4.Visible = False
        '
        'cline3
        '
        Me.cline3.BackColor = System.Drawing.Color.Crimson
        Me.cline3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline3.Location = New System.Drawing.Point(789, 82)
        Me.cline3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline3.Name = "cline3"
        Me.cline3.Size = New System.Drawing.Size(13, 100)
        Me.cline3.TabIndex = 58
        Me.cline3.Visible = False
        '
        'cline2
        '
        Me.cline2.BackColor = System.Drawing.Color.Crimson
        Me.cline2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline2.Location = New System.Drawing.Point(813, 142)
        Me.cline2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline2.Name = "cline2"
        Me.cline2.Size = New System.Drawing.Size(13, 100)
        Me.cline2.TabIndex = 57
        Me.cline2.Visible = False
        '
        'cline1
        '
        Me.cline1.BackColor = System.Drawing.Color.Crimson
        Me.cline1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cline1.Location = New System.Drawing.Point(813, 15)
        Me.cline1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.cline1.Name = "cline1"
        Me.cline1.Size = New System.Drawing.Size(13, 100)
        Me.cline1.TabIndex = 56
        Me.cline1.Visible = False
        '
        'DetailLabelThree
        '
        Me.DetailLabelThree.BackColor = System.Drawing.Color.DarkGray
        Me.DetailLabelThree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DetailLabelThree.Location = New System.Drawing.Point(741, 210)
        Me.DetailLabelThree.Name = "dl3"
        Me.DetailLabelThree.Size = New System.Drawing.Size(10, 154)
        Me.DetailLabelThree.TabIndex = 2
        Me.DetailLabelThree.Visible = False
        '
        'LayerControl1
        '
        Me.LayerControl1.BackColor = System.Drawing.Color.Transparent
        Me.LayerControl1.BackgroundImage = My.Resources.Resources.backw
        Me.LayerControl1.CreateLayerDesigner = Nothing
        Me.LayerControl1.Cursor = System.Windows.Forms.Cursors.Default
        Me.LayerControl1.Location = New System.Drawing.Point(304, 197)
        Me.LayerControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.LayerControl1.MouseOperations = MouseOperations4
        Me.LayerControl1.Name = "LayerControl1"
        Me.LayerControl1.Size = New System.Drawing.Size(486, 193)
        Me.LayerControl1.TabIndex = 1
        Me.LayerControl1.Text = "LayerControl1"
        Me.LayerControl1.Visible = False
        '
        'ImageKit3
        '
        Me.ImageKit3.AllowDrop = True
        Me.ImageKit3.BackColor = System.Drawing.Color.White
        Me.ImageKit3.BorderColor = System.Drawing.Color.DimGray
        Me.ImageKit3.BorderVisible = False
        Me.ImageKit3.Cursor = System.Windows.Forms.Cursors.Default
        Me.ImageKit3.DefaultMouseCursor = System.Windows.Forms.Cursors.Default
        Me.ImageKit3.DXFBlack = False
        Me.ImageKit3.Grad = Newtone.ImageKit.Win.LengthUnit.Millimeter
        Me.ImageKit3.GradBackgroundColor = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(216, Byte), Integer))
        Me.ImageKit3.GradColor = System.Drawing.Color.Black
        Me.ImageKit3.Grid = Newtone.ImageKit.Win.LengthUnit.Millimeter
        Me.ImageKit3.GridColor = System.Drawing.Color.Silver
        Me.ImageKit3.GridSpace = 10.0R
        Me.ImageKit3.InvalidHatchPattern = Newtone.ImageKit.Win.HatchPattern.OblicateLeftUp
        Me.ImageKit3.Location = New System.Drawing.Point(0, 0)
        Me.ImageKit3.MouseWheelDirection = Newtone.ImageKit.Win.WheelDirection.PosToNegToBottom
        Me.ImageKit3.Name = "ImageKit3"
        Me.ImageKit3.Rect = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.ImageKit3.RectDrawRatio = 0.0R
        Me.ImageKit3.RectMouseCursor = System.Windows.Forms.Cursors.SizeAll
        Me.ImageKit3.Refine1BitImage = True
        Me.ImageKit3.ScaledImageAlign = Newtone.ImageKit.Win.Align.TopLeft
        Me.ImageKit3.Size = New System.Drawing.Size(709, 364)
        Me.ImageKit3.TabIndex = 3
        Me.ImageKit3.Text = "ImageKit3"
        Me.ImageKit3.TransparentBlue = CType(0, Byte)
        Me.ImageKit3.TransparentGreen = CType(0, Byte)
        Me.ImageKit3.TransparentRed = CType(0, Byte)
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.Label29)
        Me.Panel10.Controls.Add(Me.Label28)
        Me.Panel10.Controls.Add(Me.Button6)
        Me.Panel10.Controls.Add(Me.Button5)
        Me.Panel10.Controls.Add(Me.Button3)
        Me.Panel10.Controls.Add(Me.Label27)
        Me.Panel10.Location = New System.Drawing.Point(829, 841)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(244, 61)
        Me.Panel10.TabIndex = 38
        Me.Panel10.Visible = False
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(106, 30)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(47, 12)
        Me.Label29.TabIndex = 49
        Me.Label29.Text = "貼り付け"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(44, 30)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(32, 12)
        Me.Label28.TabIndex = 48
        Me.Label28.Text = "コピー"
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button6.Location = New System.Drawing.Point(108, 4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(66, 22)
        Me.Button6.TabIndex = 47
        Me.Button6.Text = "貼り付け"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button5.Location = New System.Drawing.Point(46, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(56, 22)
        Me.Button5.TabIndex = 46
        Me.Button5.Text = "コピー"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Button3.Location = New System.Drawing.Point(6, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(30, 22)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "×"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 30)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(29, 12)
        Me.Label27.TabIndex = 38
        Me.Label27.Text = "削除"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.NumericUpDown3.Location = New System.Drawing.Point(1109, 58)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(46, 19)
        Me.NumericUpDown3.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.NumericUpDown3, "　数値（半角）を入力するか" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "右のUpDownで数値を変更" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "し" & _
        "て下さい。　貼り付け時には" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "０度で張り付きます。")
        Me.NumericUpDown3.Visible = False
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDown2.Location = New System.Drawing.Point(1018, 57)
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(46, 19)
        Me.NumericUpDown2.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.NumericUpDown2, "　8～100までの間の数値（半角）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "を入力するか、右のUpDownで" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "数値を変更して下さい。")
        Me.NumericUpDown2.Value = New Decimal(New Integer() {30, 0, 0, 0})
        Me.NumericUpDown2.Visible = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(112, 19)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(48, 16)
        Me.CheckBox2.TabIndex = 31
        Me.CheckBox2.Text = "縦置"
        Me.ToolTip1.SetToolTip(Me.CheckBox2, "縦置では、スペースはご利用いただけません。記号も中心にレイアウトされます。")
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label47)
        Me.GroupBox7.Controls.Add(Me.Label48)
        Me.GroupBox7.Controls.Add(Me.ComboBox3)
        Me.GroupBox7.Controls.Add(Me.Panel11)
        Me.GroupBox7.Controls.Add(Me.Panel12)
        Me.GroupBox7.Controls.Add(Me.Label49)
        Me.GroupBox7.Location = New System.Drawing.Point(477, 8)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(186, 150)
        Me.GroupBox7.TabIndex = 53
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "テキストの貼り付け位置"
        Me.ToolTip1.SetToolTip(Me.GroupBox7, "文字を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "HELP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "HELP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(92, 34)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(41, 12)
        Me.Label47.TabIndex = 47
        Me.Label47.Text = "1ページ"
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(14, 34)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(0, 12)
        Me.Label48.TabIndex = 46
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Items.AddRange(New Object() {"１面", "２面", "４面"})
        Me.ComboBox3.Location = New System.Drawing.Point(94, 11)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(71, 20)
        Me.ComboBox3.TabIndex = 45
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.White
        Me.Panel11.Controls.Add(Me.TopRightButton8)
        Me.Panel11.Controls.Add(Me.TopRightButton6)
        Me.Panel11.Controls.Add(Me.tr4)
        Me.Panel11.Controls.Add(Me.tr2)
        Me.Panel11.Controls.Add(Me.TopRightButton7)
        Me.Panel11.Controls.Add(Me.TopRightButton5)
        Me.Panel11.Controls.Add(Me.tr3)
        Me.Panel11.Controls.Add(Me.tr1)
        Me.Panel11.Location = New System.Drawing.Point(94, 48)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(87, 100)
        Me.Panel11.TabIndex = 44
        '
        'TopRightButton8
        '
        Me.TopRightButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopRightButton8.Location = New System.Drawing.Point(44, 75)
        Me.TopRightButton8.Name = "tr8"
        Me.TopRightButton8.Size = New System.Drawing.Size(27, 25)
        Me.TopRightButton8.TabIndex = 16
        Me.TopRightButton8.Text = "8"
        Me.TopRightButton8.UseVisualStyleBackColor = False
        Me.TopRightButton8.Visible = False
        '
        'TopRightButton6
        '
        Me.TopRightButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopRightButton6.Location = New System.Drawing.Point(44, 52)
        Me.TopRightButton6.Name = "tr6"
        Me.TopRightButton6.Size = New System.Drawing.Size(27, 25)
        Me.TopRightButton6.TabIndex = 15
        Me.TopRightButton6.Text = "6"
        Me.TopRightButton6.UseVisualStyleBackColor = False
        Me.TopRightButton6.Visible = False
        '
        'tr4
        '
        Me.tr4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tr4.Location = New System.Drawing.Point(44, 28)
        Me.tr4.Name = "tr4"
        Me.tr4.Size = New System.Drawing.Size(27, 25)
        Me.tr4.TabIndex = 14
        Me.tr4.Text = "4"
        Me.tr4.UseVisualStyleBackColor = False
        Me.tr4.Visible = False
        '
        'tr2
        '
        Me.tr2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tr2.Location = New System.Drawing.Point(44, 4)
        Me.tr2.Name = "tr2"
        Me.tr2.Size = New System.Drawing.Size(27, 25)
        Me.tr2.TabIndex = 13
        Me.tr2.Text = "2"
        Me.tr2.UseVisualStyleBackColor = False
        Me.tr2.Visible = False
        '
        'TopRightButton7
        '
        Me.TopRightButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopRightButton7.Location = New System.Drawing.Point(9, 76)
        Me.TopRightButton7.Name = "tr7"
        Me.TopRightButton7.Size = New System.Drawing.Size(27, 25)
        Me.TopRightButton7.TabIndex = 12
        Me.TopRightButton7.Text = "7"
        Me.TopRightButton7.UseVisualStyleBackColor = False
        Me.TopRightButton7.Visible = False
        '
        'TopRightButton5
        '
        Me.TopRightButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopRightButton5.Location = New System.Drawing.Point(9, 53)
        Me.TopRightButton5.Name = "tr5"
        Me.TopRightButton5.Size = New System.Drawing.Size(27, 25)
        Me.TopRightButton5.TabIndex = 11
        Me.TopRightButton5.Text = "5"
        Me.TopRightButton5.UseVisualStyleBackColor = False
        Me.TopRightButton5.Visible = False
        '
        'tr3
        '
        Me.tr3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tr3.Location = New System.Drawing.Point(9, 29)
        Me.tr3.Name = "tr3"
        Me.tr3.Size = New System.Drawing.Size(27, 25)
        Me.tr3.TabIndex = 10
        Me.tr3.Text = "3"
        Me.tr3.UseVisualStyleBackColor = False
        Me.tr3.Visible = False
        '
        'tr1
        '
        Me.tr1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tr1.Location = New System.Drawing.Point(9, 4)
        Me.tr1.Name = "tr1"
        Me.tr1.Size = New System.Drawing.Size(27, 25)
        Me.tr1.TabIndex = 9
        Me.tr1.Text = "1"
        Me.tr1.UseVisualStyleBackColor = False
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.White
        Me.Panel12.Controls.Add(Me.TopLeftButton8)
        Me.Panel12.Controls.Add(Me.TopLeftButton6)
        Me.Panel12.Controls.Add(Me.tl4)
        Me.Panel12.Controls.Add(Me.tl2)
        Me.Panel12.Controls.Add(Me.TopLeftButton7)
        Me.Panel12.Controls.Add(Me.TopLeftButton5)
        Me.Panel12.Controls.Add(Me.tl3)
        Me.Panel12.Controls.Add(Me.tl1)
        Me.Panel12.Location = New System.Drawing.Point(7, 48)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(82, 100)
        Me.Panel12.TabIndex = 43
        '
        'TopLeftButton8
        '
        Me.TopLeftButton8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopLeftButton8.Location = New System.Drawing.Point(44, 75)
        Me.TopLeftButton8.Name = "tl8"
        Me.TopLeftButton8.Size = New System.Drawing.Size(27, 25)
        Me.TopLeftButton8.TabIndex = 8
        Me.TopLeftButton8.Text = "8"
        Me.TopLeftButton8.UseVisualStyleBackColor = False
        Me.TopLeftButton8.Visible = False
        '
        'TopLeftButton6
        '
        Me.TopLeftButton6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopLeftButton6.Location = New System.Drawing.Point(44, 52)
        Me.TopLeftButton6.Name = "tl6"
        Me.TopLeftButton6.Size = New System.Drawing.Size(27, 25)
        Me.TopLeftButton6.TabIndex = 7
        Me.TopLeftButton6.Text = "6"
        Me.TopLeftButton6.UseVisualStyleBackColor = False
        Me.TopLeftButton6.Visible = False
        '
        'tl4
        '
        Me.tl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tl4.Location = New System.Drawing.Point(44, 28)
        Me.tl4.Name = "tl4"
        Me.tl4.Size = New System.Drawing.Size(27, 25)
        Me.tl4.TabIndex = 6
        Me.tl4.Text = "4"
        Me.tl4.UseVisualStyleBackColor = False
        Me.tl4.Visible = False
        '
        'tl2
        '
        Me.tl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tl2.Location = New System.Drawing.Point(44, 3)
        Me.tl2.Name = "tl2"
        Me.tl2.Size = New System.Drawing.Size(27, 25)
        Me.tl2.TabIndex = 5
        Me.tl2.Text = "2"
        Me.tl2.UseVisualStyleBackColor = False
        Me.tl2.Visible = False
        '
        'TopLeftButton7
        '
        Me.TopLeftButton7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopLeftButton7.Location = New System.Drawing.Point(9, 76)
        Me.TopLeftButton7.Name = "tl7"
        Me.TopLeftButton7.Size = New System.Drawing.Size(27, 25)
        Me.TopLeftButton7.TabIndex = 4
        Me.TopLeftButton7.Text = "7"
        Me.TopLeftButton7.UseVisualStyleBackColor = False
        Me.TopLeftButton7.Visible = False
        '
        'TopLeftButton5
        '
        Me.TopLeftButton5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.TopLeftButton5.Location = New System.Drawing.Point(9, 53)
        Me.TopLeftButton5.Name = "tl5"
        Me.TopLeftButton5.Size = New System.Drawing.Size(27, 25)
        Me.TopLeftButton5.TabIndex = 3
        Me.TopLeftButton5.Text = "5"
        Me.TopLeftButton5.UseVisualStyleBackColor = False
        Me.TopLeftButton5.Visible = False
        '
        'tl3
        '
        Me.tl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tl3.Location = New System.Drawing.Point(9, 29)
        Me.tl3.Name = "tl3"
        Me.tl3.Size = New System.Drawing.Size(27, 25)
        Me.tl3.TabIndex = 2
        Me.tl3.Text = "3"
        Me.tl3.UseVisualStyleBackColor = False
        Me.tl3.Visible = False
        '
        'tl1
        '
        Me.tl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tl1.Location = New System.Drawing.Point(9, 6)
        Me.tl1.Name = "tl1"
        Me.tl1.Size = New System.Drawing.Size(60, 17)
        Me.tl1.TabIndex = 1
        Me.tl1.Text = "1"
        Me.tl1.UseVisualStyleBackColor = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(14, 17)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(71, 12)
        Me.Label49.TabIndex = 26
        Me.Label49.Text = "貼り付け面数"
        '
        'GcShapeButton5
        '
        Me.GcShapeButton5.AllowDrop = True
        Me.GcShapeButton5.DefaultImage = My.Resources.Resource.gt1a
        Me.GcShapeButton5.Location = New System.Drawing.Point(721, 77)
        Me.GcShapeButton5.Name = "GcShapeButton5"
        Me.GcShapeButton5.NormalImage = My.Resources.Resource.gt1a
        Me.GcShapeButton5.PressedImage = My.Resources.Resource.gt1b
        Me.GcShapeButton5.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton5.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.GcShapeButton5, "画像ファイルをドロップで画像が追加できます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "利用可能な画像形式は、JPG、BMP、PNG" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "になります。")
        Me.GcShapeButton5.UseVisualStyleBackColor = True
        '
        'Thumbnail1
        '
        Me.Thumbnail1.Button3D = False
        Me.Thumbnail1.ColumnNumber = 6
        Me.Thumbnail1.EnableMouseMoveButton = True
        Me.Thumbnail1.FileExtension = "BMP;JPG;PNG"
        Me.Thumbnail1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Thumbnail1.Location = New System.Drawing.Point(3, 6)
        Me.Thumbnail1.Name = "Thumbnail1"
        Me.Thumbnail1.ScrollDirection = Newtone.ImageKit.Win.ThumbnailScrollDirection.Horizon
        Me.Thumbnail1.Size = New System.Drawing.Size(712, 147)
        Me.Thumbnail1.Sort = Newtone.ImageKit.Win.ThumbnailSort.Name
        Me.Thumbnail1.SortDate = Newtone.ImageKit.Win.ThumbnailSortDate.FileDate_iFinder
        Me.Thumbnail1.SortOrder = System.Windows.Forms.SortOrder.Ascending
        Me.Thumbnail1.Style = Newtone.ImageKit.Win.ThumbnailStyle.List
        Me.Thumbnail1.TabIndex = 0
        Me.Thumbnail1.Text = "Thumbnail1"
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.SystemColors.Control
        Me.Panel13.Controls.Add(Me.GcTabControl2)
        Me.Panel13.Location = New System.Drawing.Point(59, 6)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(1355, 195)
        Me.Panel13.TabIndex = 39
        '
        'GcTabControl2
        '
        Me.GcTabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.GcTabControl2.Appearance = GrapeCity.Win.Containers.TabAppearance.FlatButtons
        Me.GcTabControl2.BackColor = System.Drawing.SystemColors.Control
        Me.GcTabControl2.Cursor = System.Windows.Forms.Cursors.Default
        Me.GcTabControl2.Location = New System.Drawing.Point(0, 1)
        Me.GcTabControl2.Name = "GcTabControl2"
        Me.GcTabControl2.Size = New System.Drawing.Size(1258, 191)
        Me.GcTabControl2.TabIndex = 0
        Me.GcTabControl2.TabPages.Add(Me.GcTabPage4)
        Me.GcTabControl2.TabPages.Add(Me.GcTabPage5)
        Me.GcTabControl2.TabPages.Add(Me.GcTabPage7)
        Me.GcTabControl2.TabPages.Add(Me.GcTabPage6)
        Me.GcTabControl2.TabPages.Add(Me.GcTabPage8)
        '
        'GcTabPage4
        '
        Me.GcTabPage4.Controls.Add(Me.CheckBox3)
        Me.GcTabPage4.Controls.Add(Me.Label22)
        Me.GcTabPage4.Controls.Add(Me.Label62)
        Me.GcTabPage4.Controls.Add(Me.GroupBox4)
        Me.GcTabPage4.Controls.Add(Me.Label57)
        Me.GcTabPage4.Controls.Add(Me.Thumbnail1)
        Me.GcTabPage4.Controls.Add(Me.Label14)
        Me.GcTabPage4.Controls.Add(Me.GcShapeButton5)
        Me.GcTabPage4.Controls.Add(Me.GcShapeButton16)
        Me.GcTabPage4.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage4.Name = "GcTabPage4"
        Me.GcTabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage4.Size = New System.Drawing.Size(1250, 163)
        Me.GcTabPage4.TabIndex = 0
        Me.GcTabPage4.Text = "画像"
        Me.GcTabPage4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(721, 141)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(88, 16)
        Me.CheckBox3.TabIndex = 76
        Me.CheckBox3.Text = "ﾌｧｲﾙ名表示"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AllowDrop = True
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(719, 126)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 12)
        Me.Label22.TabIndex = 75
        Me.Label22.Text = "画像の追加"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(760, 21)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(44, 12)
        Me.Label62.TabIndex = 73
        Me.Label62.Text = "Label62"
        Me.Label62.Visible = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(718, 54)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 12)
        Me.Label57.TabIndex = 53
        Me.Label57.Text = "画像編集"
        '
        'GcShapeButton16
        '
        Me.GcShapeButton16.DefaultImage = My.Resources.Resource.gea
        Me.GcShapeButton16.Location = New System.Drawing.Point(721, 6)
        Me.GcShapeButton16.Name = "GcShapeButton16"
        Me.GcShapeButton16.NormalImage = My.Resources.Resource.gea
        Me.GcShapeButton16.PressedImage = My.Resources.Resource.geb
        Me.GcShapeButton16.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton16.TabIndex = 54
        Me.GcShapeButton16.UseVisualStyleBackColor = True
        '
        'GcTabPage5
        '
        Me.GcTabPage5.Controls.Add(Me.GroupBox2)
        Me.GcTabPage5.Controls.Add(Me.Label76)
        Me.GcTabPage5.Controls.Add(Me.ComboBox8)
        Me.GcTabPage5.Controls.Add(Me.Label54)
        Me.GcTabPage5.Controls.Add(Me.Thumbnail2)
        Me.GcTabPage5.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage5.Name = "GcTabPage5"
        Me.GcTabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage5.Size = New System.Drawing.Size(1250, 163)
        Me.GcTabPage5.TabIndex = 1
        Me.GcTabPage5.Text = "スタンプ"
        Me.GcTabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label45)
        Me.GroupBox2.Controls.Add(Me.Label46)
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.Panel14)
        Me.GroupBox2.Controls.Add(Me.Panel15)
        Me.GroupBox2.Controls.Add(Me.Label51)
        Me.GroupBox2.Location = New System.Drawing.Point(809, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(204, 151)
        Me.GroupBox2.TabIndex = 92
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "貼り付け位置"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(104, 35)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(41, 12)
        Me.Label45.TabIndex = 47
        Me.Label45.Text = "1ページ"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(16, 35)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(0, 12)
        Me.Label46.TabIndex = 46
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"４面", "６面", "８面"})
        Me.ComboBox2.Location = New System.Drawing.Point(104, 12)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(71, 20)
        Me.ComboBox2.TabIndex = 45
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.White
        Me.Panel14.Controls.Add(Me.sgr8)
        Me.Panel14.Controls.Add(Me.sgr6)
        Me.Panel14.Controls.Add(Me.sgr4)
        Me.Panel14.Controls.Add(Me.sgr2)
        Me.Panel14.Controls.Add(Me.sgr7)
        Me.Panel14.Controls.Add(Me.sgr5)
        Me.Panel14.Controls.Add(Me.sgr3)
        Me.Panel14.Controls.Add(Me.sgr1)
        Me.Panel14.Location = New System.Drawing.Point(106, 48)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(87, 100)
        Me.Panel14.TabIndex = 44
        '
        'sgr8
        '
        Me.sgr8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr8.Location = New System.Drawing.Point(44, 75)
        Me.sgr8.Name = "sgr8"
        Me.sgr8.Size = New System.Drawing.Size(27, 25)
        Me.sgr8.TabIndex = 16
        Me.sgr8.Text = "8"
        Me.sgr8.UseVisualStyleBackColor = False
        Me.sgr8.Visible = False
        '
        'sgr6
        '
        Me.sgr6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr6.Location = New System.Drawing.Point(44, 52)
        Me.sgr6.Name = "sgr6"
        Me.sgr6.Size = New System.Drawing.Size(27, 25)
        Me.sgr6.TabIndex = 15
        Me.sgr6.Text = "6"
        Me.sgr6.UseVisualStyleBackColor = False
        Me.sgr6.Visible = False
        '
        'sgr4
        '
        Me.sgr4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    End Sub

End Class
