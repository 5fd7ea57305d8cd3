<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BUYMAfrmInitImage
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
        Me.ckbxImageTrim = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbFolderName = New System.Windows.Forms.TextBox()
        Me.btnFolderRef = New System.Windows.Forms.Button()
        Me.ckbxImageTrimDouble = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ckbxImageTrim
        '
        Me.ckbxImageTrim.AutoSize = True
        Me.ckbxImageTrim.Location = New System.Drawing.Point(15, 46)
        Me.ckbxImageTrim.Name = "ckbxImageTrim"
        Me.ckbxImageTrim.Size = New System.Drawing.Size(64, 16)
        Me.ckbxImageTrim.TabIndex = 0
        Me.ckbxImageTrim.Text = "トリミング"
        Me.ckbxImageTrim.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "素材フォルダー"
        '
        'txbFolderName
        '
        Me.txbFolderName.Location = New System.Drawing.Point(93, 10)
        Me.txbFolderName.Name = "txbFolderName"
        Me.txbFolderName.ReadOnly = True
        Me.txbFolderName.Size = New System.Drawing.Size(247, 19)
        Me.txbFolderName.TabIndex = 2
        '
        'btnFolderRef
        '
        Me.btnFolderRef.Location = New System.Drawing.Point(344, 8)
        Me.btnFolderRef.Name = "btnFolderRef"
        Me.btnFolderRef.Size = New System.Drawing.Size(37, 23)
        Me.btnFolderRef.TabIndex = 3
        Me.btnFolderRef.Text = "参照"
        Me.btnFolderRef.UseVisualStyleBackColor = True
        '
        'ckbxImageTrimDouble
        '
        Me.ckbxImageTrimDouble.AutoSize = True
        Me.ckbxImageTrimDouble.Location = New System.Drawing.Point(128, 46)
        Me.ckbxImageTrimDouble.Name = "ckbxImageTrimDouble"
        Me.ckbxImageTrimDouble.Size = New System.Drawing.Size(88, 16)
        Me.ckbxImageTrimDouble.TabIndex = 4
        Me.ckbxImageTrimDouble.Text = "二重トリミング"
        Me.ckbxImageTrimDouble.UseVisualStyleBackColor = True
        Me.ckbxImageTrimDouble.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(105, 84)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(63, 23)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(228, 84)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'BUYMAfrmInitImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(403, 128)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ckbxImageTrimDouble)
        Me.Controls.Add(Me.btnFolderRef)
        Me.Controls.Add(Me.txbFolderName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ckbxImageTrim)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "BUYMAfrmInitImage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "画像読込"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckbxImageTrim As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txbFolderName As System.Windows.Forms.TextBox
    Friend WithEvents btnFolderRef As System.Windows.Forms.Button
    Friend WithEvents ckbxImageTrimDouble As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
