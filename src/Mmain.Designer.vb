<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mmain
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.info1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Label1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me._C1Pdf = New C1.C1Pdf.C1PdfDocument()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        'StatusStrip1
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel, Me.info1, Me.Label1})
        Me.StatusStrip1.Name = "StatusStrip1"
        'ToolStripStatusLabel
        Me.ToolStripStatusLabel.Name = "ToolStripStatusLabel"
        'info1
        Me.info1.ForeColor = System.Drawing.Color.Red
        Me.info1.Name = "info1"
        'Label1
        Me.Label1.Name = "Label1"
        'Mmain
        Me.ClientSize = New System.Drawing.Size(1280, 900)
        Me.Controls.Add(Me.StatusStrip1)
        Me.IsMdiContainer = True
        Me.Name = "Mmain"
        Me.Text = "taldalor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents info1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents _C1Pdf As C1.C1Pdf.C1PdfDocument
End Class
