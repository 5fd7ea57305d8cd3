<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFrameMaker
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
        Me.btnOK = New System.Windows.Forms.Button()
        Me.nudSpan = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckbxMergeSubtruat = New System.Windows.Forms.CheckBox()
        CType(Me.nudSpan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(111, 9)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'nudSpan
        '
        Me.nudSpan.DecimalPlaces = 2
        Me.nudSpan.Location = New System.Drawing.Point(31, 12)
        Me.nudSpan.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudSpan.Name = "nudSpan"
        Me.nudSpan.Size = New System.Drawing.Size(61, 19)
        Me.nudSpan.TabIndex = 9
        Me.nudSpan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSpan.Value = New Decimal(New Integer() {100, 0, 0, 131072})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "幅"
        '
        'ckbxMergeSubtruat
        '
        Me.ckbxMergeSubtruat.AutoSize = True
        Me.ckbxMergeSubtruat.Location = New System.Drawing.Point(12, 43)
        Me.ckbxMergeSubtruat.Name = "ckbxMergeSubtruat"
        Me.ckbxMergeSubtruat.Size = New System.Drawing.Size(57, 16)
        Me.ckbxMergeSubtruat.TabIndex = 13
        Me.ckbxMergeSubtruat.Text = "型抜き"
        Me.ckbxMergeSubtruat.UseVisualStyleBackColor = True
        '
        'frmFrameMaker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(189, 71)
        Me.Controls.Add(Me.ckbxMergeSubtruat)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.nudSpan)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmFrameMaker"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "フレームメーカー"
        Me.TopMost = True
        CType(Me.nudSpan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents nudSpan As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ckbxMergeSubtruat As System.Windows.Forms.CheckBox
End Class
