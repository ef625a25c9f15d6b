<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImageAddForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImageAddForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FolderBrowserDialog = New System.Windows.Forms.FolderBrowserDialog()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GcShapeButton3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton4 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.ImageKitThumb2 = New AxIMAGEKIT7THUMBLib.AxImageKitThumb()
        Me.ImageKit1 = New AxIMAGEKIT7Lib.AxImageKit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.ImageKitThumb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 89)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(139, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "利用可能な画像データ一覧"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(287, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 12)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "画像の追加"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(623, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 12)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(117, 12)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "追加するフォルダの参照"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(133, 25)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 12)
        Me.Label5.TabIndex = 31
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(742, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 12)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "戻る"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(623, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 12)
        Me.Label7.TabIndex = 38
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'GcShapeButton3
        '
        Me.GcShapeButton3.DefaultImage = CType(resources.GetObject("GcShapeButton3.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton3.Location = New System.Drawing.Point(37, 0)
        Me.GcShapeButton3.Name = "GcShapeButton3"
        Me.GcShapeButton3.NormalImage = CType(resources.GetObject("GcShapeButton3.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton3.PressedImage = CType(resources.GetObject("GcShapeButton3.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton3.Size = New System.Drawing.Size(71, 65)
        Me.GcShapeButton3.TabIndex = 39
        Me.GcShapeButton3.UseVisualStyleBackColor = True
        '
        'GcShapeButton4
        '
        Me.GcShapeButton4.DefaultImage = CType(resources.GetObject("GcShapeButton4.DefaultImage"), System.Drawing.Image)
        Me.GcShapeButton4.Location = New System.Drawing.Point(735, 12)
        Me.GcShapeButton4.Name = "GcShapeButton4"
        Me.GcShapeButton4.NormalImage = CType(resources.GetObject("GcShapeButton4.NormalImage"), System.Drawing.Image)
        Me.GcShapeButton4.PressedImage = CType(resources.GetObject("GcShapeButton4.PressedImage"), System.Drawing.Image)
        Me.GcShapeButton4.Size = New System.Drawing.Size(47, 47)
        Me.GcShapeButton4.TabIndex = 35
        Me.GcShapeButton4.UseVisualStyleBackColor = True
        '
        'GcShapeButton2
        '
        Me.GcShapeButton2.DefaultImage = Global.taldalor.My.Resources.Resource.gt1a
        Me.GcShapeButton2.Location = New System.Drawing.Point(298, 14)
        Me.GcShapeButton2.Name = "GcShapeButton2"
        Me.GcShapeButton2.NormalImage = Global.taldalor.My.Resources.Resource.gt1a
        Me.GcShapeButton2.PressedImage = Global.taldalor.My.Resources.Resource.gt1b
        Me.GcShapeButton2.Size = New System.Drawing.Size(52, 45)
        Me.GcShapeButton2.TabIndex = 22
        Me.GcShapeButton2.UseVisualStyleBackColor = True
        '
        'ImageKitThumb2
        '
        Me.ImageKitThumb2.Location = New System.Drawing.Point(12, 104)
        Me.ImageKitThumb2.Name = "ImageKitThumb2"
        Me.ImageKitThumb2.OcxState = CType(resources.GetObject("ImageKitThumb2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKitThumb2.Size = New System.Drawing.Size(759, 440)
        Me.ImageKitThumb2.TabIndex = 28
        '
        'ImageKit1
        '
        Me.ImageKit1.Location = New System.Drawing.Point(698, 120)
        Me.ImageKit1.Name = "ImageKit1"
        Me.ImageKit1.OcxState = CType(resources.GetObject("ImageKit1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.ImageKit1.Size = New System.Drawing.Size(57, 36)
        Me.ImageKit1.TabIndex = 37
        Me.ImageKit1.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(114, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 12)
        Me.Label8.TabIndex = 40
        Me.Label8.Text = "←を押して"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(123, 29)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(139, 12)
        Me.Label9.TabIndex = 41
        Me.Label9.Text = "追加したい画像の入っている"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(123, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(129, 12)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "フォルダを選択して下さい。"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(373, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(136, 12)
        Me.Label11.TabIndex = 45
        Me.Label11.Text = "←を押して追加して下さい。"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(377, 30)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(132, 12)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "追加したい画像を選択して"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(377, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(91, 12)
        Me.Label13.TabIndex = 43
        Me.Label13.Text = "画像データ一覧で"
        '
        'ImageAddForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 575)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GcShapeButton3)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.GcShapeButton4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ImageKitThumb2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GcShapeButton2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ImageKit1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImageAddForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "画像の追加"
        Me.TopMost = True
        Me.MdiParent = Mmain
        CType(Me.ImageKitThumb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImageKit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ImageKitThumb2 As AxIMAGEKIT7THUMBLib.AxImageKitThumb
    Friend WithEvents FolderBrowserDialog As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton4 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ImageKit1 As AxIMAGEKIT7Lib.AxImageKit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
