<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucSliceAtRadial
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.nudPices = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.rbtnStarAngle00 = New System.Windows.Forms.RadioButton
        Me.rbtnStarAngle90 = New System.Windows.Forms.RadioButton
        CType(Me.nudPices, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(14, 94)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 32
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudPices
        '
        Me.nudPices.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPices.Location = New System.Drawing.Point(71, 15)
        Me.nudPices.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudPices.Name = "nudPices"
        Me.nudPices.Size = New System.Drawing.Size(61, 19)
        Me.nudPices.TabIndex = 31
        Me.nudPices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPices.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "分割数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnStarAngle90)
        Me.GroupBox1.Controls.Add(Me.rbtnStarAngle00)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(200, 41)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "開始角度"
        '
        'rbtnStarAngle00
        '
        Me.rbtnStarAngle00.AutoSize = True
        Me.rbtnStarAngle00.Location = New System.Drawing.Point(21, 18)
        Me.rbtnStarAngle00.Name = "rbtnStarAngle00"
        Me.rbtnStarAngle00.Size = New System.Drawing.Size(41, 16)
        Me.rbtnStarAngle00.TabIndex = 0
        Me.rbtnStarAngle00.TabStop = True
        Me.rbtnStarAngle00.Text = "0度"
        Me.rbtnStarAngle00.UseVisualStyleBackColor = True
        '
        'rbtnStarAngle90
        '
        Me.rbtnStarAngle90.AutoSize = True
        Me.rbtnStarAngle90.Location = New System.Drawing.Point(84, 18)
        Me.rbtnStarAngle90.Name = "rbtnStarAngle90"
        Me.rbtnStarAngle90.Size = New System.Drawing.Size(53, 16)
        Me.rbtnStarAngle90.TabIndex = 1
        Me.rbtnStarAngle90.TabStop = True
        Me.rbtnStarAngle90.Text = "-90度"
        Me.rbtnStarAngle90.UseVisualStyleBackColor = True
        '
        'ucSliceAtRadial
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudPices)
        Me.Controls.Add(Me.Label2)
        Me.Name = "ucSliceAtRadial"
        Me.Size = New System.Drawing.Size(207, 150)
        CType(Me.nudPices, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudPices As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnStarAngle90 As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnStarAngle00 As System.Windows.Forms.RadioButton

End Class
