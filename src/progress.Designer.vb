<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class progress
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GcShapeButton2 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton1 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.GcShapeButton20 = New GrapeCity.Win.Buttons.GcShapeButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 68)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Label2"
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(33, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(156, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "しばらくお待ち下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        'GcShapeButton2
        Me.GcShapeButton2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton2.Image = Global.taldalor.My.Resources.Resources.download
        Me.GcShapeButton2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton2.Location = New System.Drawing.Point(207, 9)
        Me.GcShapeButton2.Name = "GcShapeButton2"
        Me.GcShapeButton2.Size = New System.Drawing.Size(226, 20)
        Me.GcShapeButton2.TabIndex = 89
        Me.GcShapeButton2.Text = "　　　貼り付け＆このページをコピーする"
        Me.GcShapeButton2.UseVisualStyleBackColor = False
        Me.GcShapeButton2.Visible = False
        'GcShapeButton1
        Me.GcShapeButton1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton1.Image = Global.taldalor.My.Resources.Resources.download
        Me.GcShapeButton1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton1.Location = New System.Drawing.Point(67, 60)
        Me.GcShapeButton1.Name = "GcShapeButton1"
        Me.GcShapeButton1.Size = New System.Drawing.Size(226, 20)
        Me.GcShapeButton1.TabIndex = 88
        Me.GcShapeButton1.Text = "　　　貼り付け・このページを上書きする"
        Me.GcShapeButton1.UseVisualStyleBackColor = False
        Me.GcShapeButton1.Visible = False
        'GcShapeButton20
        Me.GcShapeButton20.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.GcShapeButton20.Image = Global.taldalor.My.Resources.Resources.action_delete
        Me.GcShapeButton20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.GcShapeButton20.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.GcShapeButton20.Location = New System.Drawing.Point(207, 34)
        Me.GcShapeButton20.Name = "GcShapeButton20"
        Me.GcShapeButton20.Size = New System.Drawing.Size(226, 20)
        Me.GcShapeButton20.TabIndex = 87
        Me.GcShapeButton20.Text = "　　　キャンセルする"
        Me.GcShapeButton20.UseVisualStyleBackColor = False
        Me.GcShapeButton20.Visible = False
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(38, 12)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        'progress
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(363, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GcShapeButton2)
        Me.Controls.Add(Me.GcShapeButton1)
        Me.Controls.Add(Me.GcShapeButton20)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "progress"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "しばらくお待ち下さい"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents GcShapeButton20 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton1 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents GcShapeButton2 As GrapeCity.Win.Buttons.GcShapeButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
