<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPixelResize
    Inherits System.Windows.Forms.UserControl

    'UserControl はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.txbCmHeight = New System.Windows.Forms.TextBox()
        Me.txbCmWidth = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCurrentValue = New System.Windows.Forms.Button()
        Me.btnResize = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudPxHeight = New System.Windows.Forms.NumericUpDown()
        Me.nudPxWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txbCmHeight
        '
        Me.txbCmHeight.Location = New System.Drawing.Point(126, 109)
        Me.txbCmHeight.Name = "txbCmHeight"
        Me.txbCmHeight.ReadOnly = True
        Me.txbCmHeight.Size = New System.Drawing.Size(56, 19)
        Me.txbCmHeight.TabIndex = 38
        Me.txbCmHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbCmWidth
        '
        Me.txbCmWidth.Location = New System.Drawing.Point(29, 109)
        Me.txbCmWidth.Name = "txbCmWidth"
        Me.txbCmWidth.ReadOnly = True
        Me.txbCmWidth.Size = New System.Drawing.Size(56, 19)
        Me.txbCmWidth.TabIndex = 37
        Me.txbCmWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(186, 112)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 12)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "cm "
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(91, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 12)
        Me.Label6.TabIndex = 35
        Me.Label6.Text = "× 高"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "幅"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 69)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 12)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "0の場合は縦横比を維持 "
        '
        'btnCurrentValue
        '
        Me.btnCurrentValue.Location = New System.Drawing.Point(76, 159)
        Me.btnCurrentValue.Name = "btnCurrentValue"
        Me.btnCurrentValue.Size = New System.Drawing.Size(54, 23)
        Me.btnCurrentValue.TabIndex = 32
        Me.btnCurrentValue.Text = "現在値"
        Me.btnCurrentValue.UseVisualStyleBackColor = True
        '
        'btnResize
        '
        Me.btnResize.Location = New System.Drawing.Point(11, 159)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(54, 23)
        Me.btnResize.TabIndex = 31
        Me.btnResize.Text = "リサイズ"
        Me.btnResize.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 12)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "px "
        '
        'nudPxHeight
        '
        Me.nudPxHeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxHeight.Location = New System.Drawing.Point(126, 38)
        Me.nudPxHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxHeight.Name = "nudPxHeight"
        Me.nudPxHeight.Size = New System.Drawing.Size(56, 19)
        Me.nudPxHeight.TabIndex = 29
        Me.nudPxHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudPxWidth
        '
        Me.nudPxWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxWidth.Location = New System.Drawing.Point(29, 38)
        Me.nudPxWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxWidth.Name = "nudPxWidth"
        Me.nudPxWidth.Size = New System.Drawing.Size(56, 19)
        Me.nudPxWidth.TabIndex = 28
        Me.nudPxWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(91, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 12)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "× 高"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "幅"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 94)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 12)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "cm "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 17)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(42, 12)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = "ピクセル"
        '
        'ucPixelResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txbCmHeight)
        Me.Controls.Add(Me.nudPxHeight)
        Me.Controls.Add(Me.txbCmWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCurrentValue)
        Me.Controls.Add(Me.btnResize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudPxWidth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucPixelResize"
        Me.Size = New System.Drawing.Size(242, 297)
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txbCmHeight As System.Windows.Forms.TextBox
    Friend WithEvents txbCmWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnCurrentValue As System.Windows.Forms.Button
    Friend WithEvents btnResize As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudPxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPxWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label

End Class
