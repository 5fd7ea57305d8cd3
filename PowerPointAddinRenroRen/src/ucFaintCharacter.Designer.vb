<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucFaintCharacter
    Inherits System.Windows.Forms.UserControl

    'UserControL はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnCurve = New System.Windows.Forms.RadioButton()
        Me.rbtnLine = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudDotNumbers = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rbtnCircle = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudWeight = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnCurve)
        Me.GroupBox1.Controls.Add(Me.rbtnLine)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(100, 66)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "パターン要素"
        '
        'rbtnCurve
        '
        Me.rbtnCurve.AutoSize = True
        Me.rbtnCurve.Location = New System.Drawing.Point(18, 41)
        Me.rbtnCurve.Name = "rbtnCurve"
        Me.rbtnCurve.Size = New System.Drawing.Size(47, 16)
        Me.rbtnCurve.TabIndex = 1
        Me.rbtnCurve.TabStop = True
        Me.rbtnCurve.Text = "曲線"
        Me.rbtnCurve.UseVisualStyleBackColor = True
        '
        'rbtnLine
        '
        Me.rbtnLine.AutoSize = True
        Me.rbtnLine.Location = New System.Drawing.Point(17, 19)
        Me.rbtnLine.Name = "rbtnLine"
        Me.rbtnLine.Size = New System.Drawing.Size(47, 16)
        Me.rbtnLine.TabIndex = 0
        Me.rbtnLine.TabStop = True
        Me.rbtnLine.Text = "直線"
        Me.rbtnLine.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(103, 107)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "個"
        '
        'nudDotNumbers
        '
        Me.nudDotNumbers.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDotNumbers.Location = New System.Drawing.Point(36, 105)
        Me.nudDotNumbers.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudDotNumbers.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDotNumbers.Name = "nudDotNumbers"
        Me.nudDotNumbers.Size = New System.Drawing.Size(61, 19)
        Me.nudDotNumbers.TabIndex = 25
        Me.nudDotNumbers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDotNumbers.Value = New Decimal(New Integer() {300, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 139)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1, 106)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "個数"
        '
        'rbtnCircle
        '
        Me.rbtnCircle.AutoSize = True
        Me.rbtnCircle.Location = New System.Drawing.Point(111, 22)
        Me.rbtnCircle.Name = "rbtnCircle"
        Me.rbtnCircle.Size = New System.Drawing.Size(35, 16)
        Me.rbtnCircle.TabIndex = 2
        Me.rbtnCircle.TabStop = True
        Me.rbtnCircle.Text = "円"
        Me.rbtnCircle.UseVisualStyleBackColor = True
        Me.rbtnCircle.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(103, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "ポイント"
        '
        'nudWeight
        '
        Me.nudWeight.DecimalPlaces = 2
        Me.nudWeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudWeight.Location = New System.Drawing.Point(36, 80)
        Me.nudWeight.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.nudWeight.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudWeight.Name = "nudWeight"
        Me.nudWeight.Size = New System.Drawing.Size(61, 19)
        Me.nudWeight.TabIndex = 31
        Me.nudWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeight.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1, 81)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(25, 12)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "太さ"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Location = New System.Drawing.Point(3, 178)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(182, 37)
        Me.TextBox1.TabIndex = 35
        Me.TextBox1.Text = "※作成したパターンは" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　クリップボードに格納されます。"
        '
        'ucFaintCharacter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudWeight)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.rbtnCircle)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudDotNumbers)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Name = "ucFaintCharacter"
        Me.Size = New System.Drawing.Size(225, 289)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudDotNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnCurve As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLine As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudDotNumbers As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents rbtnCircle As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudWeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox

End Class
