<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConcentric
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
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudZoom = New System.Windows.Forms.NumericUpDown
        Me.ckbxCopy = New System.Windows.Forms.CheckBox
        Me.nudIncrement = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(125, 44)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 23)
        Me.btnOK.TabIndex = 12
        Me.btnOK.Text = "作成"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(77, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "%　増分"
        '
        'nudZoom
        '
        Me.nudZoom.Location = New System.Drawing.Point(10, 15)
        Me.nudZoom.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudZoom.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudZoom.Name = "nudZoom"
        Me.nudZoom.Size = New System.Drawing.Size(61, 19)
        Me.nudZoom.TabIndex = 9
        Me.nudZoom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudZoom.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'ckbxCopy
        '
        Me.ckbxCopy.AutoSize = True
        Me.ckbxCopy.Location = New System.Drawing.Point(12, 44)
        Me.ckbxCopy.Name = "ckbxCopy"
        Me.ckbxCopy.Size = New System.Drawing.Size(51, 16)
        Me.ckbxCopy.TabIndex = 13
        Me.ckbxCopy.Text = "コピー"
        Me.ckbxCopy.UseVisualStyleBackColor = True
        '
        'nudIncrement
        '
        Me.nudIncrement.Location = New System.Drawing.Point(124, 15)
        Me.nudIncrement.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudIncrement.Name = "nudIncrement"
        Me.nudIncrement.Size = New System.Drawing.Size(61, 19)
        Me.nudIncrement.TabIndex = 14
        Me.nudIncrement.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(191, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 12)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "%"
        '
        'frmConcentric
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(213, 82)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudIncrement)
        Me.Controls.Add(Me.ckbxCopy)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudZoom)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmConcentric"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "同心図形"
        Me.TopMost = True
        CType(Me.nudZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudZoom As System.Windows.Forms.NumericUpDown
    Friend WithEvents ckbxCopy As System.Windows.Forms.CheckBox
    Friend WithEvents nudIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
