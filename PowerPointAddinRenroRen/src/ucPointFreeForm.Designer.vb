<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPointFreeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPointFreeForm))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudDiameter = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnLinePass = New System.Windows.Forms.Button()
        Me.pbxPassPoint = New System.Windows.Forms.PictureBox()
        Me.ckbxLineClose = New System.Windows.Forms.CheckBox()
        Me.btnCurvePass = New System.Windows.Forms.Button()
        Me.pbxTurnPoint = New System.Windows.Forms.PictureBox()
        Me.btnAddThroughPoint = New System.Windows.Forms.Button()
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPassPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTurnPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(11, 147)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 23)
        Me.btnOK.TabIndex = 54
        Me.btnOK.Text = "描画"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(83, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 53
        Me.Label1.Text = "ポイント"
        '
        'nudDiameter
        '
        Me.nudDiameter.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDiameter.Location = New System.Drawing.Point(39, 7)
        Me.nudDiameter.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudDiameter.Name = "nudDiameter"
        Me.nudDiameter.Size = New System.Drawing.Size(38, 19)
        Me.nudDiameter.TabIndex = 52
        Me.nudDiameter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiameter.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "直径"
        '
        'btnLinePass
        '
        Me.btnLinePass.Location = New System.Drawing.Point(36, 37)
        Me.btnLinePass.Name = "btnLinePass"
        Me.btnLinePass.Size = New System.Drawing.Size(88, 23)
        Me.btnLinePass.TabIndex = 49
        Me.btnLinePass.Text = "直線通過点追加"
        Me.btnLinePass.UseVisualStyleBackColor = True
        '
        'pbxPassPoint
        '
        Me.pbxPassPoint.BackColor = System.Drawing.Color.Black
        Me.pbxPassPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxPassPoint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPassPoint.Location = New System.Drawing.Point(10, 38)
        Me.pbxPassPoint.Name = "pbxPassPoint"
        Me.pbxPassPoint.Size = New System.Drawing.Size(20, 20)
        Me.pbxPassPoint.TabIndex = 50
        Me.pbxPassPoint.TabStop = False
        '
        'ckbxLineClose
        '
        Me.ckbxLineClose.AutoSize = True
        Me.ckbxLineClose.Location = New System.Drawing.Point(11, 105)
        Me.ckbxLineClose.Name = "ckbxLineClose"
        Me.ckbxLineClose.Size = New System.Drawing.Size(75, 16)
        Me.ckbxLineClose.TabIndex = 55
        Me.ckbxLineClose.Text = "線を閉じる"
        Me.ckbxLineClose.UseVisualStyleBackColor = True
        '
        'btnCurvePass
        '
        Me.btnCurvePass.Location = New System.Drawing.Point(36, 66)
        Me.btnCurvePass.Name = "btnCurvePass"
        Me.btnCurvePass.Size = New System.Drawing.Size(88, 23)
        Me.btnCurvePass.TabIndex = 56
        Me.btnCurvePass.Text = "曲線通過点追加"
        Me.btnCurvePass.UseVisualStyleBackColor = True
        '
        'pbxTurnPoint
        '
        Me.pbxTurnPoint.BackColor = System.Drawing.Color.Red
        Me.pbxTurnPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTurnPoint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTurnPoint.Location = New System.Drawing.Point(10, 67)
        Me.pbxTurnPoint.Name = "pbxTurnPoint"
        Me.pbxTurnPoint.Size = New System.Drawing.Size(20, 20)
        Me.pbxTurnPoint.TabIndex = 57
        Me.pbxTurnPoint.TabStop = False
        '
        'btnAddThroughPoint
        '
        Me.btnAddThroughPoint.Image = CType(resources.GetObject("btnAddThroughPoint.Image"), System.Drawing.Image)
        Me.btnAddThroughPoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddThroughPoint.Location = New System.Drawing.Point(11, 197)
        Me.btnAddThroughPoint.Name = "btnAddThroughPoint"
        Me.btnAddThroughPoint.Size = New System.Drawing.Size(140, 23)
        Me.btnAddThroughPoint.TabIndex = 59
        Me.btnAddThroughPoint.Text = "図形から通過点を作成"
        Me.btnAddThroughPoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddThroughPoint.UseVisualStyleBackColor = True
        '
        'ucPointFreeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAddThroughPoint)
        Me.Controls.Add(Me.btnCurvePass)
        Me.Controls.Add(Me.pbxTurnPoint)
        Me.Controls.Add(Me.ckbxLineClose)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudDiameter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnLinePass)
        Me.Controls.Add(Me.pbxPassPoint)
        Me.Name = "ucPointFreeForm"
        Me.Size = New System.Drawing.Size(213, 238)
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPassPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTurnPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudDiameter As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnLinePass As System.Windows.Forms.Button
    Friend WithEvents pbxPassPoint As System.Windows.Forms.PictureBox
    Friend WithEvents ckbxLineClose As System.Windows.Forms.CheckBox
    Friend WithEvents btnCurvePass As System.Windows.Forms.Button
    Friend WithEvents pbxTurnPoint As System.Windows.Forms.PictureBox
    Friend WithEvents btnAddThroughPoint As System.Windows.Forms.Button
End Class
