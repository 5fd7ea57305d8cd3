<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPixelResize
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudPxWidth = New System.Windows.Forms.NumericUpDown
        Me.nudPxHeight = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnResize = New System.Windows.Forms.Button
        Me.btnCurrentValue = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txbCmWidth = New System.Windows.Forms.TextBox
        Me.txbCmHeight = New System.Windows.Forms.TextBox
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "横幅"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(141, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "× 高さ"
        '
        'nudPxWidth
        '
        Me.nudPxWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxWidth.Location = New System.Drawing.Point(48, 11)
        Me.nudPxWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxWidth.Name = "nudPxWidth"
        Me.nudPxWidth.Size = New System.Drawing.Size(88, 19)
        Me.nudPxWidth.TabIndex = 3
        Me.nudPxWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudPxHeight
        '
        Me.nudPxHeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPxHeight.Location = New System.Drawing.Point(188, 11)
        Me.nudPxHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudPxHeight.Name = "nudPxHeight"
        Me.nudPxHeight.Size = New System.Drawing.Size(88, 19)
        Me.nudPxHeight.TabIndex = 4
        Me.nudPxHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(282, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "px"
        '
        'btnResize
        '
        Me.btnResize.Location = New System.Drawing.Point(305, 9)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(54, 23)
        Me.btnResize.TabIndex = 16
        Me.btnResize.Text = "リサイズ"
        Me.btnResize.UseVisualStyleBackColor = True
        '
        'btnCurrentValue
        '
        Me.btnCurrentValue.Location = New System.Drawing.Point(12, 106)
        Me.btnCurrentValue.Name = "btnCurrentValue"
        Me.btnCurrentValue.Size = New System.Drawing.Size(54, 23)
        Me.btnCurrentValue.TabIndex = 17
        Me.btnCurrentValue.Text = "現在値"
        Me.btnCurrentValue.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(124, 12)
        Me.Label3.TabIndex = 18
        Me.Label3.Text = "0の場合は縦横比を維持"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(282, 65)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 12)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "cm"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(141, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "× 高さ"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "横幅"
        '
        'txbCmWidth
        '
        Me.txbCmWidth.Location = New System.Drawing.Point(48, 65)
        Me.txbCmWidth.Name = "txbCmWidth"
        Me.txbCmWidth.ReadOnly = True
        Me.txbCmWidth.Size = New System.Drawing.Size(88, 19)
        Me.txbCmWidth.TabIndex = 24
        Me.txbCmWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbCmHeight
        '
        Me.txbCmHeight.Location = New System.Drawing.Point(188, 65)
        Me.txbCmHeight.Name = "txbCmHeight"
        Me.txbCmHeight.ReadOnly = True
        Me.txbCmHeight.Size = New System.Drawing.Size(88, 19)
        Me.txbCmHeight.TabIndex = 25
        Me.txbCmHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmPixelResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 141)
        Me.Controls.Add(Me.txbCmHeight)
        Me.Controls.Add(Me.txbCmWidth)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCurrentValue)
        Me.Controls.Add(Me.btnResize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudPxHeight)
        Me.Controls.Add(Me.nudPxWidth)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmPixelResize"
        Me.ShowInTaskbar = False
        Me.Text = "Pixelリサイズ"
        Me.TopMost = True
        CType(Me.nudPxWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPxHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudPxWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPxHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnResize As System.Windows.Forms.Button
    Friend WithEvents btnCurrentValue As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txbCmWidth As System.Windows.Forms.TextBox
    Friend WithEvents txbCmHeight As System.Windows.Forms.TextBox
End Class
