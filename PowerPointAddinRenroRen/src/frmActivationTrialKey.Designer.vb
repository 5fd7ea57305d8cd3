<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmActivationTrialKey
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txbProductKey = New System.Windows.Forms.TextBox()
        Me.llblBlog = New System.Windows.Forms.LinkLabel()
        Me.txbMsg = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(160, 161)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "キャンセル"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(36, 161)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(91, 23)
        Me.btnOK.TabIndex = 8
        Me.btnOK.Text = "トライアル開始"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(69, 12)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "トライアルキー"
        '
        'txbProductKey
        '
        Me.txbProductKey.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txbProductKey.Location = New System.Drawing.Point(14, 36)
        Me.txbProductKey.Name = "txbProductKey"
        Me.txbProductKey.Size = New System.Drawing.Size(258, 23)
        Me.txbProductKey.TabIndex = 6
        '
        'llblBlog
        '
        Me.llblBlog.AutoSize = True
        Me.llblBlog.Location = New System.Drawing.Point(15, 114)
        Me.llblBlog.Name = "llblBlog"
        Me.llblBlog.Size = New System.Drawing.Size(93, 12)
        Me.llblBlog.TabIndex = 10
        Me.llblBlog.TabStop = True
        Me.llblBlog.Text = "トライアルキー取得"
        '
        'txbMsg
        '
        Me.txbMsg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txbMsg.Location = New System.Drawing.Point(13, 70)
        Me.txbMsg.Multiline = True
        Me.txbMsg.Name = "txbMsg"
        Me.txbMsg.ReadOnly = True
        Me.txbMsg.Size = New System.Drawing.Size(258, 41)
        Me.txbMsg.TabIndex = 11
        Me.txbMsg.Text = "トライアルキーは以下のリンクをクリックして表示される" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Webページで取" & _
            "得できます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "0:00～11:59・12:00～23:59毎に変更されます。"
        '
        'frmActivationTrialKey
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 205)
        Me.Controls.Add(Me.txbMsg)
        Me.Controls.Add(Me.llblBlog)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txbProductKey)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmActivationTrialKey"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "トライアル"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txbProductKey As System.Windows.Forms.TextBox
    Friend WithEvents llblBlog As System.Windows.Forms.LinkLabel
    Friend WithEvents txbMsg As System.Windows.Forms.TextBox
End Class
