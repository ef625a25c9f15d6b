Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.sgr4.Location = New System.Drawing.Point(44, 28)
        Me.sgr4.Name = "sgr4"
        Me.sgr4.Size = New System.Drawing.Size(27, 25)
        Me.sgr4.TabIndex = 14
        Me.sgr4.Text = "4"
        Me.sgr4.UseVisualStyleBackColor = False
        Me.sgr4.Visible = False
        '
        'sgr2
        '
        Me.sgr2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr2.Location = New System.Drawing.Point(44, 4)
        Me.sgr2.Name = "sgr2"
        Me.sgr2.Size = New System.Drawing.Size(27, 25)
        Me.sgr2.TabIndex = 13
        Me.sgr2.Text = "2"
        Me.sgr2.UseVisualStyleBackColor = False
        Me.sgr2.Visible = False
        '
        'sgr7
        '
        Me.sgr7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr7.Location = New System.Drawing.Point(9, 76)
        Me.sgr7.Name = "sgr7"
        Me.sgr7.Size = New System.Drawing.Size(27, 25)
        Me.sgr7.TabIndex = 12
        Me.sgr7.Text = "7"
        Me.sgr7.UseVisualStyleBackColor = False
        Me.sgr7.Visible = False
        '
        'sgr5
        '
        Me.sgr5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr5.Location = New System.Drawing.Point(9, 53)
        Me.sgr5.Name = "sgr5"
        Me.sgr5.Size = New System.Drawing.Size(27, 25)
        Me.sgr5.TabIndex = 11
        Me.sgr5.Text = "5"
        Me.sgr5.UseVisualStyleBackColor = False
        Me.sgr5.Visible = False
        '
        'sgr3
        '
        Me.sgr3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr3.Location = New System.Drawing.Point(9, 29)
        Me.sgr3.Name = "sgr3"
        Me.sgr3.Size = New System.Drawing.Size(27, 25)
        Me.sgr3.TabIndex = 10
        Me.sgr3.Text = "3"
        Me.sgr3.UseVisualStyleBackColor = False
        Me.sgr3.Visible = False
        '
        'sgr1
        '
        Me.sgr1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgr1.Location = New System.Drawing.Point(9, 4)
        Me.sgr1.Name = "sgr1"
        Me.sgr1.Size = New System.Drawing.Size(27, 25)
        Me.sgr1.TabIndex = 9
        Me.sgr1.Text = "1"
        Me.sgr1.UseVisualStyleBackColor = False
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.White
        Me.Panel15.Controls.Add(Me.sgl8)
        Me.Panel15.Controls.Add(Me.sgl6)
        Me.Panel15.Controls.Add(Me.sgl4)
        Me.Panel15.Controls.Add(Me.sgl2)
        Me.Panel15.Controls.Add(Me.sgl7)
        Me.Panel15.Controls.Add(Me.sgl5)
        Me.Panel15.Controls.Add(Me.sgl3)
        Me.Panel15.Controls.Add(Me.sgl1)
        Me.Panel15.Location = New System.Drawing.Point(16, 47)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Size = New System.Drawing.Size(82, 100)
        Me.Panel15.TabIndex = 43
        '
        'sgl8
        '
        Me.sgl8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl8.Location = New System.Drawing.Point(44, 75)
        Me.sgl8.Name = "sgl8"
        Me.sgl8.Size = New System.Drawing.Size(27, 25)
        Me.sgl8.TabIndex = 8
        Me.sgl8.Text = "8"
        Me.sgl8.UseVisualStyleBackColor = False
        Me.sgl8.Visible = False
        '
        'sgl6
        '
        Me.sgl6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl6.Location = New System.Drawing.Point(44, 52)
        Me.sgl6.Name = "sgl6"
        Me.sgl6.Size = New System.Drawing.Size(27, 25)
        Me.sgl6.TabIndex = 7
        Me.sgl6.Text = "6"
        Me.sgl6.UseVisualStyleBackColor = False
        Me.sgl6.Visible = False
        '
        'sgl4
        '
        Me.sgl4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl4.Location = New System.Drawing.Point(44, 28)
        Me.sgl4.Name = "sgl4"
        Me.sgl4.Size = New System.Drawing.Size(27, 25)
        Me.sgl4.TabIndex = 6
        Me.sgl4.Text = "4"
        Me.sgl4.UseVisualStyleBackColor = False
        Me.sgl4.Visible = False
        '
        'sgl2
        '
        Me.sgl2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl2.Location = New System.Drawing.Point(44, 3)
        Me.sgl2.Name = "sgl2"
        Me.sgl2.Size = New System.Drawing.Size(27, 25)
        Me.sgl2.TabIndex = 5
        Me.sgl2.Text = "2"
        Me.sgl2.UseVisualStyleBackColor = False
        Me.sgl2.Visible = False
        '
        'sgl7
        '
        Me.sgl7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl7.Location = New System.Drawing.Point(9, 76)
        Me.sgl7.Name = "sgl7"
        Me.sgl7.Size = New System.Drawing.Size(27, 25)
        Me.sgl7.TabIndex = 4
        Me.sgl7.Text = "7"
        Me.sgl7.UseVisualStyleBackColor = False
        Me.sgl7.Visible = False
        '
        'sgl5
        '
        Me.sgl5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl5.Location = New System.Drawing.Point(9, 53)
        Me.sgl5.Name = "sgl5"
        Me.sgl5.Size = New System.Drawing.Size(27, 25)
        Me.sgl5.TabIndex = 3
        Me.sgl5.Text = "5"
        Me.sgl5.UseVisualStyleBackColor = False
        Me.sgl5.Visible = False
        '
        'sgl3
        '
        Me.sgl3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl3.Location = New System.Drawing.Point(9, 29)
        Me.sgl3.Name = "sgl3"
        Me.sgl3.Size = New System.Drawing.Size(27, 25)
        Me.sgl3.TabIndex = 2
        Me.sgl3.Text = "3"
        Me.sgl3.UseVisualStyleBackColor = False
        Me.sgl3.Visible = False
        '
        'sgl1
        '
        Me.sgl1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.sgl1.Location = New System.Drawing.Point(9, 3)
        Me.sgl1.Name = "sgl1"
        Me.sgl1.Size = New System.Drawing.Size(27, 29)
        Me.sgl1.TabIndex = 1
        Me.sgl1.Text = "1"
        Me.sgl1.UseVisualStyleBackColor = False
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(23, 15)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(71, 12)
        Me.Label51.TabIndex = 26
        Me.Label51.Text = "貼り付け面数"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(721, 18)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(70, 12)
        Me.Label76.TabIndex = 91
        Me.Label76.Text = "スタンプ種類："
        '
        'ComboBox8
        '
        Me.ComboBox8.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox8.FormattingEnabled = True
        Me.ComboBox8.Location = New System.Drawing.Point(721, 33)
        Me.ComboBox8.Name = "ComboBox8"
        Me.ComboBox8.Size = New System.Drawing.Size(82, 20)
        Me.ComboBox8.Sorted = True
        Me.ComboBox8.TabIndex = 90
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(761, 75)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(44, 12)
        Me.Label54.TabIndex = 88
        Me.Label54.Text = "Label54"
        Me.Label54.Visible = False
        '
        'Thumbnail2
        '
        Me.Thumbnail2.Button3D = False
        Me.Thumbnail2.ColumnNumber = 6
        Me.Thumbnail2.FileExtension = "BMP;JPG;PNG"
        Me.Thumbnail2.Location = New System.Drawing.Point(3, 6)
        Me.Thumbnail2.Name = "Thumbnail2"
        Me.Thumbnail2.ScrollDirection = Newtone.ImageKit.Win.ThumbnailScrollDirection.Horizontal
        Me.Thumbnail2.Size = New System.Drawing.Size(712, 147)
        Me.Thumbnail2.TabIndex = 53
        Me.Thumbnail2.Text = "Thumbnail2"
        '
        'GcTabPage7
        '
        Me.GcTabPage7.Controls.Add(Me.Label39)
        Me.GcTabPage7.Controls.Add(Me.ComboBox7)
        Me.GcTabPage7.Controls.Add(Me.Label42)
        Me.GcTabPage7.Controls.Add(Me.Thumbnail3)
        Me.GcTabPage7.Controls.Add(Me.GroupBox5)
        Me.GcTabPage7.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage7.Name = "GcTabPage7"
        Me.GcTabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage7.Size = New System.Drawing.Size(1250, 163)
        Me.GcTabPage7.TabIndex = 3
        Me.GcTabPage7.Text = "背景"
        Me.GcTabPage7.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(735, 25)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(71, 12)
        Me.Label39.TabIndex = 93
        Me.Label39.Text = "背景用画像："
        '
        'ComboBox7
        '
        Me.ComboBox7.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox7.FormattingEnabled = True
        Me.ComboBox7.Location = New System.Drawing.Point(737, 40)
        Me.ComboBox7.Name = "ComboBox7"
        Me.ComboBox7.Size = New System.Drawing.Size(82, 20)
        Me.ComboBox7.TabIndex = 92
        '
        'Thumbnail3
        '
        Me.Thumbnail3.Button3D = False
        Me.Thumbnail3.ColumnNumber = 6
        Me.Thumbnail3.FilePath = "D:\080322\デジカメデータ2008\08.3大宮梅"
        Me.Thumbnail3.Location = New System.Drawing.Point(3, 6)
        Me.Thumbnail3.Name = "Thumbnail3"
        Me.Thumbnail3.RowNumber = 1
        Me.Thumbnail3.ScrollDirection = Newtone.ImageKit.Win.ThumbnailScrollDirection.Horizontal
        Me.Thumbnail3.Size = New System.Drawing.Size(712, 147)
        Me.Thumbnail3.TabIndex = 53
        Me.Thumbnail3.Text = "Thumbnail3"
        '
        'GcTabPage6
        '
        Me.GcTabPage6.Controls.Add(Me.Label21)
        Me.GcTabPage6.Controls.Add(Me.TextBox3)
        Me.GcTabPage6.Controls.Add(Me.GcFontPicker1)
        Me.GcTabPage6.Controls.Add(Me.GcColorPicker1)
        Me.GcTabPage6.Controls.Add(Me.NumericUpDown3)
        Me.GcTabPage6.Controls.Add(Me.Label37)
        Me.GcTabPage6.Controls.Add(Me.Label8)
        Me.GcTabPage6.Controls.Add(Me.Label7)
        Me.GcTabPage6.Controls.Add(Me.Label6)
        Me.GcTabPage6.Controls.Add(Me.Label5)
        Me.GcTabPage6.Controls.Add(Me.NumericUpDown2)
        Me.GcTabPage6.Controls.Add(Me.GroupBox8)
        Me.GcTabPage6.Controls.Add(Me.Label17)
        Me.GcTabPage6.Controls.Add(Me.Label16)
        Me.GcTabPage6.Controls.Add(Me.GroupBox7)
        Me.GcTabPage6.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage6.Name = "GcTabPage6"
        Me.GcTabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage6.Size = New System.Drawing.Size(1250, 163)
        Me.GcTabPage6.TabIndex = 4
        Me.GcTabPage6.Text = "テキスト"
        Me.GcTabPage6.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(669, 66)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(281, 48)
        Me.Label21.TabIndex = 75
        Me.Label21.Text = "←　ボタンを押されますと「ここにテキストを入力して下さい」と" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　入力された、画面が表示されま" & _
            "すのでそれを変更して" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　レイアウトに戻るを押して下さい。　" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　大きさの変更はレイアウト画面で枠を拡大して下さい。" & _
            ""
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(926, 88)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(22, 19)
        Me.TextBox3.TabIndex = 74
        Me.TextBox3.Visible = False
        '
        'GcFontPicker1
        '
        Me.GcFontPicker1.AutoSize = True
        Me.GcFontPicker1.DropDownStyle = GrapeCity.Win.Pickers.DropDownStyle.DropDownList
        Me.GcFontPicker1.ItemFilter.CharSets = New GrapeCity.Win.Pickers.CharSetCollection(New GrapeCity.Win.Pickers.FontCharSet() {GrapeCity.Win.Pickers.FontCharSet.ShiftJis})
        Me.GcFontPicker1.ItemFilter.FontTypes = GrapeCity.Win.Pickers.FilterFontTypes.TrueType
        Me.GcFontPicker1.Location = New System.Drawing.Point(983, 27)
        Me.GcFontPicker1.Name = "GcFontPicker1"
        Me.GcFontPicker1.SideButtons.AddRange(New GrapeCity.Win.Common.SideButtonBase() {Me.DropDownButton2})
        Me.GcFontPicker1.Size = New System.Drawing.Size(124, 20)
        Me.GcFontPicker1.TabIndex = 69
        Me.GcFontPicker1.Text = "ＭＳ ゴシック"
        Me.GcFontPicker1.Visible = False
        '
        'DropDownButton2
        '
        Me.DropDownButton2.Name = "DropDownButton2"
        '
        'GcColorPicker1
        '
        Me.GcColorPicker1.AutoSize = True
        Me.GcColorPicker1.DropDownStyle = GrapeCity.Win.Pickers.DropDownStyle.DropDownList
        Me.GcColorPicker1.Location = New System.Drawing.Point(1018, 90)
        Me.GcColorPicker1.Name = "GcColorPicker1"
        Me.GcColorPicker1.SelectedColor = System.Drawing.Color.Black
        Me.GcColorPicker1.ShowMoreColors = False
        Me.GcColorPicker1.ShowRecentlyUsedColors = False
        Me.GcColorPicker1.ShowThemeColors = False
        Me.GcColorPicker1.ShowToolTips = False
        Me.GcColorPicker1.SideButtons.AddRange(New GrapeCity.Win.Common.SideButtonBase() {Me.DropDownButton1})
        Me.GcColorPicker1.Size = New System.Drawing.Size(125, 20)
        Me.GcColorPicker1.StandardColors = New System.Drawing.Color() {System.Drawing.Color.Black, System.Drawing.Color.White, System.Drawing.Color.Silver, System.Drawing.Color.Red, System.Drawing.Color.Purple, System.Drawing.Color.Yellow, System.Drawing.Color.Maroon, System.Drawing.Color.DarkGreen, System.Drawing.Color.DarkBlue}
        Me.GcColorPicker1.StandardColorsText = "色"
        Me.GcColorPicker1.TabIndex = 68
        Me.GcColorPicker1.Visible = False
        '
        'DropDownButton1
        '
        Me.DropDownButton1.Name = "DropDownButton1"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(1069, 60)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(29, 12)
        Me.Label37.TabIndex = 66
        Me.Label37.Text = "角度"
        Me.Label37.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1116, 124)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(38, 12)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1118, 92)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 12)
        Me.Label7.TabIndex = 64
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1118, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 12)
        Me.Label6.TabIndex = 63
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(984, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(19, 15)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "色"
        Me.Label5.Visible = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.CheckBox6)
        Me.GroupBox8.Controls.Add(Me.CheckBox2)
        Me.GroupBox8.Controls.Add(Me.CheckBox5)
        Me.GroupBox8.Controls.Add(Me.CheckBox4)
        Me.GroupBox8.Location = New System.Drawing.Point(980, 110)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(169, 45)
        Me.GroupBox8.TabIndex = 60
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Visible = False
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox6.Location = New System.Drawing.Point(75, 18)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(35, 19)
        Me.CheckBox6.TabIndex = 2
        Me.CheckBox6.Text = "U"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox5.Location = New System.Drawing.Point(40, 18)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox5.TabIndex = 1
        Me.CheckBox5.Text = "I"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBox4.Location = New System.Drawing.Point(5, 18)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(35, 19)
        Me.CheckBox4.TabIndex = 0
        Me.CheckBox4.Text = "B"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(977, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 15)
        Me.Label17.TabIndex = 59
        Me.Label17.Text = "サイズ"
        Me.Label17.Visible = False
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(981, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(54, 15)
        Me.Label16.TabIndex = 58
        Me.Label16.Text = "ＭＳ 明朝"
        Me.Label16.Visible = False
        '
        'GcTabPage8
        '
        Me.GcTabPage8.Controls.Add(Me.PictureBox7)
        Me.GcTabPage8.Controls.Add(Me.PictureBox6)
        Me.GcTabPage8.Controls.Add(Me.Label56)
        Me.GcTabPage8.Controls.Add(Me.GroupBox11)
        Me.GcTabPage8.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage8.Name = "GcTabPage8"
        Me.GcTabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage8.Size = New System.Drawing.Size(1250, 163)
        Me.GcTabPage8.TabIndex = 5
        Me.GcTabPage8.Text = "ライン、囲線"
        Me.GcTabPage8.UseVisualStyleBackColor = True
        '
        'PictureBox7
        '
        Me.PictureBox7.BackColor = System.Drawing.Color.White
        Me.PictureBox7.Location = New System.Drawing.Point(135, 96)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(17, 18)
        Me.PictureBox7.TabIndex = 99
        Me.PictureBox7.TabStop = False
        Me.PictureBox7.Visible = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Black
        Me.PictureBox6.Location = New System.Drawing.Point(97, 96)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(17, 18)
        Me.PictureBox6.TabIndex = 98
        Me.PictureBox6.TabStop = False
        Me.PictureBox6.Visible = False
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(63, 102)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(17, 12)
        Me.Label56.TabIndex = 97
        Me.Label56.Text = "30"
        Me.Label56.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label55)
        Me.GroupBox11.Controls.Add(Me.IkToolBar2)
        Me.GroupBox11.Location = New System.Drawing.Point(361, 57)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(484, 100)
        Me.GroupBox11.TabIndex = 73
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "ライン、囲線"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(95, 73)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(291, 24)
        Me.Label55.TabIndex = 83
        Me.Label55.Text = "　「ペン太さ」▲▼ボタンが押しても反応しないときがあります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "大きく数値を変更される場合は直接数値を入力してくだ" & _
            "さい。"
        '
        'IkToolBar2
        '
        Me.IkToolBar2.AnnotationFileExtension = "すべてのファイル|*.*"
        Me.IkToolBar2.AnnotationFilePath = ""
        Me.IkToolBar2.ButtonAnnotationFileGroupVisible = False
        Me.IkToolBar2.ButtonBackColorVisible = False
        Me.IkToolBar2.ButtonClearAllVisible = False
        Me.IkToolBar2.ButtonCopyVisible = False
        Me.IkToolBar2.ButtonDeleteVisible = False
        Me.IkToolBar2.ButtonEllipseVisible = False
        Me.IkToolBar2.ButtonEmbedVisible = False
        Me.IkToolBar2.ButtonFileGroupVisible = False
        Me.IkToolBar2.ButtonFillVisible = False
        Me.IkToolBar2.ButtonFontVisible = False
        Me.IkToolBar2.ButtonForeColorVisible = False
        Me.IkToolBar2.ButtonImageVisible = False
        Me.IkToolBar2.ButtonLineVisible = False
        Me.IkToolBar2.ButtonMoveBackOneVisible = False
        Me.IkToolBar2.ButtonMoveForwardOneVisible = False
        Me.IkToolBar2.ButtonMoveToBackVisible = False
        Me.IkToolBar2.ButtonMoveToFrontVisible = False
        Me.IkToolBar2.ButtonMultiSelectVisible = False
        Me.IkToolBar2.ButtonPasteVisible = False
        Me.IkToolBar2.ButtonPenVisible = False
        Me.IkToolBar2.ButtonPolygonVisible = False
        Me.IkToolBar2.ButtonPolylineVisible = False
        Me.IkToolBar2.ButtonPropertiesVisible = False
        Me.IkToolBar2.ButtonRectangleVisible = False
        Me.IkToolBar2.ButtonRedoVisible = False
        Me.IkToolBar2.ButtonSelectAllVisible = False
        Me.IkToolBar2.ButtonSelectVisible = False
        Me.IkToolBar2.ButtonSize = Newtone.ImageKit.Win.ToolBarButtonSize.Large
        Me.IkToolBar2.ButtonTextVisible = False
        Me.IkToolBar2.ButtonUndoVisible = False
        Me.IkToolBar2.Dock = System.Windows.Forms.DockStyle.None
        Me.IkToolBar2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.IkToolBar2.Location = New System.Drawing.Point(15, 19)
        Me.IkToolBar2.Name = "IkToolBar2"
        Me.IkToolBar2.PenWidthBoxVisible = False
        Me.IkToolBar2.PenWidthLabelText = "ペン太さ"
        Me.IkToolBar2.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.IkToolBar2.Size = New System.Drawing.Size(28, 25)
        Me.IkToolBar2.Stretch = True
        Me.IkToolBar2.TabIndex = 82
        Me.IkToolBar2.Text = "IkToolBar2"
        '
        'IkToolBar1
        '
        Me.IkToolBar1.AnnotationFileExtension = "すべてのファイル|*.*"
        Me.IkToolBar1.AnnotationFilePath = ""
        Me.IkToolBar1.ButtonAnnotationFileGroupVisible = False
        Me.IkToolBar1.ButtonBackColorVisible = False
        Me.IkToolBar1.ButtonClearAllVisible = False
        Me.IkToolBar1.ButtonCopyVisible = False
        Me.IkToolBar1.ButtonEllipseVisible = False
        Me.IkToolBar1.ButtonEmbedVisible = False
        Me.IkToolBar1.ButtonFileGroupVisible = False
        Me.IkToolBar1.ButtonFillVisible = False
        Me.IkToolBar1.ButtonFontVisible = False
        Me.IkToolBar1.ButtonForeColorVisible = False
        Me.IkToolBar1.ButtonImageVisible = False
        Me.IkToolBar1.ButtonLineVisible = False
        Me.IkToolBar1.ButtonPasteVisible = False
        Me.IkToolBar1.ButtonPenVisible = False
        Me.IkToolBar1.ButtonPolygonVisible = False
        Me.IkToolBar1.ButtonPolylineVisible = False
        Me.IkToolBar1.ButtonRectangleVisible = False
        Me.IkToolBar1.ButtonSize = Newtone.ImageKit.Win.ToolBarButtonSize.Large
        Me.IkToolBar1.ButtonTextVisible = False
        Me.IkToolBar1.Dock = System.Windows.Forms.DockStyle.Left
        Me.IkToolBar1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.IkToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.IkToolBar1.Name = "IkToolBar1"
        Me.IkToolBar1.PenWidthBoxVisible = False
        Me.IkToolBar1.PenWidthLabelText = "ペン太さ"
        Me.IkToolBar1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.IkToolBar1.Size = New System.Drawing.Size(37, 809)
        Me.IkToolBar1.TabIndex = 40
        Me.IkToolBar1.Text = "IkToolBar1"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1383, 809)
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.IkToolBar1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel13)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "レイアウト画面"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GcTabControl1.ResumeLayout(False)
        Me.GcTabPage3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ImageKit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GcTabPage1.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageKitThumb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.GcTabControl2.ResumeLayout(False)
        Me.GcTabPage4.ResumeLayout(False)
        Me.GcTabPage4.PerformLayout()
        Me.GcTabPage5.ResumeLayout(False)
        Me.GcTabPage5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel14.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.GcTabPage7.ResumeLayout(False)
        Me.GcTabPage7.PerformLayout()
        Me.GcTabPage6.ResumeLayout(False)
        Me.GcTabPage6.PerformLayout()
        CType(Me.GcFontPicker1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GcColorPicker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GcTabPage8.ResumeLayout(False)
        Me.GcTabPage8.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
