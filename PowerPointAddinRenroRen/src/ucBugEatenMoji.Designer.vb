<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucBugEatenMoji
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudLengthFixed = New System.Windows.Forms.NumericUpDown()
        Me.rbtnLengthFixed = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtnLengthRandom = New System.Windows.Forms.RadioButton()
        Me.nudLengthRandomMax = New System.Windows.Forms.NumericUpDown()
        Me.nudLengthRandomMin = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudDotNumbers = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnSrcShape = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcCircle = New System.Windows.Forms.RadioButton()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudLengthFixed)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthFixed)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthRandom)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMax)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMin)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 67)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 127)
        Me.GroupBox1.TabIndex = 54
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
        Me.nudLengthFixed.Value = New Decimal(New Integer() {5, 0, 0, 0})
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(90, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 12)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "～ "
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
        Me.nudLengthRandomMax.Value = New Decimal(New Integer() {10, 0, 0, 0})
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
        Me.nudLengthRandomMin.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(107, 209)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "個"
        '
        'nudDotNumbers
        '
        Me.nudDotNumbers.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDotNumbers.Location = New System.Drawing.Point(40, 207)
        Me.nudDotNumbers.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDotNumbers.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDotNumbers.Name = "nudDotNumbers"
        Me.nudDotNumbers.Size = New System.Drawing.Size(61, 19)
        Me.nudDotNumbers.TabIndex = 60
        Me.nudDotNumbers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDotNumbers.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 208)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "個数"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnSrcShape)
        Me.GroupBox2.Controls.Add(Me.rbtnSrcCircle)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(197, 41)
        Me.GroupBox2.TabIndex = 62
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
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 238)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 63
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(3, 274)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(226, 46)
        Me.TextBox1.TabIndex = 64
        Me.TextBox1.Text = "※1番目に対象領域となる図形を選択します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※「選択図形」は2番目に選択します。"
        '
        'ucBugEatenMoji
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudDotNumbers)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ucBugEatenMoji"
        Me.Size = New System.Drawing.Size(253, 367)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudLengthFixed As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtnLengthFixed As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtnLengthRandom As System.Windows.Forms.RadioButton
    Friend WithEvents nudLengthRandomMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLengthRandomMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudDotNumbers As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSrcShape As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcCircle As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
