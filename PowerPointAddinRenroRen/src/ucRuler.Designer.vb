<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRuler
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudScale = New System.Windows.Forms.NumericUpDown()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnAddScale = New System.Windows.Forms.Button()
        Me.ckbxAddAlsoLabel = New System.Windows.Forms.CheckBox()
        Me.btnMeasure = New System.Windows.Forms.Button()
        Me.ckbxNonLine = New System.Windows.Forms.CheckBox()
        CType(Me.nudScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "縮尺 1/ "
        '
        'nudScale
        '
        Me.nudScale.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudScale.Location = New System.Drawing.Point(61, 12)
        Me.nudScale.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudScale.Name = "nudScale"
        Me.nudScale.Size = New System.Drawing.Size(61, 19)
        Me.nudScale.TabIndex = 19
        Me.nudScale.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudScale.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'nudWidth
        '
        Me.nudWidth.DecimalPlaces = 1
        Me.nudWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudWidth.Location = New System.Drawing.Point(61, 46)
        Me.nudWidth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(61, 19)
        Me.nudWidth.TabIndex = 20
        Me.nudWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWidth.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "横幅"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 12)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "高さ"
        '
        'nudHeight
        '
        Me.nudHeight.DecimalPlaces = 1
        Me.nudHeight.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudHeight.Location = New System.Drawing.Point(61, 71)
        Me.nudHeight.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(61, 19)
        Me.nudHeight.TabIndex = 22
        Me.nudHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHeight.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(128, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 12)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "cm "
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(128, 73)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 12)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "cm "
        '
        'btnAddScale
        '
        Me.btnAddScale.Location = New System.Drawing.Point(93, 158)
        Me.btnAddScale.Name = "btnAddScale"
        Me.btnAddScale.Size = New System.Drawing.Size(75, 23)
        Me.btnAddScale.TabIndex = 26
        Me.btnAddScale.Text = "適用"
        Me.btnAddScale.UseVisualStyleBackColor = True
        '
        'ckbxAddAlsoLabel
        '
        Me.ckbxAddAlsoLabel.AutoSize = True
        Me.ckbxAddAlsoLabel.Location = New System.Drawing.Point(12, 124)
        Me.ckbxAddAlsoLabel.Name = "ckbxAddAlsoLabel"
        Me.ckbxAddAlsoLabel.Size = New System.Drawing.Size(76, 16)
        Me.ckbxAddAlsoLabel.TabIndex = 27
        Me.ckbxAddAlsoLabel.Text = "ラベル追加"
        Me.ckbxAddAlsoLabel.UseVisualStyleBackColor = True
        '
        'btnMeasure
        '
        Me.btnMeasure.Location = New System.Drawing.Point(12, 158)
        Me.btnMeasure.Name = "btnMeasure"
        Me.btnMeasure.Size = New System.Drawing.Size(75, 23)
        Me.btnMeasure.TabIndex = 29
        Me.btnMeasure.Text = "計測"
        Me.btnMeasure.UseVisualStyleBackColor = True
        '
        'ckbxNonLine
        '
        Me.ckbxNonLine.AutoSize = True
        Me.ckbxNonLine.Location = New System.Drawing.Point(12, 102)
        Me.ckbxNonLine.Name = "ckbxNonLine"
        Me.ckbxNonLine.Size = New System.Drawing.Size(69, 16)
        Me.ckbxNonLine.TabIndex = 30
        Me.ckbxNonLine.Text = "枠線無し"
        Me.ckbxNonLine.UseVisualStyleBackColor = True
        '
        'ucScale
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ckbxNonLine)
        Me.Controls.Add(Me.btnMeasure)
        Me.Controls.Add(Me.ckbxAddAlsoLabel)
        Me.Controls.Add(Me.btnAddScale)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.nudScale)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ucScale"
        Me.Size = New System.Drawing.Size(195, 204)
        CType(Me.nudScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudScale As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnAddScale As System.Windows.Forms.Button
    Friend WithEvents ckbxAddAlsoLabel As System.Windows.Forms.CheckBox
    Friend WithEvents btnMeasure As System.Windows.Forms.Button
    Friend WithEvents ckbxNonLine As System.Windows.Forms.CheckBox

End Class
