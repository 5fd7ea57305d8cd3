<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColorSelecter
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
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tpClassicColor = New System.Windows.Forms.TabPage()
        Me.tpColor = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tpClassicColor
        '
        Me.tpClassicColor.Location = New System.Drawing.Point(4, 22)
        Me.tpClassicColor.Name = "tpClassicColor"
        Me.tpClassicColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClassicColor.Size = New System.Drawing.Size(180, 114)
        Me.tpClassicColor.TabIndex = 1
        Me.tpClassicColor.Text = "クラッシック"
        Me.tpClassicColor.UseVisualStyleBackColor = True
        '
        'tpColor
        '
        Me.tpColor.Location = New System.Drawing.Point(4, 22)
        Me.tpColor.Name = "tpColor"
        Me.tpColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpColor.Size = New System.Drawing.Size(180, 114)
        Me.tpColor.TabIndex = 0
        Me.tpColor.Text = "標準"
        Me.tpColor.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpColor)
        Me.TabControl1.Controls.Add(Me.tpClassicColor)
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(188, 140)
        Me.TabControl1.TabIndex = 120
        '
        'frmColorSelecter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(191, 140)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColorSelecter"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "色選択"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tpClassicColor As System.Windows.Forms.TabPage
    Friend WithEvents tpColor As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
End Class
