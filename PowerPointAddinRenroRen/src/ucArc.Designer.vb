<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucArc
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

    'メモ: 次のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudAngleEnd = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbtnRight = New System.Windows.Forms.RadioButton()
        Me.rbtnLeft = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudAngleStart = New System.Windows.Forms.NumericUpDown()
        CType(Me.nudAngleEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudAngleStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 102)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(53, 23)
        Me.btnOK.TabIndex = 34
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(134, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(17, 12)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "度"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "終了角度"
        '
        'nudAngleEnd
        '
        Me.nudAngleEnd.DecimalPlaces = 1
        Me.nudAngleEnd.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAngleEnd.Location = New System.Drawing.Point(67, 74)
        Me.nudAngleEnd.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngleEnd.Name = "nudAngleEnd"
        Me.nudAngleEnd.Size = New System.Drawing.Size(61, 19)
        Me.nudAngleEnd.TabIndex = 31
        Me.nudAngleEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAngleEnd.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbtnRight)
        Me.GroupBox2.Controls.Add(Me.rbtnLeft)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(197, 41)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "方向"
        '
        'rbtnRight
        '
        Me.rbtnRight.AutoSize = True
        Me.rbtnRight.Location = New System.Drawing.Point(117, 17)
        Me.rbtnRight.Name = "rbtnRight"
        Me.rbtnRight.Size = New System.Drawing.Size(59, 16)
        Me.rbtnRight.TabIndex = 1
        Me.rbtnRight.TabStop = True
        Me.rbtnRight.Text = "右回転"
        Me.rbtnRight.UseVisualStyleBackColor = True
        '
        'rbtnLeft
        '
        Me.rbtnLeft.AutoSize = True
        Me.rbtnLeft.Location = New System.Drawing.Point(13, 17)
        Me.rbtnLeft.Name = "rbtnLeft"
        Me.rbtnLeft.Size = New System.Drawing.Size(59, 16)
        Me.rbtnLeft.TabIndex = 0
        Me.rbtnLeft.TabStop = True
        Me.rbtnLeft.Text = "左回転"
        Me.rbtnLeft.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(134, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "度"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "開始角度"
        '
        'nudAngleStart
        '
        Me.nudAngleStart.DecimalPlaces = 1
        Me.nudAngleStart.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAngleStart.Location = New System.Drawing.Point(67, 50)
        Me.nudAngleStart.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.nudAngleStart.Name = "nudAngleStart"
        Me.nudAngleStart.Size = New System.Drawing.Size(61, 19)
        Me.nudAngleStart.TabIndex = 45
        Me.nudAngleStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ucArc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudAngleStart)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudAngleEnd)
        Me.Name = "ucArc"
        Me.Size = New System.Drawing.Size(240, 150)
        CType(Me.nudAngleEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudAngleStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAngleEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnRight As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnLeft As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudAngleStart As System.Windows.Forms.NumericUpDown

End Class
