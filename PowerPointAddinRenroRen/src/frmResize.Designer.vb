<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmResize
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
        Me.btnResize = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPxHeight = New System.Windows.Forms.NumericUpDown()
        Me.nudPxWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnResize
        '
        Me.btnResize.Location = New System.Drawing.Point(259, 12)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(54, 23)
        Me.btnResize.TabIndex = 31
        Me.btnResize.Text = "リサイズ"
        Me.btnResize.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(242, 17)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "%"
        '
        'nudPxHeight
        '
        Me.nudPxHeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxHeight.Location = New System.Drawing.Point(171, 14)
        Me.nudPxHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxHeight.Name = "nudPxHeight"
        Me.nudPxHeight.Size = New System.Drawing.Size(65, 19)
        Me.nudPxHeight.TabIndex = 29
        Me.nudPxHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudPxWidth
        '
        Me.nudPxWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxWidth.Location = New System.Drawing.Point(43, 14)
        Me.nudPxWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxWidth.Name = "nudPxWidth"
        Me.nudPxWidth.Size = New System.Drawing.Size(65, 19)
        Me.nudPxWidth.TabIndex = 28
        Me.nudPxWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 12)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "% × 高さ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "横幅"
        '
        'frmResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(327, 55)
        Me.Controls.Add(Me.btnResize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudPxHeight)
        Me.Controls.Add(Me.nudPxWidth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmResize"
        Me.ShowInTaskbar = False
        Me.Text = "frmResize"
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnResize As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudPxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPxWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
