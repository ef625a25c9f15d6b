Partial Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        '
        'GcTabPage2
        '
        Me.GcTabPage2.Name = "GcTabPage2"
        Me.GcTabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage2.Size = New System.Drawing.Size(300, 117)
        Me.GcTabPage2.TabIndex = 1
        Me.GcTabPage2.Text = "テキスト操作"
        Me.GcTabPage2.UseVisualStyleBackColor = True
        '
        'GcTabPage1
        '
        Me.GcTabPage1.Controls.Add(Me.GroupBox6)
        Me.GcTabPage1.Controls.Add(Me.GroupBox3)
        Me.GcTabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GcTabPage1.ImageIndex = 5
        Me.GcTabPage1.Location = New System.Drawing.Point(4, 4)
        Me.GcTabPage1.Name = "GcTabPage1"
        Me.GcTabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.GcTabPage1.Size = New System.Drawing.Size(300, 117)
        Me.GcTabPage1.TabIndex = 0
        Me.GcTabPage1.Text = "フレーム、背景"
        Me.GcTabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.GcShapeButton10)
        Me.GroupBox6.Location = New System.Drawing.Point(10, 89)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(174, 83)
        Me.GroupBox6.TabIndex = 38
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "背景色、背景模様、表紙選択"
        '
        'GcShapeButton10
        '
        Me.GcShapeButton10.DefaultImage = My.Resources.Resource.backa
        Me.GcShapeButton10.Location = New System.Drawing.Point(57, 26)
        Me.GcShapeButton10.Name = "GcShapeButton10"
        Me.GcShapeButton10.PressedImage = My.Resources.Resource.backb
        Me.GcShapeButton10.Size = New System.Drawing.Size(44, 41)
        Me.GcShapeButton10.TabIndex = 42
        Me.GcShapeButton10.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.GcShapeButton9)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(174, 77)
        Me.GroupBox3.TabIndex = 37
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "フレーム選択"
        '
        'GcShapeButton9
        '
        Me.GcShapeButton9.DefaultImage = My.Resources.Resource.frma
        Me.GcShapeButton9.Location = New System.Drawing.Point(58, 22)
        Me.GcShapeButton9.Name = "GcShapeButton9"
        Me.GcShapeButton9.PressedImage = My.Resources.Resource.frmb
        Me.GcShapeButton9.Size = New System.Drawing.Size(44, 41)
        Me.GcShapeButton9.TabIndex = 42
        Me.GcShapeButton9.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(212, 190)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(39, 12)
        Me.Label12.TabIndex = 38
        Me.Label12.Text = "前面へ"
        Me.Label12.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(130, 193)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 12)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "後面へ"
        Me.Label11.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(281, 197)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 12)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "角度"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.NumericUpDown1.Location = New System.Drawing.Point(346, 175)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(52, 19)
        Me.NumericUpDown1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(69, 98)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "縮小"
        Me.Label3.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(132, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "拡大"
        Me.Label2.Visible = False
        '
        'Panel3
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.GSBP26)
        Me.Panel3.Controls.Add(Me.GSBP20)
        Me.Panel3.Controls.Add(Me.GSBP9)
        Me.Panel3.Controls.Add(Me.GSBP24)
        Me.Panel3.Controls.Add(Me.GSBP4)
        Me.Panel3.Controls.Add(Me.GSBP13)
        Me.Panel3.Controls.Add(Me.GSBP23)
        Me.Panel3.Controls.Add(Me.GSBP12)
        Me.Panel3.Controls.Add(Me.GSBP14)
        Me.Panel3.Controls.Add(Me.GSBP11)
        Me.Panel3.Controls.Add(Me.GSBP22)
        Me.Panel3.Controls.Add(Me.GSBP21)
        Me.Panel3.Controls.Add(Me.GSBP17)
        Me.Panel3.Controls.Add(Me.GSBP10)
        Me.Panel3.Controls.Add(Me.GSBP7)
        Me.Panel3.Controls.Add(Me.GSBP8)
        Me.Panel3.Controls.Add(Me.GSBP25)
        Me.Panel3.Controls.Add(Me.GSBP19)
        Me.Panel3.Controls.Add(Me.GSBP6)
        Me.Panel3.Controls.Add(Me.GSBP16)
        Me.Panel3.Controls.Add(Me.GSBP18)
        Me.Panel3.Controls.Add(Me.GSBP15)
        Me.Panel3.Controls.Add(Me.GSBP5)
        Me.Panel3.Controls.Add(Me.GSBP3)
        Me.Panel3.Controls.Add(Me.GSBP2)
        Me.Panel3.Controls.Add(Me.GSBP1)
        Me.Panel3.Controls.Add(Me.pagesetp)
        Me.Panel3.Location = New System.Drawing.Point(69, 672)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1230, 72)
        Me.Panel3.TabIndex = 32
        '
        'GSBP26
        '
        Me.GSBP26.DefaultImage = CType(resources.GetObject("GSBP26.DefaultImage"), System.Drawing.Image)
        Me.GSBP26.ForeColor = System.Drawing.Color.Black
        Me.GSBP26.Location = New System.Drawing.Point(704, 10)
        Me.GSBP26.Name = "GSBP26"
        Me.GSBP26.NormalImage = CType(resources.GetObject("GSBP26.NormalImage"), System.Drawing.Image)
        Me.GSBP26.PressedImage = CType(resources.GetObject("GSBP26.PressedImage"), System.Drawing.Image)
        Me.GSBP26.Size = New System.Drawing.Size(54, 41)
        Me.GSBP26.TabIndex = 67
        Me.GSBP26.Text = "裏　　表"
        Me.GSBP26.UseVisualStyleBackColor = True
        Me.GSBP26.Visible = False
        '
        'GSBP20
        '
        Me.GSBP20.DefaultImage = CType(resources.GetObject("GSBP20.DefaultImage"), System.Drawing.Image)
        Me.GSBP20.ForeColor = System.Drawing.Color.Black
        Me.GSBP20.Location = New System.Drawing.Point(1938, 12)
        Me.GSBP20.Name = "GSBP20"
        Me.GSBP20.NormalImage = CType(resources.GetObject("GSBP20.NormalImage"), System.Drawing.Image)
        Me.GSBP20.PressedImage = CType(resources.GetObject("GSBP20.PressedImage"), System.Drawing.Image)
        Me.GSBP20.Size = New System.Drawing.Size(54, 41)
        Me.GSBP20.TabIndex = 66
        Me.GSBP20.Text = " 38   39"
        Me.GSBP20.UseVisualStyleBackColor = True
        Me.GSBP20.Visible = False
        '
        'GSBP9
        '
        Me.GSBP9.DefaultImage = CType(resources.GetObject("GSBP9.DefaultImage"), System.Drawing.Image)
        Me.GSBP9.ForeColor = System.Drawing.Color.Black
        Me.GSBP9.Location = New System.Drawing.Point(1262, 12)
        Me.GSBP9.Name = "GSBP9"
        Me.GSBP9.NormalImage = CType(resources.GetObject("GSBP9.NormalImage"), System.Drawing.Image)
        Me.GSBP9.PressedImage = CType(resources.GetObject("GSBP9.PressedImage"), System.Drawing.Image)
        Me.GSBP9.Size = New System.Drawing.Size(54, 41)
        Me.GSBP9.TabIndex = 65
        Me.GSBP9.Text = " 16    17"
        Me.GSBP9.UseVisualStyleBackColor = True
        Me.GSBP9.Visible = False
        '
        'GSBP24
        '
        Me.GSBP24.DefaultImage = CType(resources.GetObject("GSBP24.DefaultImage"), System.Drawing.Image)
        Me.GSBP24.ForeColor = System.Drawing.Color.Black
        Me.GSBP24.Location = New System.Drawing.Point(2181, 12)
        Me.GSBP24.Name = "GSBP24"
        Me.GSBP24.NormalImage = CType(resources.GetObject("GSBP24.NormalImage"), System.Drawing.Image)
        Me.GSBP24.PressedImage = CType(resources.GetObject("GSBP24.PressedImage"), System.Drawing.Image)
        Me.GSBP24.Size = New System.Drawing.Size(54, 41)
        Me.GSBP24.TabIndex = 64
        Me.GSBP24.Text = " 46    47"
        Me.GSBP24.UseVisualStyleBackColor = True
        Me.GSBP24.Visible = False
        '
        'GSBP4
        '
        Me.GSBP4.DefaultImage = CType(resources.GetObject("GSBP4.DefaultImage"), System.Drawing.Image)
        Me.GSBP4.ForeColor = System.Drawing.Color.Black
        Me.GSBP4.Location = New System.Drawing.Point(957, 10)
        Me.GSBP4.Name = "GSBP4"
        Me.GSBP4.NormalImage = CType(resources.GetObject("GSBP4.NormalImage"), System.Drawing.Image)
        Me.GSBP4.PressedImage = CType(resources.GetObject("GSBP4.PressedImage"), System.Drawing.Image)
        Me.GSBP4.Size = New System.Drawing.Size(54, 41)
        Me.GSBP4.TabIndex = 63
        Me.GSBP4.Text = " 6     7"
        Me.GSBP4.UseVisualStyleBackColor = True
        Me.GSBP4.Visible = False
        '
        'GSBP13
        '
        Me.GSBP13.DefaultImage = CType(resources.GetObject("GSBP13.DefaultImage"), System.Drawing.Image)
        Me.GSBP13.ForeColor = System.Drawing.Color.Black
        Me.GSBP13.Location = New System.Drawing.Point(1506, 12)
        Me.GSBP13.Name = "GSBP13"
        Me.GSBP13.NormalImage = CType(resources.GetObject("GSBP13.NormalImage"), System.Drawing.Image)
        Me.GSBP13.PressedImage = CType(resources.GetObject("GSBP13.PressedImage"), System.Drawing.Image)
        Me.GSBP13.Size = New System.Drawing.Size(54, 41)
        Me.GSBP13.TabIndex = 62
        Me.GSBP13.Text = " 24    25"
        Me.GSBP13.UseVisualStyleBackColor = True
        Me.GSBP13.Visible = False
        '
        'GSBP23
        '
        Me.GSBP23.DefaultImage = CType(resources.GetObject("GSBP23.DefaultImage"), System.Drawing.Image)
        Me.GSBP23.ForeColor = System.Drawing.Color.Black
        Me.GSBP23.Location = New System.Drawing.Point(2121, 12)
        Me.GSBP23.Name = "GSBP23"
        Me.GSBP23.NormalImage = CType(resources.GetObject("GSBP23.NormalImage"), System.Drawing.Image)
        Me.GSBP23.PressedImage = CType(resources.GetObject("GSBP23.PressedImage"), System.Drawing.Image)
        Me.GSBP23.Size = New System.Drawing.Size(54, 41)
        Me.GSBP23.TabIndex = 61
        Me.GSBP23.Text = " 44    45"
        Me.GSBP23.UseVisualStyleBackColor = True
        Me.GSBP23.Visible = False
        '
        'GSBP12
        '
        Me.GSBP12.DefaultImage = CType(resources.GetObject("GSBP12.DefaultImage"), System.Drawing.Image)
        Me.GSBP12.ForeColor = System.Drawing.Color.Black
        Me.GSBP12.Location = New System.Drawing.Point(1446, 12)
        Me.GSBP12.Name = "GSBP12"
        Me.GSBP12.NormalImage = CType(resources.GetObject("GSBP12.NormalImage"), System.Drawing.Image)
        Me.GSBP12.PressedImage = CType(resources.GetObject("GSBP12.PressedImage"), System.Drawing.Image)
        Me.GSBP12.Size = New System.Drawing.Size(54, 41)
        Me.GSBP12.TabIndex = 60
        Me.GSBP12.Text = " 22    23"
        Me.GSBP12.UseVisualStyleBackColor = True
        Me.GSBP12.Visible = False
        '
        'GSBP14
        '
        Me.GSBP14.DefaultImage = CType(resources.GetObject("GSBP14.DefaultImage"), System.Drawing.Image)
        Me.GSBP14.ForeColor = System.Drawing.Color.Black
        Me.GSBP14.Location = New System.Drawing.Point(1566, 12)
        Me.GSBP14.Name = "GSBP14"
        Me.GSBP14.NormalImage = CType(resources.GetObject("GSBP14.NormalImage"), System.Drawing.Image)
        Me.GSBP14.PressedImage = CType(resources.GetObject("GSBP14.PressedImage"), System.Drawing.Image)
        Me.GSBP14.Size = New System.Drawing.Size(54, 41)
        Me.GSBP14.TabIndex = 59
        Me.GSBP14.Text = " 26    27"
        Me.GSBP14.UseVisualStyleBackColor = True
        Me.GSBP14.Visible = False
        '
        'GSBP11
        '
        Me.GSBP11.DefaultImage = CType(resources.GetObject("GSBP11.DefaultImage"), System.Drawing.Image)
        Me.GSBP11.ForeColor = System.Drawing.Color.Black
        Me.GSBP11.Location = New System.Drawing.Point(1386, 12)
        Me.GSBP11.Name = "GSBP11"
        Me.GSBP11.NormalImage = CType(resources.GetObject("GSBP11.NormalImage"), System.Drawing.Image)
        Me.GSBP11.PressedImage = CType(resources.GetObject("GSBP11.PressedImage"), System.Drawing.Image)
        Me.GSBP11.Size = New System.Drawing.Size(54, 41)
        Me.GSBP11.TabIndex = 58
        Me.GSBP11.Text = " 20    21"
        Me.GSBP11.UseVisualStyleBackColor = True
        Me.GSBP11.Visible = False
        '
        'GSBP22
        '
        Me.GSBP22.DefaultImage = CType(resources.GetObject("GSBP22.DefaultImage"), System.Drawing.Image)
        Me.GSBP22.ForeColor = System.Drawing.Color.Black
        Me.GSBP22.Location = New System.Drawing.Point(2061, 12)
        Me.GSBP22.Name = "GSBP22"
        Me.GSBP22.NormalImage = CType(resources.GetObject("GSBP22.NormalImage"), System.Drawing.Image)
        Me.GSBP22.PressedImage = CType(resources.GetObject("GSBP22.PressedImage"), System.Drawing.Image)
        Me.GSBP22.Size = New System.Drawing.Size(54, 41)
        Me.GSBP22.TabIndex = 57
        Me.GSBP22.Text = " 42    43"
        Me.GSBP22.UseVisualStyleBackColor = True
        Me.GSBP22.Visible = False
        '
        'GSBP21
        '
        Me.GSBP21.DefaultImage = CType(resources.GetObject("GSBP21.DefaultImage"), System.Drawing.Image)
        Me.GSBP21.ForeColor = System.Drawing.Color.Black
        Me.GSBP21.Location = New System.Drawing.Point(2001, 12)
        Me.GSBP21.Name = "GSBP21"
        Me.GSBP21.NormalImage = CType(resources.GetObject("GSBP21.NormalImage"), System.Drawing.Image)
        Me.GSBP21.PressedImage = CType(resources.GetObject("GSBP21.PressedImage"), System.Drawing.Image)
        Me.GSBP21.Size = New System.Drawing.Size(54, 41)
        Me.GSBP21.TabIndex = 56
        Me.GSBP21.Text = " 40    41"
        Me.GSBP21.UseVisualStyleBackColor = True
        Me.GSBP21.Visible = False
        '
        'GSBP17
        '
        Me.GSBP17.DefaultImage = CType(resources.GetObject("GSBP17.DefaultImage"), System.Drawing.Image)
        Me.GSBP17.ForeColor = System.Drawing.Color.Black
        Me.GSBP17.Location = New System.Drawing.Point(1748, 12)
        Me.GSBP17.Name = "GSBP17"
        Me.GSBP17.NormalImage = CType(resources.GetObject("GSBP17.NormalImage"), System.Drawing.Image)
        Me.GSBP17.PressedImage = CType(resources.GetObject("GSBP17.PressedImage"), System.Drawing.Image)
        Me.GSBP17.Size = New System.Drawing.Size(54, 41)
        Me.GSBP17.TabIndex = 55
        Me.GSBP17.Text = " 32    33"
        Me.GSBP17.UseVisualStyleBackColor = True
        Me.GSBP17.Visible = False
        '
        'GSBP10
        '
        Me.GSBP10.DefaultImage = CType(resources.GetObject("GSBP10.DefaultImage"), System.Drawing.Image)
        Me.GSBP10.ForeColor = System.Drawing.Color.Black
        Me.GSBP10.Location = New System.Drawing.Point(1322, 12)
        Me.GSBP10.Name = "GSBP10"
        Me.GSBP10.NormalImage = CType(resources.GetObject("GSBP10.NormalImage"), System.Drawing.Image)
        Me.GSBP10.PressedImage = CType(resources.GetObject("GSBP10.PressedImage"), System.Drawing.Image)
        Me.GSBP10.Size = New System.Drawing.Size(54, 41)
        Me.GSBP10.TabIndex = 54
        Me.GSBP10.Text = " 18    19"
        Me.GSBP10.UseVisualStyleBackColor = True
        Me.GSBP10.Visible = False
        '
        'GSBP7
        '
        Me.GSBP7.DefaultImage = CType(resources.GetObject("GSBP7.DefaultImage"), System.Drawing.Image)
        Me.GSBP7.ForeColor = System.Drawing.Color.Black
        Me.GSBP7.Location = New System.Drawing.Point(1142, 12)
        Me.GSBP7.Name = "GSBP7"
        Me.GSBP7.NormalImage = CType(resources.GetObject("GSBP7.NormalImage"), System.Drawing.Image)
        Me.GSBP7.PressedImage = CType(resources.GetObject("GSBP7.PressedImage"), System.Drawing.Image)
        Me.GSBP7.Size = New System.Drawing.Size(54, 41)
        Me.GSBP7.TabIndex = 53
        Me.GSBP7.Text = " 12    13"
        Me.GSBP7.UseVisualStyleBackColor = True
        Me.GSBP7.Visible = False
        '
        'GSBP8
        '
        Me.GSBP8.DefaultImage = CType(resources.GetObject("GSBP8.DefaultImage"), System.Drawing.Image)
        Me.GSBP8.ForeColor = System.Drawing.Color.Black
        Me.GSBP8.Location = New System.Drawing.Point(1202, 10)
        Me.GSBP8.Name = "GSBP8"
        Me.GSBP8.NormalImage = CType(resources.GetObject("GSBP8.NormalImage"), System.Drawing.Image)
        Me.GSBP8.PressedImage = CType(resources.GetObject("GSBP8.PressedImage"), System.Drawing.Image)
        Me.GSBP8.Size = New System.Drawing.Size(54, 41)
        Me.GSBP8.TabIndex = 52
        Me.GSBP8.Text = " 14    15"
        Me.GSBP8.UseVisualStyleBackColor = True
        Me.GSBP8.Visible = False
        '
        'GSBP25
        '
        Me.GSBP25.DefaultImage = CType(resources.GetObject("GSBP25.DefaultImage"), System.Drawing.Image)
        Me.GSBP25.ForeColor = System.Drawing.Color.Black
        Me.GSBP25.Location = New System.Drawing.Point(2241, 12)
        Me.GSBP25.Name = "GSBP25"
        Me.GSBP25.NormalImage = CType(resources.GetObject("GSBP25.NormalImage"), System.Drawing.Image)
        Me.GSBP25.PressedImage = CType(resources.GetObject("GSBP25.PressedImage"), System.Drawing.Image)
        Me.GSBP25.Size = New System.Drawing.Size(54, 41)
        Me.GSBP25.TabIndex = 51
        Me.GSBP25.Text = "48    "
        Me.GSBP25.UseVisualStyleBackColor = True
        Me.GSBP25.Visible = False
        '
        'GSBP19
        '
        Me.GSBP19.DefaultImage = CType(resources.GetObject("GSBP19.DefaultImage"), System.Drawing.Image)
        Me.GSBP19.ForeColor = System.Drawing.Color.Black
        Me.GSBP19.Location = New System.Drawing.Point(1878, 12)
        Me.GSBP19.Name = "GSBP19"
        Me.GSBP19.NormalImage = CType(resources.GetObject("GSBP19.NormalImage"), System.Drawing.Image)
        Me.GSBP19.PressedImage = CType(resources.GetObject("GSBP19.PressedImage"), System.Drawing.Image)
        Me.GSBP19.Size = New System.Drawing.Size(54, 41)
        Me.GSBP19.TabIndex = 50
        Me.GSBP19.Text = " 36   37"
        Me.GSBP19.UseVisualStyleBackColor = True
        Me.GSBP19.Visible = False
        '
        'GSBP6
        '
        Me.GSBP6.DefaultImage = CType(resources.GetObject("GSBP6.DefaultImage"), System.Drawing.Image)
        Me.GSBP6.ForeColor = System.Drawing.Color.Black
        Me.GSBP6.Location = New System.Drawing.Point(1082, 12)
        Me.GSBP6.Name = "GSBP6"
        Me.GSBP6.NormalImage = CType(resources.GetObject("GSBP6.NormalImage"), System.Drawing.Image)
        Me.GSBP6.PressedImage = CType(resources.GetObject("GSBP6.PressedImage"), System.Drawing.Image)
        Me.GSBP6.Size = New System.Drawing.Size(54, 41)
        Me.GSBP6.TabIndex = 49
        Me.GSBP6.Text = " 10    11"
        Me.GSBP6.UseVisualStyleBackColor = True
        Me.GSBP6.Visible = False
        '
        'GSBP16
        '
        Me.GSBP16.DefaultImage = CType(resources.GetObject("GSBP16.DefaultImage"), System.Drawing.Image)
        Me.GSBP16.ForeColor = System.Drawing.Color.Black
        Me.GSBP16.Location = New System.Drawing.Point(1688, 12)
        Me.GSBP16.Name = "GSBP16"
        Me.GSBP16.NormalImage = CType(resources.GetObject("GSBP16.NormalImage"), System.Drawing.Image)
        Me.GSBP16.PressedImage = CType(resources.GetObject("GSBP16.PressedImage"), System.Drawing.Image)
        Me.GSBP16.Size = New System.Drawing.Size(54, 41)
        Me.GSBP16.TabIndex = 48
        Me.GSBP16.Text = " 30    31"
        Me.GSBP16.UseVisualStyleBackColor = True
        Me.GSBP16.Visible = False
        '
        'GSBP18
        '
        Me.GSBP18.DefaultImage = CType(resources.GetObject("GSBP18.DefaultImage"), System.Drawing.Image)
        Me.GSBP18.ForeColor = System.Drawing.Color.Black
        Me.GSBP18.Location = New System.Drawing.Point(1808, 12)
        Me.GSBP18.Name = "GSBP18"
        Me.GSBP18.NormalImage = CType(resources.GetObject("GSBP18.NormalImage"), System.Drawing.Image)
        Me.GSBP18.PressedImage = CType(resources.GetObject("GSBP18.PressedImage"), System.Drawing.Image)
        Me.GSBP18.Size = New System.Drawing.Size(54, 41)
        Me.GSBP18.TabIndex = 47
        Me.GSBP18.Text = " 34   35"
        Me.GSBP18.UseVisualStyleBackColor = True
        Me.GSBP18.Visible = False
        '
        'GSBP15
        '
        Me.GSBP15.DefaultImage = CType(resources.GetObject("GSBP15.DefaultImage"), System.Drawing.Image)
        Me.GSBP15.ForeColor = System.Drawing.Color.Black
        Me.GSBP15.Location = New System.Drawing.Point(1628, 12)
        Me.GSBP15.Name = "GSBP15"
        Me.GSBP15.NormalImage = CType(resources.GetObject("GSBP15.NormalImage"), System.Drawing.Image)
        Me.GSBP15.PressedImage = CType(resources.GetObject("GSBP15.PressedImage"), System.Drawing.Image)
        Me.GSBP15.Size = New System.Drawing.Size(54, 41)
        Me.GSBP15.TabIndex = 46
        Me.GSBP15.Text = " 28   29"
        Me.GSBP15.UseVisualStyleBackColor = True
        Me.GSBP15.Visible = False
        '
        'GSBP5
        '
        Me.GSBP5.DefaultImage = CType(resources.GetObject("GSBP5.DefaultImage"), System.Drawing.Image)
        Me.GSBP5.ForeColor = System.Drawing.Color.Black
        Me.GSBP5.Location = New System.Drawing.Point(1022, 12)
        Me.GSBP5.Name = "GSBP5"
        Me.GSBP5.NormalImage = CType(resources.GetObject("GSBP5.NormalImage"), System.Drawing.Image)
        Me.GSBP5.PressedImage = CType(resources.GetObject("GSBP5.PressedImage"), System.Drawing.Image)
        Me.GSBP5.Size = New System.Drawing.Size(54, 41)
        Me.GSBP5.TabIndex = 45
        Me.GSBP5.Text = " 8     9"
        Me.GSBP5.UseVisualStyleBackColor = True
        Me.GSBP5.Visible = False
        '
        'GSBP3
        '
        Me.GSBP3.DefaultImage = CType(resources.GetObject("GSBP3.DefaultImage"), System.Drawing.Image)
        Me.GSBP3.ForeColor = System.Drawing.Color.Black
        Me.GSBP3.Location = New System.Drawing.Point(897, 8)
        Me.GSBP3.Name = "GSBP3"
        Me.GSBP3.NormalImage = CType(resources.GetObject("GSBP3.NormalImage"), System.Drawing.Image)
        Me.GSBP3.PressedImage = CType(resources.GetObject("GSBP3.PressedImage"), System.Drawing.Image)
        Me.GSBP3.Size = New System.Drawing.Size(54, 41)
        Me.GSBP3.TabIndex = 44
        Me.GSBP3.Text = " 4     5"
        Me.GSBP3.UseVisualStyleBackColor = True
        Me.GSBP3.Visible = False
        '
        'GSBP2
        '
        Me.GSBP2.DefaultImage = CType(resources.GetObject("GSBP2.DefaultImage"), System.Drawing.Image)
        Me.GSBP2.ForeColor = System.Drawing.Color.Black
        Me.GSBP2.Location = New System.Drawing.Point(835, 10)
        Me.GSBP2.Name = "GSBP2"
        Me.GSBP2.NormalImage = CType(resources.GetObject("GSBP2.NormalImage"), System.Drawing.Image)
        Me.GSBP2.PressedImage = CType(resources.GetObject("GSBP2.PressedImage"), System.Drawing.Image)
        Me.GSBP2.Size = New System.Drawing.Size(54, 41)
        Me.GSBP2.TabIndex = 43
        Me.GSBP2.Text = " 2     3"
        Me.GSBP2.UseVisualStyleBackColor = True
        Me.GSBP2.Visible = False
        '
        'GSBP1
        '
        Me.GSBP1.DefaultImage = CType(resources.GetObject("GSBP1.DefaultImage"), System.Drawing.Image)
        Me.GSBP1.ForeColor = System.Drawing.Color.Black
        Me.GSBP1.Location = New System.Drawing.Point(768, 10)
        Me.GSBP1.Name = "GSBP1"
        Me.GSBP1.NormalImage = CType(resources.GetObject("GSBP1.NormalImage"), System.Drawing.Image)
        Me.GSBP1.PressedImage = CType(resources.GetObject("GSBP1.PressedImage"), System.Drawing.Image)
        Me.GSBP1.Size = New System.Drawing.Size(56, 41)
        Me.GSBP1.TabIndex = 42
        Me.GSBP1.Text = " ×    1  "
        Me.GSBP1.UseVisualStyleBackColor = True
        Me.GSBP1.Visible = False
        '
        'pagesetp
        '
        Me.pagesetp.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pagesetp.BackColor = System.Drawing.Color.Black
        Me.pagesetp.Location = New System.Drawing.Point(959, 21)
        Me.pagesetp.Name = "pagesetp"
        Me.pagesetp.Size = New System.Drawing.Size(57, 28)
        Me.pagesetp.TabIndex = 68
        Me.pagesetp.UseVisualStyleBackColor = False
        Me.pagesetp.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(232, 32)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Label4"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.loga2)
        Me.Panel4.Controls.Add(Me.loga1)
        Me.Panel4.Controls.Add(Me.LotLabel)
        Me.Panel4.Controls.Add(Me.Ulist)
        Me.Panel4.Controls.Add(Me.Glist)
        Me.Panel4.Controls.Add(Me.Tlist)
        Me.Panel4.Controls.Add(Me.ListBox1)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.TextBox2)
        Me.Panel4.Controls.Add(Me.TextBox4)
        Me.Panel4.Controls.Add(Me.TextBox1)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(12, 767)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(764, 136)
        Me.Panel4.TabIndex = 34
        Me.Panel4.Visible = False
        '
        'loga2
        '
        Me.loga2.AutoSize = True
        Me.loga2.Location = New System.Drawing.Point(189, 74)
        Me.loga2.Name = "loga2"
        Me.loga2.Size = New System.Drawing.Size(11, 12)
        Me.loga2.TabIndex = 36
        Me.loga2.Text = "0"
        '
        'loga1
        '
        Me.loga1.AutoSize = True
        Me.loga1.Location = New System.Drawing.Point(189, 57)
        Me.loga1.Name = "loga1"
        Me.loga1.Size = New System.Drawing.Size(11, 12)
        Me.loga1.TabIndex = 35
        Me.loga1.Text = "0"
        '
        'LotLabel
        '
        Me.LotLabel.AutoSize = True
        Me.LotLabel.Location = New System.Drawing.Point(163, 57)
        Me.LotLabel.Name = "lot"
        Me.LotLabel.Size = New System.Drawing.Size(11, 12)
        Me.LotLabel.TabIndex = 34
        Me.LotLabel.Text = "0"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.Control
        Me.Panel5.Controls.Add(Me.Label53)
        Me.Panel5.Controls.Add(Me.ComboBox6)
        Me.Panel5.Controls.Add(Me.Label52)
        Me.Panel5.Controls.Add(Me.Label40)
        Me.Panel5.Controls.Add(Me.PictureBox1)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.ComboBox1)
        Me.Panel5.Controls.Add(Me.Label35)
        Me.Panel5.Controls.Add(Me.GcShapeButton14)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.ComboBox5)
        Me.Panel5.Controls.Add(Me.GcShapeButton12)
        Me.Panel5.Controls.Add(Me.Label9)
        Me.Panel5.Controls.Add(Me.Label24)
        Me.Panel5.Controls.Add(Me.GcShapeButton15)
        Me.Panel5.Controls.Add(Me.GcTabControl1)
        Me.Panel5.Controls.Add(Me.Label23)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.TextBox5)
        Me.Panel5.Controls.Add(Me.NumericUpDown1)
        Me.Panel5.Controls.Add(Me.Label25)
        Me.Panel5.Controls.Add(Me.GcShapeButton3)
        Me.Panel5.Controls.Add(Me.ImageKitThumb1)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.GcShapeButton8)
        Me.Panel5.Controls.Add(Me.GcShapeButton2)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.GcShapeButton7)
        Me.Panel5.Controls.Add(Me.Label15)
        Me.Panel5.Controls.Add(Me.GcShapeButton6)
        Me.Panel5.Location = New System.Drawing.Point(1361, 475)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(297, 336)
        Me.Panel5.TabIndex = 35
        Me.Panel5.Visible = False
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(112, 110)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 12)
        Me.Label53.TabIndex = 63
        Me.Label53.Text = "Label53"
        Me.Label53.Visible = False
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Location = New System.Drawing.Point(95, 258)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(109, 20)
        Me.ComboBox6.TabIndex = 61
        Me.ComboBox6.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(20, 262)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 12)
        Me.Label52.TabIndex = 60
        Me.Label52.Text = "色、効果："
        Me.Label52.Visible = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(21, 283)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(35, 12)
        Me.Label40.TabIndex = 59
        Me.Label40.Text = "面数："
        Me.Label40.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.gra
        Me.PictureBox1.Location = New System.Drawing.Point(275, 147)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 47)
        Me.PictureBox1.TabIndex = 70
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "　右横に数値を入力（半角）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "もしくはUpDownで角度調整を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "して下さい。")
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {""})
        Me.ComboBox1.Location = New System.Drawing.Point(95, 280)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(109, 20)
        Me.ComboBox1.TabIndex = 53
        Me.ComboBox1.Visible = False
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(21, 239)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 12)
        Me.Label35.TabIndex = 58
        Me.Label35.Text = "フレーム位置："
        Me.Label35.Visible = False
        '
        'GcShapeButton14
        '
        Me.GcShapeButton14.DefaultImage = CType(resources.GetObject("GcShapeButton14.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton14.Location = New System.Drawing.Point(128, 81)
        Me.GcShapeButton14.Name = "GcShapeButton14"
        Me.GcShapeButton14.NormalImage = CType(resources.GetObject("GcShapeButton14.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton14.PressedImage = CType(resources.GetObject("GcShapeButton14.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton14.Size = New System.Drawing.Size(40, 41)
        Me.GcShapeButton14.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.GcShapeButton14, "選択画像の拡大")
        Me.GcShapeButton14.UseVisualStyleBackColor = True
        Me.GcShapeButton14.Visible = False
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Location = New System.Drawing.Point(95, 235)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(109, 20)
        Me.ComboBox5.TabIndex = 57
        Me.ComboBox5.Visible = False
        '
        'GcShapeButton12
        '
        Me.GcShapeButton12.DefaultImage = My.Resources.Resource.stpa
        Me.GcShapeButton12.Location = New System.Drawing.Point(137, 3)
        Me.GcShapeButton12.Name = "GcShapeButton12"
        Me.GcShapeButton12.NormalImage = My.Resources.Resource.stpa
        Me.GcShapeButton12.PressedImage = My.Resources.Resource.stpb
        Me.GcShapeButton12.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton12.TabIndex = 56
        Me.GcShapeButton12.UseVisualStyleBackColor = True
        Me.GcShapeButton12.Visible = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(138, 52)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(40, 12)
        Me.Label24.TabIndex = 55
        Me.Label24.Text = "スタンプ"
        Me.Label24.Visible = False
        '
        'GcShapeButton15
        '
        Me.GcShapeButton15.DefaultImage = CType(resources.GetObject("GcShapeButton15.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton15.Location = New System.Drawing.Point(200, 78)
        Me.GcShapeButton15.Name = "GcShapeButton15"
        Me.GcShapeButton15.NormalImage = CType(resources.GetObject("GcShapeButton15.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton15.PressedImage = CType(resources.GetObject("GcShapeButton15.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton15.Size = New System.Drawing.Size(52, 52)
        Me.GcShapeButton15.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.GcShapeButton15, "選択画像の縮小")
        Me.GcShapeButton15.UseVisualStyleBackColor = True
        Me.GcShapeButton15.Visible = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 309)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(111, 12)
        Me.Label23.TabIndex = 49
        Me.Label23.Text = "利用可能な画像一覧"
        Me.Label23.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(18, 562)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(99, 19)
        Me.TextBox5.TabIndex = 48
        Me.TextBox5.Text = "backtest01"
        Me.TextBox5.Visible = False
        Me.TextBox5.WordWrap = False
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(319, 33)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(44, 12)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "Label25"
        '
        'GcShapeButton3
        '
        Me.GcShapeButton3.DefaultImage = CType(resources.GetObject("GcShapeButton3.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton3.Location = New System.Drawing.Point(204, 144)
        Me.GcShapeButton3.Name = "GcShapeButton3"
        Me.GcShapeButton3.NormalImage = CType(resources.GetObject("GcShapeButton3.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton3.PressedImage = CType(resources.GetObject("GcShapeButton3.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton3.Size = New System.Drawing.Size(48, 43)
        Me.GcShapeButton3.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.GcShapeButton3, "選択画像を一つ前面へ")
        Me.GcShapeButton3.UseVisualStyleBackColor = True
        Me.GcShapeButton3.Visible = False
        '
        'ImageKitThumb1
        '
        Me.ImageKitThumb1.Location = New System.Drawing.Point(80, 377)
        Me.ImageKitThumb1.Name = "ImageKitThumb1"
        Me.ImageKitThumb1.OcxState = CType(resources.GetObject("ImageKitThumb1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKitThumb1.Size = New System.Drawing.Size(220, 219)
        Me.ImageKitThumb1.TabIndex = 42
        Me.ImageKitThumb1.Visible = False
        '
        'GcShapeButton8
        '
        Me.GcShapeButton8.DefaultImage = My.Resources.Resource.gea
        Me.GcShapeButton8.Location = New System.Drawing.Point(72, 4)
        Me.GcShapeButton8.Name = "GcShapeButton8"
        Me.GcShapeButton8.NormalImage = My.Resources.Resource.gea
        Me.GcShapeButton8.PressedImage = My.Resources.Resource.geb
        Me.GcShapeButton8.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton8.TabIndex = 36
        Me.GcShapeButton8.UseVisualStyleBackColor = True
        Me.GcShapeButton8.Visible = False
        '
        'GcShapeButton2
        '
        Me.GcShapeButton2.DefaultImage = CType(resources.GetObject("GcShapeButton2.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton2.Location = New System.Drawing.Point(127, 147)
        Me.GcShapeButton2.Name = "GcShapeButton2"
        Me.GcShapeButton2.NormalImage = CType(resources.GetObject("GcShapeButton2.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton2.PressedImage = CType(resources.GetObject("GcShapeButton2.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton2.Size = New System.Drawing.Size(46, 43)
        Me.GcShapeButton2.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.GcShapeButton2, "選択画像を一つ後面へ")
        Me.GcShapeButton2.UseVisualStyleBackColor = True
        Me.GcShapeButton2.Visible = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(69, 52)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 12)
        Me.Label20.TabIndex = 35
        Me.Label20.Text = "画像編集"
        Me.Label20.Visible = False
        '
        'GcShapeButton7
        '
        Me.GcShapeButton7.DefaultImage = CType(resources.GetObject("GcShapeButton7.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton7.Location = New System.Drawing.Point(8, 515)
        Me.GcShapeButton7.Name = "GcShapeButton7"
        Me.GcShapeButton7.NormalImage = CType(resources.GetObject("GcShapeButton7.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton7.PressedImage = CType(resources.GetObject("GcShapeButton7.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton7.Size = New System.Drawing.Size(45, 51)
        Me.GcShapeButton7.TabIndex = 30
        Me.GcShapeButton7.UseVisualStyleBackColor = True
        Me.GcShapeButton7.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(250, 127)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 12)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "画像の追加"
        Me.Label15.Visible = False
        '
        'GcShapeButton6
        '
        Me.GcShapeButton6.DefaultImage = CType(resources.GetObject("GcShapeButton6.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton6.Location = New System.Drawing.Point(258, 79)
        Me.GcShapeButton6.Name = "GcShapeButton6"
        Me.GcShapeButton6.NormalImage = CType(resources.GetObject("GcShapeButton6.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton6.PressedImage = CType(resources.GetObject("GcShapeButton6.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton6.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton6.TabIndex = 31
        Me.GcShapeButton6.UseVisualStyleBackColor = True
        Me.GcShapeButton6.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CheckBox8)
        Me.GroupBox5.Controls.Add(Me.Label33)
        Me.GroupBox5.Controls.Add(Me.Label34)
        Me.GroupBox5.Controls.Add(Me.Label31)
        Me.GroupBox5.Controls.Add(Me.Label30)
        Me.GroupBox5.Controls.Add(Me.Panel6)
        Me.GroupBox5.Location = New System.Drawing.Point(1070, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(174, 151)
    End Sub

End Class
