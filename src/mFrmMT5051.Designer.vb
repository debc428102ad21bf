<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mFrmMT5051
  Inherits System.Windows.Forms.Form

  'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
  <System.Diagnostics.DebuggerNonUserCode()> _
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  'Windows フォーム デザイナーで必要です。
  Private components As System.ComponentModel.IContainer

  'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
  'Windows フォーム デザイナーを使用して変更できます。  
  'コード エディターを使って変更しないでください。
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mFrmMT5051))
    Me.MultiRowSheet1 = New GrapeCity.Win.ElTabelle.MultiRowSheet()
    CType(Me.MultiRowSheet1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'MultiRowSheet1
    '
    Me.MultiRowSheet1.Data = CType(resources.GetObject("MultiRowSheet1.Data"), GrapeCity.Win.ElTabelle.TemplateData)
    Me.MultiRowSheet1.Location = New System.Drawing.Point(151, 98)
    Me.MultiRowSheet1.Name = "MultiRowSheet1"
    Me.MultiRowSheet1.Size = New System.Drawing.Size(46, 46)
    Me.MultiRowSheet1.TabIndex = 49
    Me.MultiRowSheet1.Text = "MultiRowSheet1"
    Me.MultiRowSheet1.Visible = False
    '
    'mFrmMT5051
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(115, 26)
    Me.ControlBox = False
    Me.Controls.Add(Me.MultiRowSheet1)
    Me.Enabled = False
    Me.ForeColor = System.Drawing.Color.White
    Me.KeyPreview = True
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "mFrmMT5051"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Tag = ""
    Me.TransparencyKey = System.Drawing.Color.White
    CType(Me.MultiRowSheet1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents MultiRowSheet1 As GrapeCity.Win.ElTabelle.MultiRowSheet
End Class
