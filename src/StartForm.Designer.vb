<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StartForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StartForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GcShapeButton3 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "新規フォトブックの作成"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(164, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "保存されたフォトブックの編集"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(323, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 24)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "追加注文をされる場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　注文状況のご確認"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(397, 161)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(53, 19)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'GcShapeButton3
        '
        Me.GcShapeButton3.Image = CType(resources.GetObject("GcShapeButton3.Image"), System.Drawing.Image)
        Me.GcShapeButton3.Location = New System.Drawing.Point(343, 50)
        Me.GcShapeButton3.Name = "GcShapeButton3"
        Me.GcShapeButton3.Size = New System.Drawing.Size(70, 70)
        Me.GcShapeButton3.TabIndex = 4
        Me.GcShapeButton3.UseVisualStyleBackColor = True
        '
        'GcShapeButton2
        '
        Me.GcShapeButton2.Image = CType(resources.GetObject("GcShapeButton2.Image"), System.Drawing.Image)
        Me.GcShapeButton2.Location = New System.Drawing.Point(198, 50)
        Me.GcShapeButton2.Name = "GcShapeButton2"
        Me.GcShapeButton2.Size = New System.Drawing.Size(70, 70)
        Me.GcShapeButton2.TabIndex = 1
        Me.GcShapeButton2.UseVisualStyleBackColor = True
        '
        'GcShapeButton1
        '
        Me.GcShapeButton1.Image = CType(resources.GetObject("GcShapeButton1.Image"), System.Drawing.Image)
        Me.GcShapeButton1.Location = New System.Drawing.Point(55, 50)
        Me.GcShapeButton1.Name = "GcShapeButton1"
        Me.GcShapeButton1.Size = New System.Drawing.Size(70, 70)
        Me.GcShapeButton1.TabIndex = 0
        Me.GcShapeButton1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(100, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(251, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "画面のDPI設定は100％でのご利用をお願いします。"
        '
        'StartForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(453, 180)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GcShapeButton3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GcShapeButton2)
        Me.Controls.Add(Me.GcShapeButton1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StartForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "taldalor　フォトブックの作成"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GcShapeButton1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GcShapeButton3 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
