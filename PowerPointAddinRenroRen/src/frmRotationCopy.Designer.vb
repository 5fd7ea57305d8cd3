<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRotationCopy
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
        Me.nudAngle = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCopyRotate = New System.Windows.Forms.Button()
        Me.btnCopyRotateAll = New System.Windows.Forms.Button()
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudAngle
        '
        Me.nudAngle.DecimalPlaces = 2
        Me.nudAngle.Location = New System.Drawing.Point(71, 26)
        Me.nudAngle.Maximum = New Decimal(New Integer() {29999, 0, 0, 131072})
        Me.nudAngle.Name = "nudAngle"
        Me.nudAngle.Size = New System.Drawing.Size(65, 19)
        Me.nudAngle.TabIndex = 0
        Me.nudAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "回転角度"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(142, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 12)
        Me.Label2.TabIndex = 2
        '
        'btnCopyRotate
        '
        Me.btnCopyRotate.Location = New System.Drawing.Point(148, 26)
        Me.btnCopyRotate.Name = "btnCopyRotate"
        Me.btnCopyRotate.Size = New System.Drawing.Size(60, 23)
        Me.btnCopyRotate.TabIndex = 3
        Me.btnCopyRotate.Text = "1回"
        Me.btnCopyRotate.UseVisualStyleBackColor = True
        '
        'btnCopyRotateAll
        '
        Me.btnCopyRotateAll.Location = New System.Drawing.Point(148, 55)
        Me.btnCopyRotateAll.Name = "btnCopyRotateAll"
        Me.btnCopyRotateAll.Size = New System.Drawing.Size(60, 23)
        Me.btnCopyRotateAll.TabIndex = 4
        Me.btnCopyRotateAll.Text = "全回転"
        Me.btnCopyRotateAll.UseVisualStyleBackColor = True
        '
        'frmRotationCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(230, 98)
        Me.Controls.Add(Me.btnCopyRotateAll)
        Me.Controls.Add(Me.btnCopyRotate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudAngle)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmRotationCopy"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "コピー回転"
        Me.TopMost = True
        CType(Me.nudAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudAngle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnCopyRotate As System.Windows.Forms.Button
    Friend WithEvents btnCopyRotateAll As System.Windows.Forms.Button
End Class
