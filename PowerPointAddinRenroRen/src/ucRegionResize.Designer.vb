<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRegionResize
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pbxLeftInc = New System.Windows.Forms.PictureBox()
        Me.pbxBottomInc = New System.Windows.Forms.PictureBox()
        Me.pbxRightInc = New System.Windows.Forms.PictureBox()
        Me.pbxTopInc = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.pbxRightDec = New System.Windows.Forms.PictureBox()
        Me.pbxTopDec = New System.Windows.Forms.PictureBox()
        Me.pbxBottomDec = New System.Windows.Forms.PictureBox()
        Me.pbxLeftDec = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.pbxLeftInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopInc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeftDec, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxLeftInc
        '
        Me.pbxLeftInc.BackColor = System.Drawing.Color.Orange
        Me.pbxLeftInc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftInc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftInc.Location = New System.Drawing.Point(12, 117)
        Me.pbxLeftInc.Name = "pbxLeftInc"
        Me.pbxLeftInc.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeftInc.TabIndex = 61
        Me.pbxLeftInc.TabStop = False
        '
        'pbxBottomInc
        '
        Me.pbxBottomInc.BackColor = System.Drawing.Color.Orange
        Me.pbxBottomInc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomInc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomInc.Location = New System.Drawing.Point(90, 199)
        Me.pbxBottomInc.Name = "pbxBottomInc"
        Me.pbxBottomInc.Size = New System.Drawing.Size(20, 20)
        Me.pbxBottomInc.TabIndex = 60
        Me.pbxBottomInc.TabStop = False
        '
        'pbxRightInc
        '
        Me.pbxRightInc.BackColor = System.Drawing.Color.Orange
        Me.pbxRightInc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightInc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightInc.Location = New System.Drawing.Point(170, 117)
        Me.pbxRightInc.Name = "pbxRightInc"
        Me.pbxRightInc.Size = New System.Drawing.Size(20, 20)
        Me.pbxRightInc.TabIndex = 59
        Me.pbxRightInc.TabStop = False
        '
        'pbxTopInc
        '
        Me.pbxTopInc.BackColor = System.Drawing.Color.Orange
        Me.pbxTopInc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopInc.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopInc.Location = New System.Drawing.Point(90, 41)
        Me.pbxTopInc.Name = "pbxTopInc"
        Me.pbxTopInc.Size = New System.Drawing.Size(20, 20)
        Me.pbxTopInc.TabIndex = 58
        Me.pbxTopInc.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.OliveDrab
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(31, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox1.TabIndex = 57
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "ポイント"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "移動量"
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAmount.Location = New System.Drawing.Point(53, 9)
        Me.nudAmount.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudAmount.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.Size = New System.Drawing.Size(61, 19)
        Me.nudAmount.TabIndex = 62
        Me.nudAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmount.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'pbxRightDec
        '
        Me.pbxRightDec.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.pbxRightDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightDec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightDec.Location = New System.Drawing.Point(152, 117)
        Me.pbxRightDec.Name = "pbxRightDec"
        Me.pbxRightDec.Size = New System.Drawing.Size(20, 20)
        Me.pbxRightDec.TabIndex = 65
        Me.pbxRightDec.TabStop = False
        '
        'pbxTopDec
        '
        Me.pbxTopDec.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.pbxTopDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopDec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopDec.Location = New System.Drawing.Point(90, 59)
        Me.pbxTopDec.Name = "pbxTopDec"
        Me.pbxTopDec.Size = New System.Drawing.Size(20, 20)
        Me.pbxTopDec.TabIndex = 66
        Me.pbxTopDec.TabStop = False
        '
        'pbxBottomDec
        '
        Me.pbxBottomDec.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.pbxBottomDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomDec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomDec.Location = New System.Drawing.Point(90, 180)
        Me.pbxBottomDec.Name = "pbxBottomDec"
        Me.pbxBottomDec.Size = New System.Drawing.Size(20, 20)
        Me.pbxBottomDec.TabIndex = 67
        Me.pbxBottomDec.TabStop = False
        '
        'pbxLeftDec
        '
        Me.pbxLeftDec.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.pbxLeftDec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftDec.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftDec.Location = New System.Drawing.Point(31, 117)
        Me.pbxLeftDec.Name = "pbxLeftDec"
        Me.pbxLeftDec.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeftDec.TabIndex = 68
        Me.pbxLeftDec.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.OliveDrab
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(80, 121)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 12)
        Me.Label1.TabIndex = 69
        Me.Label1.Text = "リージョン"
        '
        'ucRegionResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxLeftDec)
        Me.Controls.Add(Me.pbxBottomDec)
        Me.Controls.Add(Me.pbxTopDec)
        Me.Controls.Add(Me.pbxRightDec)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudAmount)
        Me.Controls.Add(Me.pbxLeftInc)
        Me.Controls.Add(Me.pbxBottomInc)
        Me.Controls.Add(Me.pbxRightInc)
        Me.Controls.Add(Me.pbxTopInc)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "ucRegionResize"
        Me.Size = New System.Drawing.Size(229, 239)
        CType(Me.pbxLeftInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopInc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeftDec, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxLeftInc As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomInc As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRightInc As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopInc As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents pbxRightDec As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopDec As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomDec As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeftDec As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
