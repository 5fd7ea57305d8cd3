<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCopyLocate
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pbxRight = New System.Windows.Forms.PictureBox()
        Me.pbxLower = New System.Windows.Forms.PictureBox()
        Me.pbxUpper = New System.Windows.Forms.PictureBox()
        Me.pbxLeft = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudTimes = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnLocateBR = New System.Windows.Forms.RadioButton()
        Me.rbtnLocateCenter = New System.Windows.Forms.RadioButton()
        Me.rbtnLocateTL = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnDeleteShapes = New System.Windows.Forms.Button()
        Me.btnDeleteColorSet = New System.Windows.Forms.Button()
        Me.pbxColorDelete = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLower, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxUpper, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(55, 89)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'pbxRight
        '
        Me.pbxRight.BackColor = System.Drawing.Color.Orange
        Me.pbxRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxRight.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxRight.Location = New System.Drawing.Point(74, 89)
        Me.pbxRight.Name = "pbxRight"
        Me.pbxRight.Size = New System.Drawing.Size(20, 20)
        Me.pbxRight.TabIndex = 1
        Me.pbxRight.TabStop = False
        '
        'pbxLower
        '
        Me.pbxLower.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLower.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLower.Location = New System.Drawing.Point(55, 109)
        Me.pbxLower.Name = "pbxLower"
        Me.pbxLower.Size = New System.Drawing.Size(20, 20)
        Me.pbxLower.TabIndex = 2
        Me.pbxLower.TabStop = False
        '
        'pbxUpper
        '
        Me.pbxUpper.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxUpper.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxUpper.Location = New System.Drawing.Point(55, 69)
        Me.pbxUpper.Name = "pbxUpper"
        Me.pbxUpper.Size = New System.Drawing.Size(20, 20)
        Me.pbxUpper.TabIndex = 3
        Me.pbxUpper.TabStop = False
        '
        'pbxLeft
        '
        Me.pbxLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLeft.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLeft.Location = New System.Drawing.Point(35, 89)
        Me.pbxLeft.Name = "pbxLeft"
        Me.pbxLeft.Size = New System.Drawing.Size(20, 20)
        Me.pbxLeft.TabIndex = 4
        Me.pbxLeft.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "コピー先"
        '
        'nudTimes
        '
        Me.nudTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTimes.Location = New System.Drawing.Point(38, 12)
        Me.nudTimes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTimes.Name = "nudTimes"
        Me.nudTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudTimes.TabIndex = 18
        Me.nudTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTimes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "回数"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "増分"
        '
        'nudIncrement
        '
        Me.nudIncrement.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudIncrement.Location = New System.Drawing.Point(38, 154)
        Me.nudIncrement.Minimum = New Decimal(New Integer() {99, 0, 0, -2147483648})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(61, 19)
        Me.nudIncrement.TabIndex = 20
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(105, 156)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 12)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "%"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnLocateBR)
        Me.GroupBox1.Controls.Add(Me.rbtnLocateCenter)
        Me.GroupBox1.Controls.Add(Me.rbtnLocateTL)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(107, 94)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "配置"
        '
        'rbtnLocateBR
        '
        Me.rbtnLocateBR.AutoSize = True
        Me.rbtnLocateBR.Location = New System.Drawing.Point(6, 62)
        Me.rbtnLocateBR.Name = "rbtnLocateBR"
        Me.rbtnLocateBR.Size = New System.Drawing.Size(53, 16)
        Me.rbtnLocateBR.TabIndex = 2
        Me.rbtnLocateBR.TabStop = True
        Me.rbtnLocateBR.Text = "下/右"
        Me.rbtnLocateBR.UseVisualStyleBackColor = True
        '
        'rbtnLocateCenter
        '
        Me.rbtnLocateCenter.AutoSize = True
        Me.rbtnLocateCenter.Location = New System.Drawing.Point(6, 40)
        Me.rbtnLocateCenter.Name = "rbtnLocateCenter"
        Me.rbtnLocateCenter.Size = New System.Drawing.Size(47, 16)
        Me.rbtnLocateCenter.TabIndex = 1
        Me.rbtnLocateCenter.TabStop = True
        Me.rbtnLocateCenter.Text = "中央"
        Me.rbtnLocateCenter.UseVisualStyleBackColor = True
        '
        'rbtnLocateTL
        '
        Me.rbtnLocateTL.AutoSize = True
        Me.rbtnLocateTL.Location = New System.Drawing.Point(6, 18)
        Me.rbtnLocateTL.Name = "rbtnLocateTL"
        Me.rbtnLocateTL.Size = New System.Drawing.Size(53, 16)
        Me.rbtnLocateTL.TabIndex = 0
        Me.rbtnLocateTL.TabStop = True
        Me.rbtnLocateTL.Text = "上/左"
        Me.rbtnLocateTL.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(2, 293)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 12)
        Me.Label6.TabIndex = 40
        Me.Label6.Text = "[削除オプション] "
        '
        'btnDeleteShapes
        '
        Me.btnDeleteShapes.Location = New System.Drawing.Point(100, 314)
        Me.btnDeleteShapes.Name = "btnDeleteShapes"
        Me.btnDeleteShapes.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteShapes.TabIndex = 39
        Me.btnDeleteShapes.Text = "削除実行"
        Me.btnDeleteShapes.UseVisualStyleBackColor = True
        '
        'btnDeleteColorSet
        '
        Me.btnDeleteColorSet.Location = New System.Drawing.Point(30, 314)
        Me.btnDeleteColorSet.Name = "btnDeleteColorSet"
        Me.btnDeleteColorSet.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteColorSet.TabIndex = 37
        Me.btnDeleteColorSet.Text = "削除設定"
        Me.btnDeleteColorSet.UseVisualStyleBackColor = True
        '
        'pbxColorDelete
        '
        Me.pbxColorDelete.BackColor = System.Drawing.Color.Red
        Me.pbxColorDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorDelete.Location = New System.Drawing.Point(4, 315)
        Me.pbxColorDelete.Name = "pbxColorDelete"
        Me.pbxColorDelete.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorDelete.TabIndex = 38
        Me.pbxColorDelete.TabStop = False
        '
        'ucCopyLocate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnDeleteShapes)
        Me.Controls.Add(Me.btnDeleteColorSet)
        Me.Controls.Add(Me.pbxColorDelete)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudIncrement)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudTimes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.pbxLeft)
        Me.Controls.Add(Me.pbxUpper)
        Me.Controls.Add(Me.pbxLower)
        Me.Controls.Add(Me.pbxRight)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "ucCopyLocate"
        Me.Size = New System.Drawing.Size(167, 386)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLower, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxUpper, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxRight As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLower As System.Windows.Forms.PictureBox
    Friend WithEvents pbxUpper As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLeft As System.Windows.Forms.PictureBox

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnLocateBR As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLocateCenter As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLocateTL As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteShapes As System.Windows.Forms.Button
    Friend WithEvents btnDeleteColorSet As System.Windows.Forms.Button
    Friend WithEvents pbxColorDelete As System.Windows.Forms.PictureBox

End Class
