<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDecoMoji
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
        Me.btnColorFront = New System.Windows.Forms.Button()
        Me.btnColorBack = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pbxColorFront = New System.Windows.Forms.PictureBox()
        Me.pbxColorBack = New System.Windows.Forms.PictureBox()
        CType(Me.pbxColorFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnColorFront
        '
        Me.btnColorFront.Location = New System.Drawing.Point(12, 18)
        Me.btnColorFront.Name = "btnColorFront"
        Me.btnColorFront.Size = New System.Drawing.Size(75, 23)
        Me.btnColorFront.TabIndex = 4
        Me.btnColorFront.Text = "前面文字色"
        Me.btnColorFront.UseVisualStyleBackColor = True
        '
        'btnColorBack
        '
        Me.btnColorBack.Location = New System.Drawing.Point(135, 18)
        Me.btnColorBack.Name = "btnColorBack"
        Me.btnColorBack.Size = New System.Drawing.Size(75, 23)
        Me.btnColorBack.TabIndex = 5
        Me.btnColorBack.Text = "背面文字色"
        Me.btnColorBack.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(275, 18)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 7
        Me.btnOK.Text = "設定"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pbxColorFront
        '
        Me.pbxColorFront.BackColor = System.Drawing.Color.Black
        Me.pbxColorFront.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorFront.Location = New System.Drawing.Point(93, 19)
        Me.pbxColorFront.Name = "pbxColorFront"
        Me.pbxColorFront.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorFront.TabIndex = 8
        Me.pbxColorFront.TabStop = False
        '
        'pbxColorBack
        '
        Me.pbxColorBack.BackColor = System.Drawing.Color.Black
        Me.pbxColorBack.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorBack.Location = New System.Drawing.Point(216, 21)
        Me.pbxColorBack.Name = "pbxColorBack"
        Me.pbxColorBack.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorBack.TabIndex = 9
        Me.pbxColorBack.TabStop = False
        '
        'frmDecoMoji
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(362, 67)
        Me.Controls.Add(Me.pbxColorBack)
        Me.Controls.Add(Me.pbxColorFront)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnColorBack)
        Me.Controls.Add(Me.btnColorFront)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDecoMoji"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "袋文字"
        Me.TopMost = True
        CType(Me.pbxColorFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorBack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnColorFront As System.Windows.Forms.Button
    Friend WithEvents btnColorBack As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents pbxColorFront As System.Windows.Forms.PictureBox
    Friend WithEvents pbxColorBack As System.Windows.Forms.PictureBox
End Class
