<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSpiral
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnSrcShape = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcLine = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnDiameterIncreaseMethodFibonacci = New System.Windows.Forms.RadioButton()
        Me.rbtnDiameterIncreaseMethodExponential = New System.Windows.Forms.RadioButton()
        Me.rbtnDiameterIncreaseMethodProgression = New System.Windows.Forms.RadioButton()
        Me.rbtnDiameterIncreaseMethodNon = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudRadius = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudTimes = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtnGroup = New System.Windows.Forms.RadioButton()
        Me.rbtnMergeUnion = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtn2D = New System.Windows.Forms.RadioButton()
        Me.rbtn3D = New System.Windows.Forms.RadioButton()
        Me.ckbxFitToSlide = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudRadix = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudAngleView = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudRadix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAngleView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnSrcShape)
        Me.GroupBox2.Controls.Add(Me.rbtnSrcLine)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(183, 40)
        Me.GroupBox2.TabIndex = 42
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "元図形"
        '
        'rbtnSrcShape
        '
        Me.rbtnSrcShape.AutoSize = True
        Me.rbtnSrcShape.Location = New System.Drawing.Point(97, 17)
        Me.rbtnSrcShape.Name = "rbtnSrcShape"
        Me.rbtnSrcShape.Size = New System.Drawing.Size(71, 16)
        Me.rbtnSrcShape.TabIndex = 1
        Me.rbtnSrcShape.TabStop = True
        Me.rbtnSrcShape.Text = "選択図形"
        Me.rbtnSrcShape.UseVisualStyleBackColor = True
        '
        'rbtnSrcLine
        '
        Me.rbtnSrcLine.AutoSize = True
        Me.rbtnSrcLine.Location = New System.Drawing.Point(13, 17)
        Me.rbtnSrcLine.Name = "rbtnSrcLine"
        Me.rbtnSrcLine.Size = New System.Drawing.Size(68, 16)
        Me.rbtnSrcLine.TabIndex = 0
        Me.rbtnSrcLine.TabStop = True
        Me.rbtnSrcLine.Text = "無し(線) "
        Me.rbtnSrcLine.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodFibonacci)
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodExponential)
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodProgression)
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodNon)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 97)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(185, 68)
        Me.GroupBox1.TabIndex = 41
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "直径増加法"
        '
        'rbtnDiameterIncreaseMethodFibonacci
        '
        Me.rbtnDiameterIncreaseMethodFibonacci.AutoSize = True
        Me.rbtnDiameterIncreaseMethodFibonacci.Location = New System.Drawing.Point(66, 39)
        Me.rbtnDiameterIncreaseMethodFibonacci.Name = "rbtnDiameterIncreaseMethodFibonacci"
        Me.rbtnDiameterIncreaseMethodFibonacci.Size = New System.Drawing.Size(98, 16)
        Me.rbtnDiameterIncreaseMethodFibonacci.TabIndex = 3
        Me.rbtnDiameterIncreaseMethodFibonacci.TabStop = True
        Me.rbtnDiameterIncreaseMethodFibonacci.Text = "フィボナッチ数列"
        Me.rbtnDiameterIncreaseMethodFibonacci.UseVisualStyleBackColor = True
        '
        'rbtnDiameterIncreaseMethodExponential
        '
        Me.rbtnDiameterIncreaseMethodExponential.AutoSize = True
        Me.rbtnDiameterIncreaseMethodExponential.Location = New System.Drawing.Point(119, 17)
        Me.rbtnDiameterIncreaseMethodExponential.Name = "rbtnDiameterIncreaseMethodExponential"
        Me.rbtnDiameterIncreaseMethodExponential.Size = New System.Drawing.Size(47, 16)
        Me.rbtnDiameterIncreaseMethodExponential.TabIndex = 2
        Me.rbtnDiameterIncreaseMethodExponential.TabStop = True
        Me.rbtnDiameterIncreaseMethodExponential.Text = "指数"
        Me.rbtnDiameterIncreaseMethodExponential.UseVisualStyleBackColor = True
        '
        'rbtnDiameterIncreaseMethodProgression
        '
        Me.rbtnDiameterIncreaseMethodProgression.AutoSize = True
        Me.rbtnDiameterIncreaseMethodProgression.Location = New System.Drawing.Point(66, 17)
        Me.rbtnDiameterIncreaseMethodProgression.Name = "rbtnDiameterIncreaseMethodProgression"
        Me.rbtnDiameterIncreaseMethodProgression.Size = New System.Drawing.Size(47, 16)
        Me.rbtnDiameterIncreaseMethodProgression.TabIndex = 1
        Me.rbtnDiameterIncreaseMethodProgression.TabStop = True
        Me.rbtnDiameterIncreaseMethodProgression.Text = "比例"
        Me.rbtnDiameterIncreaseMethodProgression.UseVisualStyleBackColor = True
        '
        'rbtnDiameterIncreaseMethodNon
        '
        Me.rbtnDiameterIncreaseMethodNon.AutoSize = True
        Me.rbtnDiameterIncreaseMethodNon.Location = New System.Drawing.Point(13, 17)
        Me.rbtnDiameterIncreaseMethodNon.Name = "rbtnDiameterIncreaseMethodNon"
        Me.rbtnDiameterIncreaseMethodNon.Size = New System.Drawing.Size(42, 16)
        Me.rbtnDiameterIncreaseMethodNon.TabIndex = 0
        Me.rbtnDiameterIncreaseMethodNon.TabStop = True
        Me.rbtnDiameterIncreaseMethodNon.Text = "なし"
        Me.rbtnDiameterIncreaseMethodNon.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 277)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 40
        Me.Label7.Text = "増加率"
        '
        'nudIncrement
        '
        Me.nudIncrement.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudIncrement.Location = New System.Drawing.Point(64, 275)
        Me.nudIncrement.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(61, 19)
        Me.nudIncrement.TabIndex = 32
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudIncrement.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(130, 277)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "％"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "巻数"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(130, 202)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "ポイント"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 202)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 36
        Me.Label1.Text = "半径"
        '
        'nudRadius
        '
        Me.nudRadius.DecimalPlaces = 2
        Me.nudRadius.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRadius.Location = New System.Drawing.Point(64, 200)
        Me.nudRadius.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudRadius.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudRadius.Name = "nudRadius"
        Me.nudRadius.Size = New System.Drawing.Size(61, 19)
        Me.nudRadius.TabIndex = 31
        Me.nudRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRadius.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 410)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 35
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(130, 177)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "巻"
        '
        'nudTimes
        '
        Me.nudTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTimes.Location = New System.Drawing.Point(64, 175)
        Me.nudTimes.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTimes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTimes.Name = "nudTimes"
        Me.nudTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudTimes.TabIndex = 33
        Me.nudTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTimes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtnGroup)
        Me.GroupBox3.Controls.Add(Me.rbtnMergeUnion)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 329)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(183, 41)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "まとめ"
        '
        'rbtnGroup
        '
        Me.rbtnGroup.AutoSize = True
        Me.rbtnGroup.Location = New System.Drawing.Point(97, 17)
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
        Me.rbtnMergeUnion.Location = New System.Drawing.Point(13, 17)
        Me.rbtnMergeUnion.Name = "rbtnMergeUnion"
        Me.rbtnMergeUnion.Size = New System.Drawing.Size(47, 16)
        Me.rbtnMergeUnion.TabIndex = 0
        Me.rbtnMergeUnion.TabStop = True
        Me.rbtnMergeUnion.Text = "接合"
        Me.rbtnMergeUnion.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(130, 252)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 47
        Me.Label6.Text = "ポイント"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 252)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 12)
        Me.Label8.TabIndex = 46
        Me.Label8.Text = "図形枠幅"
        '
        'nudLineWidth
        '
        Me.nudLineWidth.DecimalPlaces = 2
        Me.nudLineWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLineWidth.Location = New System.Drawing.Point(64, 250)
        Me.nudLineWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLineWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLineWidth.Name = "nudLineWidth"
        Me.nudLineWidth.Size = New System.Drawing.Size(61, 19)
        Me.nudLineWidth.TabIndex = 45
        Me.nudLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLineWidth.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtn2D)
        Me.GroupBox4.Controls.Add(Me.rbtn3D)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 49)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(183, 42)
        Me.GroupBox4.TabIndex = 48
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "次元"
        '
        'rbtn2D
        '
        Me.rbtn2D.AutoSize = True
        Me.rbtn2D.Location = New System.Drawing.Point(13, 17)
        Me.rbtn2D.Name = "rbtn2D"
        Me.rbtn2D.Size = New System.Drawing.Size(47, 16)
        Me.rbtn2D.TabIndex = 1
        Me.rbtn2D.TabStop = True
        Me.rbtn2D.Text = "平面"
        Me.rbtn2D.UseVisualStyleBackColor = True
        '
        'rbtn3D
        '
        Me.rbtn3D.AutoSize = True
        Me.rbtn3D.Location = New System.Drawing.Point(97, 17)
        Me.rbtn3D.Name = "rbtn3D"
        Me.rbtn3D.Size = New System.Drawing.Size(59, 16)
        Me.rbtn3D.TabIndex = 0
        Me.rbtn3D.TabStop = True
        Me.rbtn3D.Text = "立体視"
        Me.rbtn3D.UseVisualStyleBackColor = True
        '
        'ckbxFitToSlide
        '
        Me.ckbxFitToSlide.AutoSize = True
        Me.ckbxFitToSlide.Location = New System.Drawing.Point(11, 379)
        Me.ckbxFitToSlide.Name = "ckbxFitToSlide"
        Me.ckbxFitToSlide.Size = New System.Drawing.Size(111, 16)
        Me.ckbxFitToSlide.TabIndex = 3
        Me.ckbxFitToSlide.Text = "スライド内に収める"
        Me.ckbxFitToSlide.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 302)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "指数基数"
        '
        'nudRadix
        '
        Me.nudRadix.DecimalPlaces = 2
        Me.nudRadix.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRadix.Location = New System.Drawing.Point(64, 300)
        Me.nudRadix.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudRadix.Minimum = New Decimal(New Integer() {101, 0, 0, 131072})
        Me.nudRadix.Name = "nudRadix"
        Me.nudRadix.Size = New System.Drawing.Size(61, 19)
        Me.nudRadix.TabIndex = 52
        Me.nudRadix.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRadix.Value = New Decimal(New Integer() {108, 0, 0, 131072})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(130, 227)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 79
        Me.Label11.Text = "度"
        '
        'nudAngleView
        '
        Me.nudAngleView.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAngleView.Location = New System.Drawing.Point(64, 225)
        Me.nudAngleView.Maximum = New Decimal(New Integer() {90, 0, 0, 0})
        Me.nudAngleView.Name = "nudAngleView"
        Me.nudAngleView.Size = New System.Drawing.Size(61, 19)
        Me.nudAngleView.TabIndex = 78
        Me.nudAngleView.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAngleView.Value = New Decimal(New Integer() {45, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 227)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 77
        Me.Label10.Text = "視点"
        '
        'ucSpiral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.nudAngleView)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.nudRadix)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.ckbxFitToSlide)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudLineWidth)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nudIncrement)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudRadius)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudTimes)
        Me.Name = "ucSpiral"
        Me.Size = New System.Drawing.Size(211, 481)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudRadix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAngleView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSrcShape As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcLine As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDiameterIncreaseMethodProgression As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDiameterIncreaseMethodNon As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnMergeUnion As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtn2D As System.Windows.Forms.RadioButton
    Friend WithEvents rbtn3D As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDiameterIncreaseMethodExponential As System.Windows.Forms.RadioButton
    Friend WithEvents ckbxFitToSlide As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents nudRadix As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtnDiameterIncreaseMethodFibonacci As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudAngleView As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label

End Class
