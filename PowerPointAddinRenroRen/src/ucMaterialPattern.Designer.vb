<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucMaterialPattern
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudLineNumbers = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.nudLengthFixed = New System.Windows.Forms.NumericUpDown()
        Me.rbtnLengthFixed = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbtnLengthRandom = New System.Windows.Forms.RadioButton()
        Me.nudLengthRandomMax = New System.Windows.Forms.NumericUpDown()
        Me.nudLengthRandomMin = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbtnFormFigure = New System.Windows.Forms.RadioButton()
        Me.rbtnFormTemplate = New System.Windows.Forms.RadioButton()
        CType(Me.nudLineNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 147)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 62
        Me.Label2.Text = "個"
        '
        'nudLineNumbers
        '
        Me.nudLineNumbers.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudLineNumbers.Location = New System.Drawing.Point(44, 145)
        Me.nudLineNumbers.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudLineNumbers.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudLineNumbers.Name = "nudLineNumbers"
        Me.nudLineNumbers.Size = New System.Drawing.Size(61, 19)
        Me.nudLineNumbers.TabIndex = 61
        Me.nudLineNumbers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudLineNumbers.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "個数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.nudLengthFixed)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthFixed)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.rbtnLengthRandom)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMax)
        Me.GroupBox1.Controls.Add(Me.nudLengthRandomMin)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(197, 127)
        Me.GroupBox1.TabIndex = 59
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "線高さ（ポイント）"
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
        Me.nudLengthFixed.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        Me.nudLengthRandomMax.Value = New Decimal(New Integer() {6, 0, 0, 0})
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
        Me.nudLengthRandomMin.Value = New Decimal(New Integer() {1, 0, 0, 65536})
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
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbtnFormFigure)
        Me.GroupBox4.Controls.Add(Me.rbtnFormTemplate)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 182)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(197, 41)
        Me.GroupBox4.TabIndex = 64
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
        'ucMaterialPattern
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudLineNumbers)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ucMaterialPattern"
        Me.Size = New System.Drawing.Size(246, 317)
        CType(Me.nudLineNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudLengthFixed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLengthRandomMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudLengthRandomMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudLineNumbers As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents nudLengthFixed As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbtnLengthFixed As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents rbtnLengthRandom As System.Windows.Forms.RadioButton
    Friend WithEvents nudLengthRandomMax As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudLengthRandomMin As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnFormFigure As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnFormTemplate As System.Windows.Forms.RadioButton

End Class
