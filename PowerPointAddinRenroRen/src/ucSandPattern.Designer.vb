<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSandPattern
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
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnSrcShape = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcCircle = New System.Windows.Forms.RadioButton()
        Me.nudLengthRandomMin = New System.Windows.Forms.NumericUpDown()
        Me.nudLengthRandomMax = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudLengthFixed = New System.Windows.Forms.NumericUpDown()
        Me.rbtnLengthFixed = New System.Windows.Forms.RadioButton()
        Me.rbtnLengthRandom = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudDotNumbers = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbtnPatternTop = New System.Windows.Forms.RadioButton()
        Me.rbtnPatternConcentric = New System.Windows.Forms.RadioButton()
        Me.rbtnPatternDiagonal = New System.Windows.Forms.RadioButton()
        Me.rbtnPatternSurface = New System.Windows.Forms.RadioButton()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtnFormFigure = New System.Windows.Forms.RadioButton()
        Me.rbtnFormTemplate = New System.Windows.Forms.RadioButton()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnSrcShape)
        Me.GroupBox2.Controls.Add(Me.rbtnSrcCircle)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 14)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(197, 41)
        Me.GroupBox2.TabIndex = 43
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "パターン図形"
        '
        'rbtnSrcShape
        '
        Me.rbtnSrcShape.AutoSize = True
        Me.rbtnSrcShape.Location = New System.Drawing.Point(117, 17)
        Me.rbtnSrcShape.Name = "rbtnSrcShape"
        Me.rbtnSrcShape.Size = New System.Drawing.Size(71, 16)
        Me.rbtnSrcShape.TabIndex = 1
        Me.rbtnSrcShape.TabStop = True
        Me.rbtnSrcShape.Text = "選択図形"
        Me.rbtnSrcShape.UseVisualStyleBackColor = True
        '
        'rbtnSrcCircle
        '
        Me.rbtnSrcCircle.AutoSize = True
        Me.rbtnSrcCircle.Location = New System.Drawing.Point(13, 17)
        Me.rbtnSrcCircle.Name = "rbtnSrcCircle"
        Me.rbtnSrcCircle.Size = New System.Drawing.Size(68, 16)
        Me.rbtnSrcCircle.TabIndex = 0
        Me.rbtnSrcCircle.TabStop = True
        Me.rbtnSrcCircle.Text = "無し(円) "
        Me.rbtnSrcCircle.UseVisualStyleBackColor = True
        '
        'nudLengthRandomMin
        '
        Me.nudLengthRandomMin.DecimalPlaces = 2
        Me.nudLengthRandomMin.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLengthRandomMin.Location = New System.Drawing.Point(23, 47)
        Me.nudLengthRandomMin.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLengthRandomMin.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLengthRandomMin.Name = "nudLengthRandomMin"
        Me.nudLengthRandomMin.Size = New System.Drawing.Size(61, 19)
        Me.nudLengthRandomMin.TabIndex = 48
        Me.nudLengthRandomMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLengthRandomMin.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'nudLengthRandomMax
        '
        Me.nudLengthRandomMax.DecimalPlaces = 2
        Me.nudLengthRandomMax.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLengthRandomMax.Location = New System.Drawing.Point(117, 47)
        Me.nudLengthRandomMax.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLengthRandomMax.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLengthRandomMax.Name = "nudLengthRandomMax"
        Me.nudLengthRandomMax.Size = New System.Drawing.Size(61, 19)
        Me.nudLengthRandomMax.TabIndex = 51
        Me.nudLengthRandomMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLengthRandomMax.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 12)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "～ "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudLengthFixed)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthFixed)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthRandom)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMax)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMin)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 65)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 127)
        Me.GroupBox1.TabIndex = 53
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "図形幅（ポイント）"
        '
        'nudLengthFixed
        '
        Me.nudLengthFixed.DecimalPlaces = 2
        Me.nudLengthFixed.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLengthFixed.Location = New System.Drawing.Point(23, 97)
        Me.nudLengthFixed.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudLengthFixed.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudLengthFixed.Name = "nudLengthFixed"
        Me.nudLengthFixed.Size = New System.Drawing.Size(61, 19)
        Me.nudLengthFixed.TabIndex = 54
        Me.nudLengthFixed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLengthFixed.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'rbtnLengthFixed
        '
        Me.rbtnLengthFixed.AutoSize = True
        Me.rbtnLengthFixed.Location = New System.Drawing.Point(13, 75)
        Me.rbtnLengthFixed.Name = "rbtnLengthFixed"
        Me.rbtnLengthFixed.Size = New System.Drawing.Size(47, 16)
        Me.rbtnLengthFixed.TabIndex = 1
        Me.rbtnLengthFixed.TabStop = True
        Me.rbtnLengthFixed.Text = "固定"
        Me.rbtnLengthFixed.UseVisualStyleBackColor = True
        '
        'rbtnLengthRandom
        '
        Me.rbtnLengthRandom.AutoSize = True
        Me.rbtnLengthRandom.Location = New System.Drawing.Point(13, 25)
        Me.rbtnLengthRandom.Name = "rbtnLengthRandom"
        Me.rbtnLengthRandom.Size = New System.Drawing.Size(59, 16)
        Me.rbtnLengthRandom.TabIndex = 0
        Me.rbtnLengthRandom.TabStop = True
        Me.rbtnLengthRandom.Text = "ランダム"
        Me.rbtnLengthRandom.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 406)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 54
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(3, 446)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(226, 41)
        Me.TextBox1.TabIndex = 55
        Me.TextBox1.Text = "※1番目に対象領域となる図形を選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※「選択図形」は2番目に選択します。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "個"
        '
        'nudDotNumbers
        '
        Me.nudDotNumbers.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDotNumbers.Location = New System.Drawing.Point(44, 207)
        Me.nudDotNumbers.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDotNumbers.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDotNumbers.Name = "nudDotNumbers"
        Me.nudDotNumbers.Size = New System.Drawing.Size(61, 19)
        Me.nudDotNumbers.TabIndex = 57
        Me.nudDotNumbers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDotNumbers.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 56
        Me.Label3.Text = "個数"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbtnPatternTop)
        Me.GroupBox3.Controls.Add(Me.rbtnPatternConcentric)
        Me.GroupBox3.Controls.Add(Me.rbtnPatternDiagonal)
        Me.GroupBox3.Controls.Add(Me.rbtnPatternSurface)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 243)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(197, 110)
        Me.GroupBox3.TabIndex = 59
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "傾向"
        '
        'rbtnPatternTop
        '
        Me.rbtnPatternTop.AutoSize = True
        Me.rbtnPatternTop.Location = New System.Drawing.Point(13, 86)
        Me.rbtnPatternTop.Name = "rbtnPatternTop"
        Me.rbtnPatternTop.Size = New System.Drawing.Size(47, 16)
        Me.rbtnPatternTop.TabIndex = 3
        Me.rbtnPatternTop.TabStop = True
        Me.rbtnPatternTop.Text = "上辺"
        Me.rbtnPatternTop.UseVisualStyleBackColor = True
        '
        'rbtnPatternConcentric
        '
        Me.rbtnPatternConcentric.AutoSize = True
        Me.rbtnPatternConcentric.Location = New System.Drawing.Point(13, 63)
        Me.rbtnPatternConcentric.Name = "rbtnPatternConcentric"
        Me.rbtnPatternConcentric.Size = New System.Drawing.Size(71, 16)
        Me.rbtnPatternConcentric.TabIndex = 2
        Me.rbtnPatternConcentric.TabStop = True
        Me.rbtnPatternConcentric.Text = "中心放射"
        Me.rbtnPatternConcentric.UseVisualStyleBackColor = True
        '
        'rbtnPatternDiagonal
        '
        Me.rbtnPatternDiagonal.AutoSize = True
        Me.rbtnPatternDiagonal.Location = New System.Drawing.Point(13, 39)
        Me.rbtnPatternDiagonal.Name = "rbtnPatternDiagonal"
        Me.rbtnPatternDiagonal.Size = New System.Drawing.Size(71, 16)
        Me.rbtnPatternDiagonal.TabIndex = 1
        Me.rbtnPatternDiagonal.TabStop = True
        Me.rbtnPatternDiagonal.Text = "対角放射"
        Me.rbtnPatternDiagonal.UseVisualStyleBackColor = True
        '
        'rbtnPatternSurface
        '
        Me.rbtnPatternSurface.AutoSize = True
        Me.rbtnPatternSurface.Location = New System.Drawing.Point(13, 17)
        Me.rbtnPatternSurface.Name = "rbtnPatternSurface"
        Me.rbtnPatternSurface.Size = New System.Drawing.Size(71, 16)
        Me.rbtnPatternSurface.TabIndex = 0
        Me.rbtnPatternSurface.TabStop = True
        Me.rbtnPatternSurface.Text = "全体均等"
        Me.rbtnPatternSurface.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtnFormFigure)
        Me.GroupBox4.Controls.Add(Me.rbtnFormTemplate)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 359)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(197, 41)
        Me.GroupBox4.TabIndex = 60
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "作成形態"
        '
        'rbtnFormFigure
        '
        Me.rbtnFormFigure.AutoSize = True
        Me.rbtnFormFigure.Location = New System.Drawing.Point(117, 17)
        Me.rbtnFormFigure.Name = "rbtnFormFigure"
        Me.rbtnFormFigure.Size = New System.Drawing.Size(35, 16)
        Me.rbtnFormFigure.TabIndex = 1
        Me.rbtnFormFigure.TabStop = True
        Me.rbtnFormFigure.Text = "図"
        Me.rbtnFormFigure.UseVisualStyleBackColor = True
        '
        'rbtnFormTemplate
        '
        Me.rbtnFormTemplate.AutoSize = True
        Me.rbtnFormTemplate.Location = New System.Drawing.Point(13, 17)
        Me.rbtnFormTemplate.Name = "rbtnFormTemplate"
        Me.rbtnFormTemplate.Size = New System.Drawing.Size(60, 16)
        Me.rbtnFormTemplate.TabIndex = 0
        Me.rbtnFormTemplate.TabStop = True
        Me.rbtnFormTemplate.Text = "パターン"
        Me.rbtnFormTemplate.UseVisualStyleBackColor = True
        '
        'ucSandPattern
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudDotNumbers)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "ucSandPattern"
        Me.Size = New System.Drawing.Size(252, 544)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSrcShape As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcCircle As System.Windows.Forms.RadioButton
    Friend WithEvents nudLengthRandomMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLengthRandomMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudLengthFixed As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtnLengthFixed As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLengthRandom As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudDotNumbers As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnPatternConcentric As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPatternDiagonal As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPatternSurface As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnFormFigure As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFormTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnPatternTop As System.Windows.Forms.RadioButton

End Class
