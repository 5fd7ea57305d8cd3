<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ATSPfrmReplaceImage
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pbxOasxImage = New System.Windows.Forms.PictureBox()
        Me.pbxOasxImageNew = New System.Windows.Forms.PictureBox()
        Me.btnFile = New System.Windows.Forms.Button()
        Me.btnClipboard = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.pbxOasxImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxOasxImageNew, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "現在"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(124, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "新規"
        '
        'pbxOasxImage
        '
        Me.pbxOasxImage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxOasxImage.Location = New System.Drawing.Point(12, 28)
        Me.pbxOasxImage.Name = "pbxOasxImage"
        Me.pbxOasxImage.Size = New System.Drawing.Size(100, 100)
        Me.pbxOasxImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxOasxImage.TabIndex = 2
        Me.pbxOasxImage.TabStop = False
        '
        'pbxOasxImageNew
        '
        Me.pbxOasxImageNew.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxOasxImageNew.Location = New System.Drawing.Point(124, 28)
        Me.pbxOasxImageNew.Name = "pbxOasxImageNew"
        Me.pbxOasxImageNew.Size = New System.Drawing.Size(100, 100)
        Me.pbxOasxImageNew.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxOasxImageNew.TabIndex = 3
        Me.pbxOasxImageNew.TabStop = False
        '
        'btnFile
        '
        Me.btnFile.Location = New System.Drawing.Point(236, 28)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(90, 23)
        Me.btnFile.TabIndex = 4
        Me.btnFile.Text = "ファイル..."
        Me.btnFile.UseVisualStyleBackColor = True
        '
        'btnClipboard
        '
        Me.btnClipboard.Location = New System.Drawing.Point(236, 57)
        Me.btnClipboard.Name = "btnClipboard"
        Me.btnClipboard.Size = New System.Drawing.Size(90, 23)
        Me.btnClipboard.TabIndex = 5
        Me.btnClipboard.Text = "クリップボード"
        Me.btnClipboard.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(170, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(251, 140)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ATSPfrmReplaceImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(338, 175)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnClipboard)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.pbxOasxImageNew)
        Me.Controls.Add(Me.pbxOasxImage)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ATSPfrmReplaceImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "サムネイル画像変更"
        CType(Me.pbxOasxImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxOasxImageNew, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pbxOasxImage As System.Windows.Forms.PictureBox
    Friend WithEvents pbxOasxImageNew As System.Windows.Forms.PictureBox
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnClipboard As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
