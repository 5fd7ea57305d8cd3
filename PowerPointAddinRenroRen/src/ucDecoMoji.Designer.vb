<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucDecoMoji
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

    'Windows フォーム デザイナーに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucDecoMoji))
        Me.pbxColorBack = New System.Windows.Forms.PictureBox()
        Me.pbxColorFront = New System.Windows.Forms.PictureBox()
        Me.btnColorBack = New System.Windows.Forms.Button()
        Me.btnColorFront = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.nudWeight1 = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudWeight2 = New System.Windows.Forms.NumericUpDown()
        Me.ckbxTriple = New System.Windows.Forms.CheckBox()
        Me.rbtnInjecterFront = New System.Windows.Forms.PictureBox()
        Me.rbtnInjecterBack = New System.Windows.Forms.PictureBox()
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWeight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnInjecterFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.rbtnInjecterBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbxColorBack
        '
        Me.pbxColorBack.BackColor = System.Drawing.Color.Black
        Me.pbxColorBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorBack.Location = New System.Drawing.Point(3, 78)
        Me.pbxColorBack.Name = "pbxColorBack"
        Me.pbxColorBack.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorBack.TabIndex = 13
        Me.pbxColorBack.TabStop = False
        '
        'pbxColorFront
        '
        Me.pbxColorFront.BackColor = System.Drawing.Color.Black
        Me.pbxColorFront.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorFront.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorFront.Location = New System.Drawing.Point(3, 41)
        Me.pbxColorFront.Name = "pbxColorFront"
        Me.pbxColorFront.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorFront.TabIndex = 12
        Me.pbxColorFront.TabStop = False
        '
        'btnColorBack
        '
        Me.btnColorBack.Location = New System.Drawing.Point(29, 77)
        Me.btnColorBack.Name = "btnColorBack"
        Me.btnColorBack.Size = New System.Drawing.Size(75, 23)
        Me.btnColorBack.TabIndex = 11
        Me.btnColorBack.Text = "背面文字色"
        Me.btnColorBack.UseVisualStyleBackColor = True
        '
        'btnColorFront
        '
        Me.btnColorFront.Location = New System.Drawing.Point(29, 41)
        Me.btnColorFront.Name = "btnColorFront"
        Me.btnColorFront.Size = New System.Drawing.Size(75, 23)
        Me.btnColorFront.TabIndex = 10
        Me.btnColorFront.Text = "前面文字色"
        Me.btnColorFront.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(3, 185)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 14
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudWeight1
        '
        Me.nudWeight1.DecimalPlaces = 2
        Me.nudWeight1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudWeight1.Location = New System.Drawing.Point(84, 118)
        Me.nudWeight1.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudWeight1.Name = "nudWeight1"
        Me.nudWeight1.Size = New System.Drawing.Size(61, 19)
        Me.nudWeight1.TabIndex = 17
        Me.nudWeight1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeight1.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(1, 120)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 12)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "前面文字太さ"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(151, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 12)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "ポイント"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 12)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "背面文字太さ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(151, 146)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "ポイント"
        '
        'nudWeight2
        '
        Me.nudWeight2.DecimalPlaces = 2
        Me.nudWeight2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudWeight2.Location = New System.Drawing.Point(84, 144)
        Me.nudWeight2.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudWeight2.Name = "nudWeight2"
        Me.nudWeight2.Size = New System.Drawing.Size(61, 19)
        Me.nudWeight2.TabIndex = 21
        Me.nudWeight2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudWeight2.Value = New Decimal(New Integer() {12, 0, 0, 0})
        '
        'ckbxTriple
        '
        Me.ckbxTriple.AutoSize = True
        Me.ckbxTriple.Location = New System.Drawing.Point(3, 12)
        Me.ckbxTriple.Name = "ckbxTriple"
        Me.ckbxTriple.Size = New System.Drawing.Size(84, 16)
        Me.ckbxTriple.TabIndex = 23
        Me.ckbxTriple.Text = "三重袋文字"
        Me.ckbxTriple.UseVisualStyleBackColor = True
        '
        'rbtnInjecterFront
        '
        Me.rbtnInjecterFront.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbtnInjecterFront.Image = CType(resources.GetObject("rbtnInjecterFront.Image"), System.Drawing.Image)
        Me.rbtnInjecterFront.Location = New System.Drawing.Point(110, 41)
        Me.rbtnInjecterFront.Name = "rbtnInjecterFront"
        Me.rbtnInjecterFront.Size = New System.Drawing.Size(20, 20)
        Me.rbtnInjecterFront.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.rbtnInjecterFront.TabIndex = 27
        Me.rbtnInjecterFront.TabStop = False
        '
        'rbtnInjecterBack
        '
        Me.rbtnInjecterBack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.rbtnInjecterBack.Image = CType(resources.GetObject("rbtnInjecterBack.Image"), System.Drawing.Image)
        Me.rbtnInjecterBack.Location = New System.Drawing.Point(110, 78)
        Me.rbtnInjecterBack.Name = "rbtnInjecterBack"
        Me.rbtnInjecterBack.Size = New System.Drawing.Size(20, 20)
        Me.rbtnInjecterBack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.rbtnInjecterBack.TabIndex = 28
        Me.rbtnInjecterBack.TabStop = False
        '
        'ucDecoMoji
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.rbtnInjecterBack)
        Me.Controls.Add(Me.rbtnInjecterFront)
        Me.Controls.Add(Me.ckbxTriple)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.nudWeight2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudWeight1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pbxColorBack)
        Me.Controls.Add(Me.pbxColorFront)
        Me.Controls.Add(Me.btnColorBack)
        Me.Controls.Add(Me.btnColorFront)
        Me.Name = "ucDecoMoji"
        Me.Size = New System.Drawing.Size(242, 222)
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeight1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWeight2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnInjecterFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.rbtnInjecterBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbxColorBack As System.Windows.Forms.PictureBox
    Friend WithEvents pbxColorFront As System.Windows.Forms.PictureBox
    Friend WithEvents btnColorBack As System.Windows.Forms.Button
    Friend WithEvents btnColorFront As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudWeight1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudWeight2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ckbxTriple As System.Windows.Forms.CheckBox
    Friend WithEvents rbtnInjecterFront As System.Windows.Forms.PictureBox
    Friend WithEvents rbtnInjecterBack As System.Windows.Forms.PictureBox
End Class
