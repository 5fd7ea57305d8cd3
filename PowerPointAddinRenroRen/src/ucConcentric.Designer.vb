<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucConcentric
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
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnBottom = New System.Windows.Forms.RadioButton()
        Me.rbtnCenter = New System.Windows.Forms.RadioButton()
        Me.ckbxShapeLine = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudLineWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudTimes = New System.Windows.Forms.NumericUpDown()
        Me.nudRadix = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtnJointNon = New System.Windows.Forms.RadioButton()
        Me.rbtnJointGroup = New System.Windows.Forms.RadioButton()
        Me.rbtnJointMergeUnion = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnDiameterIncreaseMethodFibonacci = New System.Windows.Forms.RadioButton()
        Me.rbtnDiameterIncreaseMethodExponential = New System.Windows.Forms.RadioButton()
        Me.rbtnDiameterIncreaseMethodProgression = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtnSrcNon = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcShapeLine = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcDelete = New System.Windows.Forms.RadioButton()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudRadix, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(143, 149)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "％"
        '
        'nudIncrement
        '
        Me.nudIncrement.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudIncrement.Location = New System.Drawing.Point(75, 146)
        Me.nudIncrement.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(61, 19)
        Me.nudIncrement.TabIndex = 20
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudIncrement.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(1, 322)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "実行"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnBottom)
        Me.GroupBox2.Controls.Add(Me.rbtnCenter)
        Me.GroupBox2.Location = New System.Drawing.Point(1, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(195, 41)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "基準"
        '
        'rbtnBottom
        '
        Me.rbtnBottom.AutoSize = True
        Me.rbtnBottom.Location = New System.Drawing.Point(97, 18)
        Me.rbtnBottom.Name = "rbtnBottom"
        Me.rbtnBottom.Size = New System.Drawing.Size(59, 16)
        Me.rbtnBottom.TabIndex = 1
        Me.rbtnBottom.TabStop = True
        Me.rbtnBottom.Text = "中央下"
        Me.rbtnBottom.UseVisualStyleBackColor = True
        '
        'rbtnCenter
        '
        Me.rbtnCenter.AutoSize = True
        Me.rbtnCenter.Location = New System.Drawing.Point(13, 18)
        Me.rbtnCenter.Name = "rbtnCenter"
        Me.rbtnCenter.Size = New System.Drawing.Size(47, 16)
        Me.rbtnCenter.TabIndex = 0
        Me.rbtnCenter.TabStop = True
        Me.rbtnCenter.Text = "中心"
        Me.rbtnCenter.UseVisualStyleBackColor = True
        '
        'ckbxShapeLine
        '
        Me.ckbxShapeLine.AutoSize = True
        Me.ckbxShapeLine.Location = New System.Drawing.Point(10, 203)
        Me.ckbxShapeLine.Name = "ckbxShapeLine"
        Me.ckbxShapeLine.Size = New System.Drawing.Size(60, 16)
        Me.ckbxShapeLine.TabIndex = 45
        Me.ckbxShapeLine.Text = "図形枠"
        Me.ckbxShapeLine.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(143, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "ポイント"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 123)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "線幅"
        '
        'nudLineWidth
        '
        Me.nudLineWidth.DecimalPlaces = 2
        Me.nudLineWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLineWidth.Location = New System.Drawing.Point(75, 121)
        Me.nudLineWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLineWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLineWidth.Name = "nudLineWidth"
        Me.nudLineWidth.Size = New System.Drawing.Size(61, 19)
        Me.nudLineWidth.TabIndex = 48
        Me.nudLineWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLineWidth.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 149)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 51
        Me.Label3.Text = "増分"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "帯数"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(143, 98)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(17, 12)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "帯"
        '
        'nudTimes
        '
        Me.nudTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTimes.Location = New System.Drawing.Point(75, 96)
        Me.nudTimes.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.nudTimes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTimes.Name = "nudTimes"
        Me.nudTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudTimes.TabIndex = 53
        Me.nudTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTimes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nudRadix
        '
        Me.nudRadix.DecimalPlaces = 2
        Me.nudRadix.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRadix.Location = New System.Drawing.Point(75, 171)
        Me.nudRadix.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudRadix.Minimum = New Decimal(New Integer() {101, 0, 0, 131072})
        Me.nudRadix.Name = "nudRadix"
        Me.nudRadix.Size = New System.Drawing.Size(61, 19)
        Me.nudRadix.TabIndex = 59
        Me.nudRadix.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRadix.Value = New Decimal(New Integer() {14, 0, 0, 65536})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 173)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 58
        Me.Label9.Text = "指数基数"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtnJointNon)
        Me.GroupBox3.Controls.Add(Me.rbtnJointGroup)
        Me.GroupBox3.Controls.Add(Me.rbtnJointMergeUnion)
        Me.GroupBox3.Location = New System.Drawing.Point(1, 275)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(183, 41)
        Me.GroupBox3.TabIndex = 60
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "まとめ"
        '
        'rbtnJointNon
        '
        Me.rbtnJointNon.AutoSize = True
        Me.rbtnJointNon.Location = New System.Drawing.Point(13, 18)
        Me.rbtnJointNon.Name = "rbtnJointNon"
        Me.rbtnJointNon.Size = New System.Drawing.Size(42, 16)
        Me.rbtnJointNon.TabIndex = 2
        Me.rbtnJointNon.TabStop = True
        Me.rbtnJointNon.Text = "なし"
        Me.rbtnJointNon.UseVisualStyleBackColor = True
        '
        'rbtnJointGroup
        '
        Me.rbtnJointGroup.AutoSize = True
        Me.rbtnJointGroup.Location = New System.Drawing.Point(66, 18)
        Me.rbtnJointGroup.Name = "rbtnJointGroup"
        Me.rbtnJointGroup.Size = New System.Drawing.Size(61, 16)
        Me.rbtnJointGroup.TabIndex = 1
        Me.rbtnJointGroup.TabStop = True
        Me.rbtnJointGroup.Text = "グループ"
        Me.rbtnJointGroup.UseVisualStyleBackColor = True
        '
        'rbtnJointMergeUnion
        '
        Me.rbtnJointMergeUnion.AutoSize = True
        Me.rbtnJointMergeUnion.Location = New System.Drawing.Point(130, 18)
        Me.rbtnJointMergeUnion.Name = "rbtnJointMergeUnion"
        Me.rbtnJointMergeUnion.Size = New System.Drawing.Size(47, 16)
        Me.rbtnJointMergeUnion.TabIndex = 0
        Me.rbtnJointMergeUnion.TabStop = True
        Me.rbtnJointMergeUnion.Text = "接合"
        Me.rbtnJointMergeUnion.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodFibonacci)
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodExponential)
        Me.GroupBox1.Controls.Add(Me.rbtnDiameterIncreaseMethodProgression)
        Me.GroupBox1.Location = New System.Drawing.Point(1, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(195, 43)
        Me.GroupBox1.TabIndex = 61
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "直径増加法"
        '
        'rbtnDiameterIncreaseMethodFibonacci
        '
        Me.rbtnDiameterIncreaseMethodFibonacci.AutoSize = True
        Me.rbtnDiameterIncreaseMethodFibonacci.Location = New System.Drawing.Point(115, 17)
        Me.rbtnDiameterIncreaseMethodFibonacci.Name = "rbtnDiameterIncreaseMethodFibonacci"
        Me.rbtnDiameterIncreaseMethodFibonacci.Size = New System.Drawing.Size(74, 16)
        Me.rbtnDiameterIncreaseMethodFibonacci.TabIndex = 3
        Me.rbtnDiameterIncreaseMethodFibonacci.TabStop = True
        Me.rbtnDiameterIncreaseMethodFibonacci.Text = "フィボナッチ"
        Me.rbtnDiameterIncreaseMethodFibonacci.UseVisualStyleBackColor = True
        '
        'rbtnDiameterIncreaseMethodExponential
        '
        Me.rbtnDiameterIncreaseMethodExponential.AutoSize = True
        Me.rbtnDiameterIncreaseMethodExponential.Location = New System.Drawing.Point(66, 17)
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
        Me.rbtnDiameterIncreaseMethodProgression.Location = New System.Drawing.Point(13, 17)
        Me.rbtnDiameterIncreaseMethodProgression.Name = "rbtnDiameterIncreaseMethodProgression"
        Me.rbtnDiameterIncreaseMethodProgression.Size = New System.Drawing.Size(47, 16)
        Me.rbtnDiameterIncreaseMethodProgression.TabIndex = 1
        Me.rbtnDiameterIncreaseMethodProgression.TabStop = True
        Me.rbtnDiameterIncreaseMethodProgression.Text = "比例"
        Me.rbtnDiameterIncreaseMethodProgression.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtnSrcNon)
        Me.GroupBox4.Controls.Add(Me.rbtnSrcShapeLine)
        Me.GroupBox4.Controls.Add(Me.rbtnSrcDelete)
        Me.GroupBox4.Location = New System.Drawing.Point(1, 228)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(183, 41)
        Me.GroupBox4.TabIndex = 62
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "元図形後処理"
        '
        'rbtnSrcNon
        '
        Me.rbtnSrcNon.AutoSize = True
        Me.rbtnSrcNon.Location = New System.Drawing.Point(13, 18)
        Me.rbtnSrcNon.Name = "rbtnSrcNon"
        Me.rbtnSrcNon.Size = New System.Drawing.Size(42, 16)
        Me.rbtnSrcNon.TabIndex = 2
        Me.rbtnSrcNon.TabStop = True
        Me.rbtnSrcNon.Text = "なし"
        Me.rbtnSrcNon.UseVisualStyleBackColor = True
        '
        'rbtnSrcShapeLine
        '
        Me.rbtnSrcShapeLine.AutoSize = True
        Me.rbtnSrcShapeLine.Location = New System.Drawing.Point(66, 18)
        Me.rbtnSrcShapeLine.Name = "rbtnSrcShapeLine"
        Me.rbtnSrcShapeLine.Size = New System.Drawing.Size(59, 16)
        Me.rbtnSrcShapeLine.TabIndex = 1
        Me.rbtnSrcShapeLine.TabStop = True
        Me.rbtnSrcShapeLine.Text = "図形枠"
        Me.rbtnSrcShapeLine.UseVisualStyleBackColor = True
        '
        'rbtnSrcDelete
        '
        Me.rbtnSrcDelete.AutoSize = True
        Me.rbtnSrcDelete.Location = New System.Drawing.Point(130, 18)
        Me.rbtnSrcDelete.Name = "rbtnSrcDelete"
        Me.rbtnSrcDelete.Size = New System.Drawing.Size(47, 16)
        Me.rbtnSrcDelete.TabIndex = 0
        Me.rbtnSrcDelete.TabStop = True
        Me.rbtnSrcDelete.Text = "削除"
        Me.rbtnSrcDelete.UseVisualStyleBackColor = True
        '
        'ucConcentric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.nudRadix)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.nudTimes)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.nudLineWidth)
        Me.Controls.Add(Me.ckbxShapeLine)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudIncrement)
        Me.Controls.Add(Me.btnOK)
        Me.Name = "ucConcentric"
        Me.Size = New System.Drawing.Size(223, 387)
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudLineWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudRadix, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCenter As System.Windows.Forms.RadioButton
    Friend WithEvents ckbxShapeLine As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudLineWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents nudRadix As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnJointGroup As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnJointMergeUnion As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDiameterIncreaseMethodFibonacci As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDiameterIncreaseMethodExponential As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDiameterIncreaseMethodProgression As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnJointNon As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSrcNon As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcShapeLine As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcDelete As System.Windows.Forms.RadioButton
End Class
