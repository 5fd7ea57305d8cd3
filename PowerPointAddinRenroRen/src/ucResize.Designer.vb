<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucResize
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
        Me.btnResize = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudHeightRate = New System.Windows.Forms.NumericUpDown()
        Me.nudWidthRate = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        CType(Me.nudHeightRate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidthRate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnResize
        '
        Me.btnResize.Location = New System.Drawing.Point(8, 103)
        Me.btnResize.Name = "btnResize"
        Me.btnResize.Size = New System.Drawing.Size(54, 23)
        Me.btnResize.TabIndex = 37
        Me.btnResize.Text = "リサイズ"
        Me.btnResize.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(112, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 12)
        Me.Label5.TabIndex = 36
        Me.Label5.Text = "%"
        '
        'nudHeightRate
        '
        Me.nudHeightRate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudHeightRate.Location = New System.Drawing.Point(41, 41)
        Me.nudHeightRate.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudHeightRate.Name = "nudHeightRate"
        Me.nudHeightRate.Size = New System.Drawing.Size(65, 19)
        Me.nudHeightRate.TabIndex = 35
        Me.nudHeightRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'nudWidthRate
        '
        Me.nudWidthRate.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudWidthRate.Location = New System.Drawing.Point(41, 9)
        Me.nudWidthRate.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudWidthRate.Name = "nudWidthRate"
        Me.nudWidthRate.Size = New System.Drawing.Size(65, 19)
        Me.nudWidthRate.TabIndex = 34
        Me.nudWidthRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWidthRate.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(25, 12)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "高さ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "横幅"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(112, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 38
        Me.Label3.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(69, 12)
        Me.Label4.TabIndex = 39
        Me.Label4.Text = "0で同一比率"
        '
        'ucResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnResize)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudHeightRate)
        Me.Controls.Add(Me.nudWidthRate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucResize"
        Me.Size = New System.Drawing.Size(257, 150)
        CType(Me.nudHeightRate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidthRate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnResize As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudHeightRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWidthRate As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label

End Class
