<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucPointCurve
    Inherits System.Windows.Forms.UserControl

    'UserControl は、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucPointCurve))
        Me.btnVerticesTurn = New System.Windows.Forms.Button()
        Me.pbxTurnPoint = New System.Windows.Forms.PictureBox()
        Me.btnLocal = New System.Windows.Forms.Button()
        Me.btnVerticesPass = New System.Windows.Forms.Button()
        Me.pbxPassPoint = New System.Windows.Forms.PictureBox()
        Me.nudDiameter = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnSin = New System.Windows.Forms.Button()
        Me.btnAllPass = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckbxLineClose = New System.Windows.Forms.CheckBox()
        Me.btnBuildCurveShape = New System.Windows.Forms.Button()
        Me.btnAsCurve = New System.Windows.Forms.Button()
        Me.btnAddThroughPoint = New System.Windows.Forms.Button()
        CType(Me.pbxTurnPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxPassPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnVerticesTurn
        '
        Me.btnVerticesTurn.Location = New System.Drawing.Point(33, 66)
        Me.btnVerticesTurn.Name = "btnVerticesTurn"
        Me.btnVerticesTurn.Size = New System.Drawing.Size(88, 23)
        Me.btnVerticesTurn.TabIndex = 36
        Me.btnVerticesTurn.Text = "転換頂点追加"
        Me.btnVerticesTurn.UseVisualStyleBackColor = True
        '
        'pbxTurnPoint
        '
        Me.pbxTurnPoint.BackColor = System.Drawing.Color.Red
        Me.pbxTurnPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxTurnPoint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTurnPoint.Location = New System.Drawing.Point(7, 67)
        Me.pbxTurnPoint.Name = "pbxTurnPoint"
        Me.pbxTurnPoint.Size = New System.Drawing.Size(20, 20)
        Me.pbxTurnPoint.TabIndex = 37
        Me.pbxTurnPoint.TabStop = False
        '
        'btnLocal
        '
        Me.btnLocal.Location = New System.Drawing.Point(94, 147)
        Me.btnLocal.Name = "btnLocal"
        Me.btnLocal.Size = New System.Drawing.Size(64, 23)
        Me.btnLocal.TabIndex = 38
        Me.btnLocal.Text = "局所曲線"
        Me.btnLocal.UseVisualStyleBackColor = True
        '
        'btnVerticesPass
        '
        Me.btnVerticesPass.Location = New System.Drawing.Point(33, 37)
        Me.btnVerticesPass.Name = "btnVerticesPass"
        Me.btnVerticesPass.Size = New System.Drawing.Size(88, 23)
        Me.btnVerticesPass.TabIndex = 39
        Me.btnVerticesPass.Text = "通過頂点追加"
        Me.btnVerticesPass.UseVisualStyleBackColor = True
        '
        'pbxPassPoint
        '
        Me.pbxPassPoint.BackColor = System.Drawing.Color.Black
        Me.pbxPassPoint.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxPassPoint.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPassPoint.Location = New System.Drawing.Point(7, 38)
        Me.pbxPassPoint.Name = "pbxPassPoint"
        Me.pbxPassPoint.Size = New System.Drawing.Size(20, 20)
        Me.pbxPassPoint.TabIndex = 40
        Me.pbxPassPoint.TabStop = False
        '
        'nudDiameter
        '
        Me.nudDiameter.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudDiameter.Location = New System.Drawing.Point(36, 7)
        Me.nudDiameter.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nudDiameter.Name = "nudDiameter"
        Me.nudDiameter.Size = New System.Drawing.Size(38, 19)
        Me.nudDiameter.TabIndex = 42
        Me.nudDiameter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiameter.Value = New Decimal(New Integer() {6, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 41
        Me.Label2.Text = "直径"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(80, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 12)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "ポイント"
        '
        'btnSin
        '
        Me.btnSin.Location = New System.Drawing.Point(7, 324)
        Me.btnSin.Name = "btnSin"
        Me.btnSin.Size = New System.Drawing.Size(64, 23)
        Me.btnSin.TabIndex = 44
        Me.btnSin.Text = "Sinカーブ"
        Me.btnSin.UseVisualStyleBackColor = True
        Me.btnSin.Visible = False
        '
        'btnAllPass
        '
        Me.btnAllPass.Location = New System.Drawing.Point(8, 147)
        Me.btnAllPass.Name = "btnAllPass"
        Me.btnAllPass.Size = New System.Drawing.Size(80, 23)
        Me.btnAllPass.TabIndex = 45
        Me.btnAllPass.Text = "全通過曲線"
        Me.btnAllPass.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 299)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 12)
        Me.Label3.TabIndex = 46
        Me.Label3.Text = "サンプル"
        Me.Label3.Visible = False
        '
        'ckbxLineClose
        '
        Me.ckbxLineClose.AutoSize = True
        Me.ckbxLineClose.Location = New System.Drawing.Point(7, 105)
        Me.ckbxLineClose.Name = "ckbxLineClose"
        Me.ckbxLineClose.Size = New System.Drawing.Size(75, 16)
        Me.ckbxLineClose.TabIndex = 56
        Me.ckbxLineClose.Text = "線を閉じる"
        Me.ckbxLineClose.UseVisualStyleBackColor = True
        '
        'btnBuildCurveShape
        '
        Me.btnBuildCurveShape.Image = CType(resources.GetObject("btnBuildCurveShape.Image"), System.Drawing.Image)
        Me.btnBuildCurveShape.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuildCurveShape.Location = New System.Drawing.Point(7, 228)
        Me.btnBuildCurveShape.Name = "btnBuildCurveShape"
        Me.btnBuildCurveShape.Size = New System.Drawing.Size(140, 23)
        Me.btnBuildCurveShape.TabIndex = 64
        Me.btnBuildCurveShape.Text = "通過点から図形を再生"
        Me.btnBuildCurveShape.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuildCurveShape.UseVisualStyleBackColor = True
        Me.btnBuildCurveShape.Visible = False
        '
        'btnAsCurve
        '
        Me.btnAsCurve.Image = CType(resources.GetObject("btnAsCurve.Image"), System.Drawing.Image)
        Me.btnAsCurve.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAsCurve.Location = New System.Drawing.Point(8, 257)
        Me.btnAsCurve.Name = "btnAsCurve"
        Me.btnAsCurve.Size = New System.Drawing.Size(113, 23)
        Me.btnAsCurve.TabIndex = 63
        Me.btnAsCurve.Text = "曲線図形の接合"
        Me.btnAsCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAsCurve.UseVisualStyleBackColor = True
        Me.btnAsCurve.Visible = False
        '
        'btnAddThroughPoint
        '
        Me.btnAddThroughPoint.Image = CType(resources.GetObject("btnAddThroughPoint.Image"), System.Drawing.Image)
        Me.btnAddThroughPoint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddThroughPoint.Location = New System.Drawing.Point(7, 197)
        Me.btnAddThroughPoint.Name = "btnAddThroughPoint"
        Me.btnAddThroughPoint.Size = New System.Drawing.Size(140, 23)
        Me.btnAddThroughPoint.TabIndex = 62
        Me.btnAddThroughPoint.Text = "図形から通過点を作成"
        Me.btnAddThroughPoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAddThroughPoint.UseVisualStyleBackColor = True
        '
        'ucPointCurve
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnBuildCurveShape)
        Me.Controls.Add(Me.btnAsCurve)
        Me.Controls.Add(Me.btnAddThroughPoint)
        Me.Controls.Add(Me.ckbxLineClose)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnAllPass)
        Me.Controls.Add(Me.btnSin)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudDiameter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnVerticesPass)
        Me.Controls.Add(Me.pbxPassPoint)
        Me.Controls.Add(Me.btnLocal)
        Me.Controls.Add(Me.btnVerticesTurn)
        Me.Controls.Add(Me.pbxTurnPoint)
        Me.Name = "ucPointCurve"
        Me.Size = New System.Drawing.Size(236, 354)
        CType(Me.pbxTurnPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxPassPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnVerticesTurn As System.Windows.Forms.Button
    Friend WithEvents pbxTurnPoint As System.Windows.Forms.PictureBox
    Friend WithEvents btnLocal As System.Windows.Forms.Button
    Friend WithEvents btnVerticesPass As System.Windows.Forms.Button
    Friend WithEvents pbxPassPoint As System.Windows.Forms.PictureBox
    Friend WithEvents nudDiameter As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnSin As System.Windows.Forms.Button
    Friend WithEvents btnAllPass As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ckbxLineClose As System.Windows.Forms.CheckBox
    Friend WithEvents btnBuildCurveShape As System.Windows.Forms.Button
    Friend WithEvents btnAsCurve As System.Windows.Forms.Button
    Friend WithEvents btnAddThroughPoint As System.Windows.Forms.Button

End Class
