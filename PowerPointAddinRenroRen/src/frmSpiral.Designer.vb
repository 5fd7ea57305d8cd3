<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSpiral
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudRadius = New System.Windows.Forms.NumericUpDown()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudTimes = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnProgression = New System.Windows.Forms.RadioButton()
        Me.rbtnEqually = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnSrcShape = New System.Windows.Forms.RadioButton()
        Me.rbtnSrcLine = New System.Windows.Forms.RadioButton()
        Me.ckbxMergeUnion = New System.Windows.Forms.CheckBox()
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(138, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "半径"
        '
        'nudRadius
        '
        Me.nudRadius.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudRadius.Location = New System.Drawing.Point(173, 106)
        Me.nudRadius.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudRadius.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRadius.Name = "nudRadius"
        Me.nudRadius.Size = New System.Drawing.Size(61, 19)
        Me.nudRadius.TabIndex = 1
        Me.nudRadius.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRadius.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(117, 198)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(114, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "巻"
        '
        'nudTimes
        '
        Me.nudTimes.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTimes.Location = New System.Drawing.Point(47, 106)
        Me.nudTimes.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudTimes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTimes.Name = "nudTimes"
        Me.nudTimes.Size = New System.Drawing.Size(61, 19)
        Me.nudTimes.TabIndex = 3
        Me.nudTimes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTimes.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(240, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "ポイント"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 12)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "巻数"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(127, 140)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "%"
        '
        'nudIncrement
        '
        Me.nudIncrement.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudIncrement.Location = New System.Drawing.Point(60, 138)
        Me.nudIncrement.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(61, 19)
        Me.nudIncrement.TabIndex = 2
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudIncrement.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 140)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 26
        Me.Label7.Text = "増加率"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnProgression)
        Me.GroupBox1.Controls.Add(Me.rbtnEqually)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 56)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(185, 36)
        Me.GroupBox1.TabIndex = 28
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "形状"
        '
        'rbtnProgression
        '
        Me.rbtnProgression.AutoSize = True
        Me.rbtnProgression.Location = New System.Drawing.Point(95, 18)
        Me.rbtnProgression.Name = "rbtnProgression"
        Me.rbtnProgression.Size = New System.Drawing.Size(71, 16)
        Me.rbtnProgression.TabIndex = 1
        Me.rbtnProgression.TabStop = True
        Me.rbtnProgression.Text = "級数間隔"
        Me.rbtnProgression.UseVisualStyleBackColor = True
        '
        'rbtnEqually
        '
        Me.rbtnEqually.AutoSize = True
        Me.rbtnEqually.Location = New System.Drawing.Point(13, 18)
        Me.rbtnEqually.Name = "rbtnEqually"
        Me.rbtnEqually.Size = New System.Drawing.Size(59, 16)
        Me.rbtnEqually.TabIndex = 0
        Me.rbtnEqually.TabStop = True
        Me.rbtnEqually.Text = "等間隔"
        Me.rbtnEqually.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnSrcShape)
        Me.GroupBox2.Controls.Add(Me.rbtnSrcLine)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(183, 36)
        Me.GroupBox2.TabIndex = 29
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "ソース"
        '
        'rbtnSrcShape
        '
        Me.rbtnSrcShape.AutoSize = True
        Me.rbtnSrcShape.Location = New System.Drawing.Point(93, 18)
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
        Me.rbtnSrcLine.Location = New System.Drawing.Point(13, 18)
        Me.rbtnSrcLine.Name = "rbtnSrcLine"
        Me.rbtnSrcLine.Size = New System.Drawing.Size(68, 16)
        Me.rbtnSrcLine.TabIndex = 0
        Me.rbtnSrcLine.TabStop = True
        Me.rbtnSrcLine.Text = "無し（線）"
        Me.rbtnSrcLine.UseVisualStyleBackColor = True
        '
        'ckbxMergeUnion
        '
        Me.ckbxMergeUnion.AutoSize = True
        Me.ckbxMergeUnion.Location = New System.Drawing.Point(15, 163)
        Me.ckbxMergeUnion.Name = "ckbxMergeUnion"
        Me.ckbxMergeUnion.Size = New System.Drawing.Size(206, 16)
        Me.ckbxMergeUnion.TabIndex = 30
        Me.ckbxMergeUnion.Text = "接合（チェック無しの場合はグループ化）"
        Me.ckbxMergeUnion.UseVisualStyleBackColor = True
        '
        'frmSpiral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(295, 231)
        Me.Controls.Add(Me.ckbxMergeUnion)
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
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSpiral"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "螺旋メーカー"
        Me.TopMost = True
        CType(Me.nudRadius, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTimes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudRadius As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnProgression As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEqually As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSrcShape As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSrcLine As System.Windows.Forms.RadioButton
    Friend WithEvents ckbxMergeUnion As System.Windows.Forms.CheckBox
End Class
