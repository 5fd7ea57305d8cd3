<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageFilterSimilarColorChange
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
    Me.dgvColorComponentSrc = New System.Windows.Forms.DataGridView()
    Me.btnOK = New System.Windows.Forms.Button()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.dgvColorComponentAlt = New System.Windows.Forms.DataGridView()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.ckbxWholeApply = New System.Windows.Forms.CheckBox()
    CType(Me.dgvColorComponentSrc, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.dgvColorComponentAlt, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'dgvColorComponentSrc
    '
    Me.dgvColorComponentSrc.AllowUserToAddRows = False
    Me.dgvColorComponentSrc.AllowUserToDeleteRows = False
    Me.dgvColorComponentSrc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvColorComponentSrc.Location = New System.Drawing.Point(15, 32)
    Me.dgvColorComponentSrc.MultiSelect = False
    Me.dgvColorComponentSrc.Name = "dgvColorComponentSrc"
    Me.dgvColorComponentSrc.RowTemplate.Height = 21
    Me.dgvColorComponentSrc.Size = New System.Drawing.Size(66, 120)
    Me.dgvColorComponentSrc.TabIndex = 217
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(27, 187)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(54, 23)
    Me.btnOK.TabIndex = 219
    Me.btnOK.Text = "変更"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(98, 187)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(54, 23)
    Me.Button1.TabIndex = 220
    Me.Button1.Text = "取消"
    Me.Button1.UseVisualStyleBackColor = True
    '
    'dgvColorComponentAlt
    '
    Me.dgvColorComponentAlt.AllowUserToAddRows = False
    Me.dgvColorComponentAlt.AllowUserToDeleteRows = False
    Me.dgvColorComponentAlt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvColorComponentAlt.Location = New System.Drawing.Point(112, 32)
    Me.dgvColorComponentAlt.MultiSelect = False
    Me.dgvColorComponentAlt.Name = "dgvColorComponentAlt"
    Me.dgvColorComponentAlt.RowTemplate.Height = 21
    Me.dgvColorComponentAlt.Size = New System.Drawing.Size(66, 120)
    Me.dgvColorComponentAlt.TabIndex = 221
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(27, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(41, 12)
    Me.Label1.TabIndex = 222
    Me.Label1.Text = "変更前"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(124, 9)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(41, 12)
    Me.Label2.TabIndex = 223
    Me.Label2.Text = "変更後"
    '
    'ckbxWholeApply
    '
    Me.ckbxWholeApply.AutoSize = True
    Me.ckbxWholeApply.Location = New System.Drawing.Point(15, 165)
    Me.ckbxWholeApply.Name = "ckbxWholeApply"
    Me.ckbxWholeApply.Size = New System.Drawing.Size(81, 16)
    Me.ckbxWholeApply.TabIndex = 224
    Me.ckbxWholeApply.Text = "全体に適用"
    Me.ckbxWholeApply.UseVisualStyleBackColor = True
    '
    'frmImageFilterSimilarColorChange
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(190, 217)
    Me.Controls.Add(Me.ckbxWholeApply)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.dgvColorComponentAlt)
    Me.Controls.Add(Me.Button1)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.dgvColorComponentSrc)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmImageFilterSimilarColorChange"
    Me.Text = "色変更"
    CType(Me.dgvColorComponentSrc, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.dgvColorComponentAlt, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents dgvColorComponentSrc As System.Windows.Forms.DataGridView
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents dgvColorComponentAlt As System.Windows.Forms.DataGridView
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents ckbxWholeApply As System.Windows.Forms.CheckBox
End Class
