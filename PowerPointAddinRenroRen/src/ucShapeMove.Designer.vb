<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucShapeMove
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pbxLeft = New System.Windows.Forms.PictureBox()
        Me.pbxUpper = New System.Windows.Forms.PictureBox()
        Me.pbxLower = New System.Windows.Forms.PictureBox()
        Me.pbxRight = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "移動量"
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAmount.Location = New System.Drawing.Point(57, 10)
        Me.nudAmount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.Size = New System.Drawing.Size(61, 19)
        Me.nudAmount.TabIndex = 26
        Me.nudAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmount.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "移動先"
        '
        'pbxLeft
        '
        Me.pbxLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeft.Location = New System.Drawing.Point(41, 87)
        Me.pbxLeft.Name = "pbxLeft"
        Me.pbxLeft.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeft.TabIndex = 24
        Me.pbxLeft.TabStop = False
        '
        'pbxUpper
        '
        Me.pbxUpper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxUpper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxUpper.Location = New System.Drawing.Point(61, 67)
        Me.pbxUpper.Name = "pbxUpper"
        Me.pbxUpper.Size = New System.Drawing.Size(20, 20)
        Me.pbxUpper.TabIndex = 23
        Me.pbxUpper.TabStop = False
        '
        'pbxLower
        '
        Me.pbxLower.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLower.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLower.Location = New System.Drawing.Point(61, 107)
        Me.pbxLower.Name = "pbxLower"
        Me.pbxLower.Size = New System.Drawing.Size(20, 20)
        Me.pbxLower.TabIndex = 22
        Me.pbxLower.TabStop = False
        '
        'pbxRight
        '
        Me.pbxRight.BackColor = System.Drawing.Color.Orange
        Me.pbxRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRight.Location = New System.Drawing.Point(80, 87)
        Me.pbxRight.Name = "pbxRight"
        Me.pbxRight.Size = New System.Drawing.Size(20, 20)
        Me.pbxRight.TabIndex = 21
        Me.pbxRight.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(61, 87)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(124, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "ポイント"
        '
        'ucShapeMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudAmount)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxLeft)
        Me.Controls.Add(Me.pbxUpper)
        Me.Controls.Add(Me.pbxLower)
        Me.Controls.Add(Me.pbxRight)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "ucShapeMove"
        Me.Size = New System.Drawing.Size(200, 150)
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxLeft As System.Windows.Forms.PictureBox
    Friend WithEvents pbxUpper As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLower As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRight As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
