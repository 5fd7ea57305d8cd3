<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRotationCopy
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
        Me.btnCopyRotateHalf = New System.Windows.Forms.Button()
        Me.btnCopyRotate = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudAngle = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbxColorDelete = New System.Windows.Forms.PictureBox()
        Me.btnDeleteColorSet = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudRandomMax = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudRandomMin = New System.Windows.Forms.NumericUpDown()
        Me.rbtnRandomOuter = New System.Windows.Forms.RadioButton()
        Me.rbtnHeighatFixed = New System.Windows.Forms.RadioButton()
        Me.btnDeleteShapes = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnDirectionInToOut = New System.Windows.Forms.RadioButton()
        Me.rbtnDirectionOutToIn = New System.Windows.Forms.RadioButton()
        Me.btnCopyRotateFull = New System.Windows.Forms.Button()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudRandomMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRandomMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCopyRotateHalf
        '
        Me.btnCopyRotateHalf.Location = New System.Drawing.Point(75, 46)
        Me.btnCopyRotateHalf.Name = "btnCopyRotateHalf"
        Me.btnCopyRotateHalf.Size = New System.Drawing.Size(60, 23)
        Me.btnCopyRotateHalf.TabIndex = 9
        Me.btnCopyRotateHalf.Text = "半回転"
        Me.btnCopyRotateHalf.UseVisualStyleBackColor = True
        '
        'btnCopyRotate
        '
        Me.btnCopyRotate.Location = New System.Drawing.Point(9, 46)
        Me.btnCopyRotate.Name = "btnCopyRotate"
        Me.btnCopyRotate.Size = New System.Drawing.Size(60, 23)
        Me.btnCopyRotate.TabIndex = 8
        Me.btnCopyRotate.Text = "1回"
        Me.btnCopyRotate.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(137, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 12)
        Me.Label2.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "回転角度"
        '
        'nudAngle
        '
        Me.nudAngle.DecimalPlaces = 2
        Me.nudAngle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAngle.Location = New System.Drawing.Point(66, 16)
        Me.nudAngle.Maximum = New Decimal(New Integer() {29999, 0, 0, 131072})
        Me.nudAngle.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(65, 19)
        Me.nudAngle.TabIndex = 5
        Me.nudAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAngle.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 141)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 12)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "[全回転オプション] "
        '
        'pbxColorDelete
        '
        Me.pbxColorDelete.BackColor = System.Drawing.Color.Red
        Me.pbxColorDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorDelete.Location = New System.Drawing.Point(8, 103)
        Me.pbxColorDelete.Name = "pbxColorDelete"
        Me.pbxColorDelete.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorDelete.TabIndex = 30
        Me.pbxColorDelete.TabStop = False
        '
        'btnDeleteColorSet
        '
        Me.btnDeleteColorSet.Location = New System.Drawing.Point(34, 102)
        Me.btnDeleteColorSet.Name = "btnDeleteColorSet"
        Me.btnDeleteColorSet.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteColorSet.TabIndex = 29
        Me.btnDeleteColorSet.Text = "削除設定"
        Me.btnDeleteColorSet.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudRandomMax)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.nudRandomMin)
        Me.GroupBox1.Controls.Add(Me.rbtnRandomOuter)
        Me.GroupBox1.Controls.Add(Me.rbtnHeighatFixed)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 166)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(184, 103)
        Me.GroupBox1.TabIndex = 34
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "高さ"
        '
        'nudRandomMax
        '
        Me.nudRandomMax.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRandomMax.Location = New System.Drawing.Point(112, 64)
        Me.nudRandomMax.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.nudRandomMax.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRandomMax.Name = "nudRandomMax"
        Me.nudRandomMax.Size = New System.Drawing.Size(47, 19)
        Me.nudRandomMax.TabIndex = 45
        Me.nudRandomMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRandomMax.Value = New Decimal(New Integer() {130, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(163, 66)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 12)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "% "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(79, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 12)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "% ～   "
        '
        'nudRandomMin
        '
        Me.nudRandomMin.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRandomMin.Location = New System.Drawing.Point(26, 64)
        Me.nudRandomMin.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudRandomMin.Name = "nudRandomMin"
        Me.nudRandomMin.Size = New System.Drawing.Size(47, 19)
        Me.nudRandomMin.TabIndex = 6
        Me.nudRandomMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRandomMin.Value = New Decimal(New Integer() {80, 0, 0, 0})
        '
        'rbtnRandomOuter
        '
        Me.rbtnRandomOuter.AutoSize = True
        Me.rbtnRandomOuter.Location = New System.Drawing.Point(16, 41)
        Me.rbtnRandomOuter.Name = "rbtnRandomOuter"
        Me.rbtnRandomOuter.Size = New System.Drawing.Size(63, 16)
        Me.rbtnRandomOuter.TabIndex = 1
        Me.rbtnRandomOuter.TabStop = True
        Me.rbtnRandomOuter.Text = "ランダム "
        Me.rbtnRandomOuter.UseVisualStyleBackColor = True
        '
        'rbtnHeighatFixed
        '
        Me.rbtnHeighatFixed.AutoSize = True
        Me.rbtnHeighatFixed.Location = New System.Drawing.Point(16, 19)
        Me.rbtnHeighatFixed.Name = "rbtnHeighatFixed"
        Me.rbtnHeighatFixed.Size = New System.Drawing.Size(47, 16)
        Me.rbtnHeighatFixed.TabIndex = 0
        Me.rbtnHeighatFixed.TabStop = True
        Me.rbtnHeighatFixed.Text = "固定"
        Me.rbtnHeighatFixed.UseVisualStyleBackColor = True
        '
        'btnDeleteShapes
        '
        Me.btnDeleteShapes.Location = New System.Drawing.Point(104, 102)
        Me.btnDeleteShapes.Name = "btnDeleteShapes"
        Me.btnDeleteShapes.Size = New System.Drawing.Size(64, 23)
        Me.btnDeleteShapes.TabIndex = 35
        Me.btnDeleteShapes.Text = "削除実行"
        Me.btnDeleteShapes.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 81)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 12)
        Me.Label6.TabIndex = 36
        Me.Label6.Text = "[削除オプション] "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnDirectionInToOut)
        Me.GroupBox2.Controls.Add(Me.rbtnDirectionOutToIn)
        Me.GroupBox2.Location = New System.Drawing.Point(9, 275)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(184, 69)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "向き"
        '
        'rbtnDirectionInToOut
        '
        Me.rbtnDirectionInToOut.AutoSize = True
        Me.rbtnDirectionInToOut.Location = New System.Drawing.Point(16, 41)
        Me.rbtnDirectionInToOut.Name = "rbtnDirectionInToOut"
        Me.rbtnDirectionInToOut.Size = New System.Drawing.Size(99, 16)
        Me.rbtnDirectionInToOut.TabIndex = 1
        Me.rbtnDirectionInToOut.TabStop = True
        Me.rbtnDirectionInToOut.Text = "内側から外側へ"
        Me.rbtnDirectionInToOut.UseVisualStyleBackColor = True
        '
        'rbtnDirectionOutToIn
        '
        Me.rbtnDirectionOutToIn.AutoSize = True
        Me.rbtnDirectionOutToIn.Location = New System.Drawing.Point(16, 19)
        Me.rbtnDirectionOutToIn.Name = "rbtnDirectionOutToIn"
        Me.rbtnDirectionOutToIn.Size = New System.Drawing.Size(99, 16)
        Me.rbtnDirectionOutToIn.TabIndex = 0
        Me.rbtnDirectionOutToIn.TabStop = True
        Me.rbtnDirectionOutToIn.Text = "外側から内側へ"
        Me.rbtnDirectionOutToIn.UseVisualStyleBackColor = True
        '
        'btnCopyRotateFull
        '
        Me.btnCopyRotateFull.Location = New System.Drawing.Point(141, 46)
        Me.btnCopyRotateFull.Name = "btnCopyRotateFull"
        Me.btnCopyRotateFull.Size = New System.Drawing.Size(60, 23)
        Me.btnCopyRotateFull.TabIndex = 38
        Me.btnCopyRotateFull.Text = "全回転"
        Me.btnCopyRotateFull.UseVisualStyleBackColor = True
        '
        'ucRotationCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnCopyRotateFull)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.btnDeleteShapes)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnCopyRotateHalf)
        Me.Controls.Add(Me.btnDeleteColorSet)
        Me.Controls.Add(Me.btnCopyRotate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pbxColorDelete)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudAngle)
        Me.Name = "ucRotationCopy"
        Me.Size = New System.Drawing.Size(237, 377)
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudRandomMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRandomMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCopyRotateHalf As System.Windows.Forms.Button
    Friend WithEvents btnCopyRotate As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pbxColorDelete As System.Windows.Forms.PictureBox
    Friend WithEvents btnDeleteColorSet As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudRandomMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtnRandomOuter As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnHeighatFixed As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteShapes As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudRandomMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDirectionInToOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDirectionOutToIn As System.Windows.Forms.RadioButton
    Friend WithEvents btnCopyRotateFull As System.Windows.Forms.Button

End Class
