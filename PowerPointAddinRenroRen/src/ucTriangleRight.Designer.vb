<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTriangleRight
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
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.nudTopAngle = New System.Windows.Forms.NumericUpDown
        Me.底辺角 = New System.Windows.Forms.Label
        CType(Me.nudTopAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(111, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 12)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "度"
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(16, 57)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 30
        Me.btnOK.Text = "適用"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudTopAngle
        '
        Me.nudTopAngle.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTopAngle.Location = New System.Drawing.Point(61, 17)
        Me.nudTopAngle.Maximum = New Decimal(New Integer() {179, 0, 0, 0})
        Me.nudTopAngle.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTopAngle.Name = "nudTopAngle"
        Me.nudTopAngle.Size = New System.Drawing.Size(44, 19)
        Me.nudTopAngle.TabIndex = 29
        Me.nudTopAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTopAngle.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        '底辺角
        '
        Me.底辺角.AutoSize = True
        Me.底辺角.Location = New System.Drawing.Point(14, 19)
        Me.底辺角.Name = "底辺角"
        Me.底辺角.Size = New System.Drawing.Size(41, 12)
        Me.底辺角.TabIndex = 28
        Me.底辺角.Text = "頂点角"
        '
        'ucTriangleRight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudTopAngle)
        Me.Controls.Add(Me.底辺角)
        Me.Name = "ucTriangleRight"
        CType(Me.nudTopAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudTopAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents 底辺角 As System.Windows.Forms.Label

End Class
