<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRectangleDevide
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
    Me.btnOK = New System.Windows.Forms.Button()
    Me.nudRow = New System.Windows.Forms.NumericUpDown()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.nudColumn = New System.Windows.Forms.NumericUpDown()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.nudSpace = New System.Windows.Forms.NumericUpDown()
    Me.Label4 = New System.Windows.Forms.Label()
    CType(Me.nudRow, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudColumn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudSpace, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'btnOK
    '
    Me.btnOK.Location = New System.Drawing.Point(75, 90)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(60, 23)
    Me.btnOK.TabIndex = 12
    Me.btnOK.Text = "設定"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'nudRow
    '
    Me.nudRow.ImeMode = System.Windows.Forms.ImeMode.Off
    Me.nudRow.Location = New System.Drawing.Point(141, 21)
    Me.nudRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudRow.Name = "nudRow"
    Me.nudRow.Size = New System.Drawing.Size(61, 19)
    Me.nudRow.TabIndex = 11
    Me.nudRow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.nudRow.Value = New Decimal(New Integer() {3, 0, 0, 0})
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(106, 23)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(29, 12)
    Me.Label2.TabIndex = 10
    Me.Label2.Text = "×縦"
    '
    'nudColumn
    '
    Me.nudColumn.ImeMode = System.Windows.Forms.ImeMode.Off
    Me.nudColumn.Location = New System.Drawing.Point(39, 21)
    Me.nudColumn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudColumn.Name = "nudColumn"
    Me.nudColumn.Size = New System.Drawing.Size(61, 19)
    Me.nudColumn.TabIndex = 9
    Me.nudColumn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    Me.nudColumn.Value = New Decimal(New Integer() {3, 0, 0, 0})
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(16, 23)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(17, 12)
    Me.Label1.TabIndex = 8
    Me.Label1.Text = "横"
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(16, 56)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(43, 12)
    Me.Label3.TabIndex = 14
    Me.Label3.Text = "スペース"
    '
    'nudSpace
    '
    Me.nudSpace.ImeMode = System.Windows.Forms.ImeMode.Off
    Me.nudSpace.Location = New System.Drawing.Point(65, 54)
    Me.nudSpace.Name = "nudSpace"
    Me.nudSpace.Size = New System.Drawing.Size(61, 19)
    Me.nudSpace.TabIndex = 15
    Me.nudSpace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(132, 56)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(41, 12)
    Me.Label4.TabIndex = 16
    Me.Label4.Text = "ポイント"
    '
    'frmRectangleDevide
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(220, 126)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.nudSpace)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.btnOK)
    Me.Controls.Add(Me.nudRow)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.nudColumn)
    Me.Controls.Add(Me.Label1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
    Me.Name = "frmRectangleDevide"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "四角形分割"
    Me.TopMost = True
    CType(Me.nudRow, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudColumn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudSpace, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents btnOK As System.Windows.Forms.Button
  Friend WithEvents nudRow As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents nudColumn As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents nudSpace As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
