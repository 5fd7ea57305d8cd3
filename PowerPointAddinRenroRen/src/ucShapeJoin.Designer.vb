<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucShapeJoin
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.pbxTopLeft = New System.Windows.Forms.PictureBox
        Me.pbxTopCenter = New System.Windows.Forms.PictureBox
        Me.pbxTopRight = New System.Windows.Forms.PictureBox
        Me.pbxRightTop = New System.Windows.Forms.PictureBox
        Me.pbxRightCener = New System.Windows.Forms.PictureBox
        Me.pbxRightBottom = New System.Windows.Forms.PictureBox
        Me.pbxBottomRight = New System.Windows.Forms.PictureBox
        Me.pbxBottomCenter = New System.Windows.Forms.PictureBox
        Me.pbxBottomLeft = New System.Windows.Forms.PictureBox
        Me.pbxLeftBottom = New System.Windows.Forms.PictureBox
        Me.pbxLeftCenter = New System.Windows.Forms.PictureBox
        Me.pbxLeftTop = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.pbxCornerRightTop = New System.Windows.Forms.PictureBox
        Me.pbxCornerRightBottom = New System.Windows.Forms.PictureBox
        Me.pbxCornerLeftTop = New System.Windows.Forms.PictureBox
        Me.pbxCornerLeftBottom = New System.Windows.Forms.PictureBox
        Me.pbxLeftAny = New System.Windows.Forms.PictureBox
        Me.pbxRightAny = New System.Windows.Forms.PictureBox
        Me.pbxBottomAny = New System.Windows.Forms.PictureBox
        Me.pbxTopAny = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightCener, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeftBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeftCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeftTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCornerRightTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCornerRightBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCornerLeftTop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCornerLeftBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeftAny, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRightAny, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBottomAny, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTopAny, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.OliveDrab
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(31, 62)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox1.TabIndex = 45
        Me.PictureBox1.TabStop = False
        '
        'pbxTopLeft
        '
        Me.pbxTopLeft.BackColor = System.Drawing.Color.Transparent
        Me.pbxTopLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopLeft.Location = New System.Drawing.Point(31, 43)
        Me.pbxTopLeft.Name = "pbxTopLeft"
        Me.pbxTopLeft.Size = New System.Drawing.Size(20, 20)
        Me.pbxTopLeft.TabIndex = 46
        Me.pbxTopLeft.TabStop = False
        '
        'pbxTopCenter
        '
        Me.pbxTopCenter.BackColor = System.Drawing.Color.Transparent
        Me.pbxTopCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopCenter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopCenter.Location = New System.Drawing.Point(90, 43)
        Me.pbxTopCenter.Name = "pbxTopCenter"
        Me.pbxTopCenter.Size = New System.Drawing.Size(20, 20)
        Me.pbxTopCenter.TabIndex = 47
        Me.pbxTopCenter.TabStop = False
        '
        'pbxTopRight
        '
        Me.pbxTopRight.BackColor = System.Drawing.Color.Transparent
        Me.pbxTopRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopRight.Location = New System.Drawing.Point(151, 43)
        Me.pbxTopRight.Name = "pbxTopRight"
        Me.pbxTopRight.Size = New System.Drawing.Size(20, 20)
        Me.pbxTopRight.TabIndex = 48
        Me.pbxTopRight.TabStop = False
        '
        'pbxRightTop
        '
        Me.pbxRightTop.BackColor = System.Drawing.Color.Transparent
        Me.pbxRightTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightTop.Location = New System.Drawing.Point(170, 62)
        Me.pbxRightTop.Name = "pbxRightTop"
        Me.pbxRightTop.Size = New System.Drawing.Size(20, 20)
        Me.pbxRightTop.TabIndex = 49
        Me.pbxRightTop.TabStop = False
        '
        'pbxRightCener
        '
        Me.pbxRightCener.BackColor = System.Drawing.Color.Transparent
        Me.pbxRightCener.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightCener.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightCener.Location = New System.Drawing.Point(170, 119)
        Me.pbxRightCener.Name = "pbxRightCener"
        Me.pbxRightCener.Size = New System.Drawing.Size(20, 20)
        Me.pbxRightCener.TabIndex = 50
        Me.pbxRightCener.TabStop = False
        '
        'pbxRightBottom
        '
        Me.pbxRightBottom.BackColor = System.Drawing.Color.Transparent
        Me.pbxRightBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightBottom.Location = New System.Drawing.Point(170, 182)
        Me.pbxRightBottom.Name = "pbxRightBottom"
        Me.pbxRightBottom.Size = New System.Drawing.Size(20, 20)
        Me.pbxRightBottom.TabIndex = 51
        Me.pbxRightBottom.TabStop = False
        '
        'pbxBottomRight
        '
        Me.pbxBottomRight.BackColor = System.Drawing.Color.Transparent
        Me.pbxBottomRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomRight.Location = New System.Drawing.Point(151, 201)
        Me.pbxBottomRight.Name = "pbxBottomRight"
        Me.pbxBottomRight.Size = New System.Drawing.Size(20, 20)
        Me.pbxBottomRight.TabIndex = 54
        Me.pbxBottomRight.TabStop = False
        '
        'pbxBottomCenter
        '
        Me.pbxBottomCenter.BackColor = System.Drawing.Color.Transparent
        Me.pbxBottomCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomCenter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomCenter.Location = New System.Drawing.Point(90, 201)
        Me.pbxBottomCenter.Name = "pbxBottomCenter"
        Me.pbxBottomCenter.Size = New System.Drawing.Size(20, 20)
        Me.pbxBottomCenter.TabIndex = 53
        Me.pbxBottomCenter.TabStop = False
        '
        'pbxBottomLeft
        '
        Me.pbxBottomLeft.BackColor = System.Drawing.Color.Transparent
        Me.pbxBottomLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomLeft.Location = New System.Drawing.Point(31, 201)
        Me.pbxBottomLeft.Name = "pbxBottomLeft"
        Me.pbxBottomLeft.Size = New System.Drawing.Size(20, 20)
        Me.pbxBottomLeft.TabIndex = 52
        Me.pbxBottomLeft.TabStop = False
        '
        'pbxLeftBottom
        '
        Me.pbxLeftBottom.BackColor = System.Drawing.Color.Transparent
        Me.pbxLeftBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftBottom.Location = New System.Drawing.Point(12, 182)
        Me.pbxLeftBottom.Name = "pbxLeftBottom"
        Me.pbxLeftBottom.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeftBottom.TabIndex = 57
        Me.pbxLeftBottom.TabStop = False
        '
        'pbxLeftCenter
        '
        Me.pbxLeftCenter.BackColor = System.Drawing.Color.Transparent
        Me.pbxLeftCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftCenter.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftCenter.Location = New System.Drawing.Point(12, 119)
        Me.pbxLeftCenter.Name = "pbxLeftCenter"
        Me.pbxLeftCenter.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeftCenter.TabIndex = 56
        Me.pbxLeftCenter.TabStop = False
        '
        'pbxLeftTop
        '
        Me.pbxLeftTop.BackColor = System.Drawing.Color.Transparent
        Me.pbxLeftTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftTop.Location = New System.Drawing.Point(12, 62)
        Me.pbxLeftTop.Name = "pbxLeftTop"
        Me.pbxLeftTop.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeftTop.TabIndex = 55
        Me.pbxLeftTop.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.OliveDrab
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(82, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 12)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "図形1 "
        '
        'pbxCornerRightTop
        '
        Me.pbxCornerRightTop.BackColor = System.Drawing.Color.Transparent
        Me.pbxCornerRightTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxCornerRightTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCornerRightTop.Location = New System.Drawing.Point(170, 43)
        Me.pbxCornerRightTop.Name = "pbxCornerRightTop"
        Me.pbxCornerRightTop.Size = New System.Drawing.Size(20, 20)
        Me.pbxCornerRightTop.TabIndex = 60
        Me.pbxCornerRightTop.TabStop = False
        '
        'pbxCornerRightBottom
        '
        Me.pbxCornerRightBottom.BackColor = System.Drawing.Color.Transparent
        Me.pbxCornerRightBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxCornerRightBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCornerRightBottom.Location = New System.Drawing.Point(170, 201)
        Me.pbxCornerRightBottom.Name = "pbxCornerRightBottom"
        Me.pbxCornerRightBottom.Size = New System.Drawing.Size(20, 20)
        Me.pbxCornerRightBottom.TabIndex = 61
        Me.pbxCornerRightBottom.TabStop = False
        '
        'pbxCornerLeftTop
        '
        Me.pbxCornerLeftTop.BackColor = System.Drawing.Color.Transparent
        Me.pbxCornerLeftTop.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxCornerLeftTop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCornerLeftTop.Location = New System.Drawing.Point(12, 43)
        Me.pbxCornerLeftTop.Name = "pbxCornerLeftTop"
        Me.pbxCornerLeftTop.Size = New System.Drawing.Size(20, 20)
        Me.pbxCornerLeftTop.TabIndex = 62
        Me.pbxCornerLeftTop.TabStop = False
        '
        'pbxCornerLeftBottom
        '
        Me.pbxCornerLeftBottom.BackColor = System.Drawing.Color.Transparent
        Me.pbxCornerLeftBottom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxCornerLeftBottom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCornerLeftBottom.Location = New System.Drawing.Point(12, 201)
        Me.pbxCornerLeftBottom.Name = "pbxCornerLeftBottom"
        Me.pbxCornerLeftBottom.Size = New System.Drawing.Size(20, 20)
        Me.pbxCornerLeftBottom.TabIndex = 63
        Me.pbxCornerLeftBottom.TabStop = False
        '
        'pbxLeftAny
        '
        Me.pbxLeftAny.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pbxLeftAny.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeftAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeftAny.Location = New System.Drawing.Point(12, 81)
        Me.pbxLeftAny.Name = "pbxLeftAny"
        Me.pbxLeftAny.Size = New System.Drawing.Size(20, 102)
        Me.pbxLeftAny.TabIndex = 64
        Me.pbxLeftAny.TabStop = False
        '
        'pbxRightAny
        '
        Me.pbxRightAny.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pbxRightAny.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRightAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRightAny.Location = New System.Drawing.Point(170, 81)
        Me.pbxRightAny.Name = "pbxRightAny"
        Me.pbxRightAny.Size = New System.Drawing.Size(20, 102)
        Me.pbxRightAny.TabIndex = 65
        Me.pbxRightAny.TabStop = False
        '
        'pbxBottomAny
        '
        Me.pbxBottomAny.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pbxBottomAny.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxBottomAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBottomAny.Location = New System.Drawing.Point(50, 201)
        Me.pbxBottomAny.Name = "pbxBottomAny"
        Me.pbxBottomAny.Size = New System.Drawing.Size(102, 20)
        Me.pbxBottomAny.TabIndex = 66
        Me.pbxBottomAny.TabStop = False
        '
        'pbxTopAny
        '
        Me.pbxTopAny.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.pbxTopAny.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTopAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTopAny.Location = New System.Drawing.Point(50, 43)
        Me.pbxTopAny.Name = "pbxTopAny"
        Me.pbxTopAny.Size = New System.Drawing.Size(102, 20)
        Me.pbxTopAny.TabIndex = 67
        Me.pbxTopAny.TabStop = False
        '
        'ucShapeJoin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbxLeftCenter)
        Me.Controls.Add(Me.pbxLeftAny)
        Me.Controls.Add(Me.pbxCornerLeftBottom)
        Me.Controls.Add(Me.pbxCornerLeftTop)
        Me.Controls.Add(Me.pbxCornerRightBottom)
        Me.Controls.Add(Me.pbxCornerRightTop)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxLeftBottom)
        Me.Controls.Add(Me.pbxLeftTop)
        Me.Controls.Add(Me.pbxBottomRight)
        Me.Controls.Add(Me.pbxBottomCenter)
        Me.Controls.Add(Me.pbxBottomLeft)
        Me.Controls.Add(Me.pbxRightBottom)
        Me.Controls.Add(Me.pbxRightCener)
        Me.Controls.Add(Me.pbxRightTop)
        Me.Controls.Add(Me.pbxTopRight)
        Me.Controls.Add(Me.pbxTopCenter)
        Me.Controls.Add(Me.pbxTopLeft)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.pbxRightAny)
        Me.Controls.Add(Me.pbxBottomAny)
        Me.Controls.Add(Me.pbxTopAny)
        Me.Name = "ucShapeJoin"
        Me.Size = New System.Drawing.Size(229, 368)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightCener, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeftBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeftCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeftTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCornerRightTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCornerRightBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCornerLeftTop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCornerLeftBottom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeftAny, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRightAny, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBottomAny, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTopAny, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopLeft As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopCenter As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopRight As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRightTop As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRightCener As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRightBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomRight As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomCenter As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomLeft As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeftBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeftCenter As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeftTop As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pbxCornerRightTop As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCornerRightBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCornerLeftTop As System.Windows.Forms.PictureBox
    Friend WithEvents pbxCornerLeftBottom As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeftAny As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRightAny As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBottomAny As System.Windows.Forms.PictureBox
    Friend WithEvents pbxTopAny As System.Windows.Forms.PictureBox

End Class
