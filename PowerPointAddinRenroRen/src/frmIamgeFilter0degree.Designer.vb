<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIamgeFilter0degree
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmIamgeFilter0degree))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pbxSource = New System.Windows.Forms.PictureBox()
        Me.pnlOperation = New System.Windows.Forms.Panel()
        Me.pbxBinaryInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxExit = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.tbcOperation = New System.Windows.Forms.TabControl()
        Me.tbpSource = New System.Windows.Forms.TabPage()
        Me.ckbxTransparent = New System.Windows.Forms.CheckBox()
        Me.pbxSourceThumbnail = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txbOriginHeight = New System.Windows.Forms.TextBox()
        Me.txbOriginWidth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOperation.SuspendLayout()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcOperation.SuspendLayout()
        Me.tbpSource.SuspendLayout()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.pbxSource)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlOperation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbcOperation)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 681)
        Me.SplitContainer1.SplitterDistance = 739
        Me.SplitContainer1.TabIndex = 3
        '
        'pbxSource
        '
        Me.pbxSource.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pbxSource.Location = New System.Drawing.Point(0, 0)
        Me.pbxSource.Name = "pbxSource"
        Me.pbxSource.Size = New System.Drawing.Size(100, 50)
        Me.pbxSource.TabIndex = 0
        Me.pbxSource.TabStop = False
        '
        'pnlOperation
        '
        Me.pnlOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOperation.BackColor = System.Drawing.Color.White
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlideExit)
        Me.pnlOperation.Controls.Add(Me.pbxExit)
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlide)
        Me.pnlOperation.Location = New System.Drawing.Point(7, 633)
        Me.pnlOperation.Name = "pnlOperation"
        Me.pnlOperation.Size = New System.Drawing.Size(231, 45)
        Me.pnlOperation.TabIndex = 150
        '
        'pbxBinaryInsertToSlideExit
        '
        Me.pbxBinaryInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlideExit.Image = CType(resources.GetObject("pbxBinaryInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlideExit.Location = New System.Drawing.Point(141, 12)
        Me.pbxBinaryInsertToSlideExit.Name = "pbxBinaryInsertToSlideExit"
        Me.pbxBinaryInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlideExit.TabIndex = 236
        Me.pbxBinaryInsertToSlideExit.TabStop = False
        '
        'pbxExit
        '
        Me.pbxExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxExit.Image = CType(resources.GetObject("pbxExit.Image"), System.Drawing.Image)
        Me.pbxExit.Location = New System.Drawing.Point(106, 12)
        Me.pbxExit.Name = "pbxExit"
        Me.pbxExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxExit.TabIndex = 235
        Me.pbxExit.TabStop = False
        '
        'pbxBinaryInsertToSlide
        '
        Me.pbxBinaryInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlide.Image = CType(resources.GetObject("pbxBinaryInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlide.Location = New System.Drawing.Point(70, 12)
        Me.pbxBinaryInsertToSlide.Name = "pbxBinaryInsertToSlide"
        Me.pbxBinaryInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlide.TabIndex = 234
        Me.pbxBinaryInsertToSlide.TabStop = False
        '
        'tbcOperation
        '
        Me.tbcOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcOperation.Controls.Add(Me.tbpSource)
        Me.tbcOperation.Location = New System.Drawing.Point(3, 3)
        Me.tbcOperation.Name = "tbcOperation"
        Me.tbcOperation.SelectedIndex = 0
        Me.tbcOperation.Size = New System.Drawing.Size(238, 634)
        Me.tbcOperation.TabIndex = 2
        '
        'tbpSource
        '
        Me.tbpSource.Controls.Add(Me.ckbxTransparent)
        Me.tbpSource.Controls.Add(Me.pbxSourceThumbnail)
        Me.tbpSource.Controls.Add(Me.Label15)
        Me.tbpSource.Controls.Add(Me.Label14)
        Me.tbpSource.Controls.Add(Me.txbOriginHeight)
        Me.tbpSource.Controls.Add(Me.txbOriginWidth)
        Me.tbpSource.Controls.Add(Me.Label13)
        Me.tbpSource.Controls.Add(Me.Label12)
        Me.tbpSource.Location = New System.Drawing.Point(4, 22)
        Me.tbpSource.Name = "tbpSource"
        Me.tbpSource.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSource.Size = New System.Drawing.Size(230, 608)
        Me.tbpSource.TabIndex = 0
        Me.tbpSource.Text = "レイヤー"
        Me.tbpSource.UseVisualStyleBackColor = True
        '
        'ckbxTransparent
        '
        Me.ckbxTransparent.AutoSize = True
        Me.ckbxTransparent.Location = New System.Drawing.Point(8, 574)
        Me.ckbxTransparent.Name = "ckbxTransparent"
        Me.ckbxTransparent.Size = New System.Drawing.Size(166, 16)
        Me.ckbxTransparent.TabIndex = 196
        Me.ckbxTransparent.Text = "挿入時に背景色を透過にする"
        Me.ckbxTransparent.UseVisualStyleBackColor = True
        '
        'pbxSourceThumbnail
        '
        Me.pbxSourceThumbnail.Location = New System.Drawing.Point(8, 81)
        Me.pbxSourceThumbnail.Name = "pbxSourceThumbnail"
        Me.pbxSourceThumbnail.Size = New System.Drawing.Size(216, 173)
        Me.pbxSourceThumbnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxSourceThumbnail.TabIndex = 195
        Me.pbxSourceThumbnail.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(91, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(42, 12)
        Me.Label15.TabIndex = 194
        Me.Label15.Text = "ピクセル"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(91, 20)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 12)
        Me.Label14.TabIndex = 193
        Me.Label14.Text = "ピクセル"
        '
        'txbOriginHeight
        '
        Me.txbOriginHeight.Location = New System.Drawing.Point(45, 45)
        Me.txbOriginHeight.Name = "txbOriginHeight"
        Me.txbOriginHeight.ReadOnly = True
        Me.txbOriginHeight.Size = New System.Drawing.Size(40, 19)
        Me.txbOriginHeight.TabIndex = 192
        Me.txbOriginHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbOriginWidth
        '
        Me.txbOriginWidth.Location = New System.Drawing.Point(45, 17)
        Me.txbOriginWidth.Name = "txbOriginWidth"
        Me.txbOriginWidth.ReadOnly = True
        Me.txbOriginWidth.Size = New System.Drawing.Size(40, 19)
        Me.txbOriginWidth.TabIndex = 191
        Me.txbOriginWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(25, 12)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "高さ"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "幅"
        '
        'frmIamgeFilter0degree
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 681)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmIamgeFilter0degree"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "画像0度化"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOperation.ResumeLayout(False)
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcOperation.ResumeLayout(False)
        Me.tbpSource.ResumeLayout(False)
        Me.tbpSource.PerformLayout()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pbxSource As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOperation As System.Windows.Forms.Panel
    Friend WithEvents tbcOperation As System.Windows.Forms.TabControl
    Friend WithEvents tbpSource As System.Windows.Forms.TabPage
    Friend WithEvents pbxSourceThumbnail As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txbOriginHeight As Windows.Forms.TextBox
    Friend WithEvents txbOriginWidth As Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pbxBinaryInsertToSlideExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBinaryInsertToSlide As System.Windows.Forms.PictureBox
    Friend WithEvents ckbxTransparent As Windows.Forms.CheckBox
End Class
