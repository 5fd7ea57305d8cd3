<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uckaleidoscope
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.nudLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudTimes = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtnGroup = New System.Windows.Forms.RadioButton()
        Me.rbtnMergeUnion = New System.Windows.Forms.RadioButton()
        Me.ckbxShapeLine = New System.Windows.Forms.CheckBox()
        Me.btnDeleteColorSet = New System.Windows.Forms.Button()
        Me.pbxColorDelete = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnRotateHalf = New System.Windows.Forms.RadioButton()
        Me.rbtnRotateFull = New System.Windows.Forms.RadioButton()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(2, 227)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 19
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudLineWidth
        '
        Me.nudLineWidth.DecimalPlaces = 2
        Me.nudLineWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLineWidth.Location = New System.Drawing.Point(55, 46)
        Me.nudLineWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLineWidth.Name = "nudLineWidth"
        Me.nudLineWidth.Size = New System.Drawing.Size(61, 19)
        Me.nudLineWidth.TabIndex = 18
        Me.nudLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLineWidth.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "枠幅"
        '
        'nudTimes
        '
        Me.nudTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTimes.Location = New System.Drawing.Point(50, 1)
        Me.nudTimes.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudTimes.Name = "nudTimes"
        Me.nudTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudTimes.TabIndex = 21
        Me.nudTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTimes.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "頂点数"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtnGroup)
        Me.GroupBox3.Controls.Add(Me.rbtnMergeUnion)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 127)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(183, 42)
        Me.GroupBox3.TabIndex = 45
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "まとめ"
        '
        'rbtnGroup
        '
        Me.rbtnGroup.AutoSize = True
        Me.rbtnGroup.Location = New System.Drawing.Point(97, 18)
        Me.rbtnGroup.Name = "rbtnGroup"
        Me.rbtnGroup.Size = New System.Drawing.Size(73, 16)
        Me.rbtnGroup.TabIndex = 1
        Me.rbtnGroup.TabStop = True
        Me.rbtnGroup.Text = "グループ化"
        Me.rbtnGroup.UseVisualStyleBackColor = True
        '
        'rbtnMergeUnion
        '
        Me.rbtnMergeUnion.AutoSize = True
        Me.rbtnMergeUnion.Location = New System.Drawing.Point(13, 18)
        Me.rbtnMergeUnion.Name = "rbtnMergeUnion"
        Me.rbtnMergeUnion.Size = New System.Drawing.Size(47, 16)
        Me.rbtnMergeUnion.TabIndex = 0
        Me.rbtnMergeUnion.TabStop = True
        Me.rbtnMergeUnion.Text = "接合"
        Me.rbtnMergeUnion.UseVisualStyleBackColor = True
        '
        'ckbxShapeLine
        '
        Me.ckbxShapeLine.AutoSize = True
        Me.ckbxShapeLine.Location = New System.Drawing.Point(5, 26)
        Me.ckbxShapeLine.Name = "ckbxShapeLine"
        Me.ckbxShapeLine.Size = New System.Drawing.Size(72, 16)
        Me.ckbxShapeLine.TabIndex = 46
        Me.ckbxShapeLine.Text = "図形枠化"
        Me.ckbxShapeLine.UseVisualStyleBackColor = True
        '
        'btnDeleteColorSet
        '
        Me.btnDeleteColorSet.Location = New System.Drawing.Point(34, 177)
        Me.btnDeleteColorSet.Name = "btnDeleteColorSet"
        Me.btnDeleteColorSet.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteColorSet.TabIndex = 47
        Me.btnDeleteColorSet.Text = "削除設定"
        Me.btnDeleteColorSet.UseVisualStyleBackColor = True
        '
        'pbxColorDelete
        '
        Me.pbxColorDelete.BackColor = System.Drawing.Color.Red
        Me.pbxColorDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorDelete.Location = New System.Drawing.Point(8, 178)
        Me.pbxColorDelete.Name = "pbxColorDelete"
        Me.pbxColorDelete.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorDelete.TabIndex = 48
        Me.pbxColorDelete.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnRotateHalf)
        Me.GroupBox1.Controls.Add(Me.rbtnRotateFull)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(183, 41)
        Me.GroupBox1.TabIndex = 49
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "回転"
        '
        'rbtnRotateHalf
        '
        Me.rbtnRotateHalf.AutoSize = True
        Me.rbtnRotateHalf.Location = New System.Drawing.Point(95, 18)
        Me.rbtnRotateHalf.Name = "rbtnRotateHalf"
        Me.rbtnRotateHalf.Size = New System.Drawing.Size(59, 16)
        Me.rbtnRotateHalf.TabIndex = 1
        Me.rbtnRotateHalf.TabStop = True
        Me.rbtnRotateHalf.Text = "半回転"
        Me.rbtnRotateHalf.UseVisualStyleBackColor = True
        '
        'rbtnRotateFull
        '
        Me.rbtnRotateFull.AutoSize = True
        Me.rbtnRotateFull.Location = New System.Drawing.Point(11, 18)
        Me.rbtnRotateFull.Name = "rbtnRotateFull"
        Me.rbtnRotateFull.Size = New System.Drawing.Size(59, 16)
        Me.rbtnRotateFull.TabIndex = 0
        Me.rbtnRotateFull.TabStop = True
        Me.rbtnRotateFull.Text = "全回転"
        Me.rbtnRotateFull.UseVisualStyleBackColor = True
        '
        'uckaleidoscope
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnDeleteColorSet)
        Me.Controls.Add(Me.pbxColorDelete)
        Me.Controls.Add(Me.ckbxShapeLine)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.nudTimes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudLineWidth)
        Me.Controls.Add(Me.Label1)
        Me.Name = "uckaleidoscope"
        Me.Size = New System.Drawing.Size(201, 272)
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMergeUnion As System.Windows.Forms.RadioButton
    Friend WithEvents ckbxShapeLine As System.Windows.Forms.CheckBox
    Friend WithEvents btnDeleteColorSet As System.Windows.Forms.Button
    Friend WithEvents pbxColorDelete As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnRotateHalf As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnRotateFull As System.Windows.Forms.RadioButton

End Class
