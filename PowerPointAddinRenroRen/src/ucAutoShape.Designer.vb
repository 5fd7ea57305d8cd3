<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAutoShape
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAutoShape))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.dgvImage = New System.Windows.Forms.DataGridView()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbtnMyFolder = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbtnFolderRefresh = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnFolderRootChange = New System.Windows.Forms.ToolStripButton()
        Me.tsbtnSearchOasx = New System.Windows.Forms.ToolStripButton()
        Me.tvFolder = New System.Windows.Forms.TreeView()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cmsFolderOper = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiMyFolderSetting = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFolderLaunch = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiPasteFromClipboard2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFilePaste2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsImageOper = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPasteFromClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTagEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiFileCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFileCut = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiFilePaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiSaveImage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiReplaceImage = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.cmsFolderOper.SuspendLayout()
        Me.cmsImageOper.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "whiteboard")
        Me.ImageList1.Images.SetKeyName(1, "momentary")
        Me.ImageList1.Images.SetKeyName(2, "ordinary")
        Me.ImageList1.Images.SetKeyName(3, "monitorOFF")
        Me.ImageList1.Images.SetKeyName(4, "monitorON")
        Me.ImageList1.Images.SetKeyName(5, "slide")
        Me.ImageList1.Images.SetKeyName(6, "slide0")
        '
        'dgvImage
        '
        Me.dgvImage.AllowUserToAddRows = False
        Me.dgvImage.BackgroundColor = System.Drawing.Color.White
        Me.dgvImage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvImage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvImage.Location = New System.Drawing.Point(0, 0)
        Me.dgvImage.MultiSelect = False
        Me.dgvImage.Name = "dgvImage"
        Me.dgvImage.ReadOnly = True
        Me.dgvImage.RowTemplate.Height = 21
        Me.dgvImage.Size = New System.Drawing.Size(306, 396)
        Me.dgvImage.TabIndex = 2
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbtnMyFolder, Me.ToolStripSeparator1, Me.tsbtnFolderRefresh, Me.tsbtnFolderRootChange, Me.tsbtnSearchOasx})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(306, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ホームポジションに移動します。"
        '
        'tsbtnMyFolder
        '
        Me.tsbtnMyFolder.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnMyFolder.Image = CType(resources.GetObject("tsbtnMyFolder.Image"), System.Drawing.Image)
        Me.tsbtnMyFolder.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnMyFolder.Name = "tsbtnMyFolder"
        Me.tsbtnMyFolder.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnMyFolder.Text = "ホームフォルダーを表示します。"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtnFolderRefresh
        '
        Me.tsbtnFolderRefresh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFolderRefresh.Image = CType(resources.GetObject("tsbtnFolderRefresh.Image"), System.Drawing.Image)
        Me.tsbtnFolderRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFolderRefresh.Name = "tsbtnFolderRefresh"
        Me.tsbtnFolderRefresh.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnFolderRefresh.Text = "ToolStripButton1"
        Me.tsbtnFolderRefresh.ToolTipText = "フォルダー追加などがあった場合にフォルダーを再表示します。"
        '
        'tsbtnFolderRootChange
        '
        Me.tsbtnFolderRootChange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnFolderRootChange.Image = CType(resources.GetObject("tsbtnFolderRootChange.Image"), System.Drawing.Image)
        Me.tsbtnFolderRootChange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnFolderRootChange.Name = "tsbtnFolderRootChange"
        Me.tsbtnFolderRootChange.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnFolderRootChange.Text = "ToolStripButton1"
        Me.tsbtnFolderRootChange.ToolTipText = "フォルダーの場所を一時的に変更します。"
        '
        'tsbtnSearchOasx
        '
        Me.tsbtnSearchOasx.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtnSearchOasx.Image = CType(resources.GetObject("tsbtnSearchOasx.Image"), System.Drawing.Image)
        Me.tsbtnSearchOasx.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtnSearchOasx.Name = "tsbtnSearchOasx"
        Me.tsbtnSearchOasx.Size = New System.Drawing.Size(23, 22)
        Me.tsbtnSearchOasx.Text = "タグ検索"
        Me.tsbtnSearchOasx.ToolTipText = "タグ検索"
        '
        'tvFolder
        '
        Me.tvFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvFolder.ImageIndex = 0
        Me.tvFolder.ImageList = Me.ImageList1
        Me.tvFolder.Location = New System.Drawing.Point(0, 0)
        Me.tvFolder.Name = "tvFolder"
        Me.tvFolder.SelectedImageIndex = 0
        Me.tvFolder.Size = New System.Drawing.Size(306, 175)
        Me.tvFolder.TabIndex = 174
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvFolder)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.dgvImage)
        Me.SplitContainer1.Size = New System.Drawing.Size(306, 575)
        Me.SplitContainer1.SplitterDistance = 175
        Me.SplitContainer1.TabIndex = 0
        '
        'cmsFolderOper
        '
        Me.cmsFolderOper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiMyFolderSetting, Me.tsmiFolderLaunch, Me.tsmiPasteFromClipboard2, Me.tsmiFilePaste2})
        Me.cmsFolderOper.Name = "cmsFolderOper"
        Me.cmsFolderOper.Size = New System.Drawing.Size(230, 114)
        '
        'tsmiMyFolderSetting
        '
        Me.tsmiMyFolderSetting.Image = CType(resources.GetObject("tsmiMyFolderSetting.Image"), System.Drawing.Image)
        Me.tsmiMyFolderSetting.Name = "tsmiMyFolderSetting"
        Me.tsmiMyFolderSetting.Size = New System.Drawing.Size(229, 22)
        Me.tsmiMyFolderSetting.Text = "ホームフォルダーに設定"
        Me.tsmiMyFolderSetting.ToolTipText = "現在のフォルダーをホームフォルダーにします。"
        '
        'tsmiFolderLaunch
        '
        Me.tsmiFolderLaunch.Image = CType(resources.GetObject("tsmiFolderLaunch.Image"), System.Drawing.Image)
        Me.tsmiFolderLaunch.Name = "tsmiFolderLaunch"
        Me.tsmiFolderLaunch.Size = New System.Drawing.Size(229, 22)
        Me.tsmiFolderLaunch.Text = "フォルダーをエクスプローラーで表示"
        '
        'tsmiPasteFromClipboard2
        '
        Me.tsmiPasteFromClipboard2.Image = CType(resources.GetObject("tsmiPasteFromClipboard2.Image"), System.Drawing.Image)
        Me.tsmiPasteFromClipboard2.Name = "tsmiPasteFromClipboard2"
        Me.tsmiPasteFromClipboard2.Size = New System.Drawing.Size(229, 22)
        Me.tsmiPasteFromClipboard2.Text = "部品登録"
        '
        'tsmiFilePaste2
        '
        Me.tsmiFilePaste2.Image = CType(resources.GetObject("tsmiFilePaste2.Image"), System.Drawing.Image)
        Me.tsmiFilePaste2.Name = "tsmiFilePaste2"
        Me.tsmiFilePaste2.Size = New System.Drawing.Size(229, 22)
        Me.tsmiFilePaste2.Text = "ファイル貼付け"
        '
        'cmsImageOper
        '
        Me.cmsImageOper.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPasteFromClipboard, Me.tsmiTagEdit, Me.ToolStripSeparator6, Me.tsmiFileCopy, Me.tsmiFileCut, Me.tsmiFilePaste, Me.tsmiRemove, Me.ToolStripSeparator10, Me.tsmiSaveImage, Me.ToolStripSeparator7, Me.tsmiReplaceImage})
        Me.cmsImageOper.Name = "cmsImageOper"
        Me.cmsImageOper.Size = New System.Drawing.Size(183, 198)
        '
        'tsmiPasteFromClipboard
        '
        Me.tsmiPasteFromClipboard.Image = CType(resources.GetObject("tsmiPasteFromClipboard.Image"), System.Drawing.Image)
        Me.tsmiPasteFromClipboard.Name = "tsmiPasteFromClipboard"
        Me.tsmiPasteFromClipboard.Size = New System.Drawing.Size(182, 22)
        Me.tsmiPasteFromClipboard.Text = "部品登録"
        '
        'tsmiTagEdit
        '
        Me.tsmiTagEdit.Image = CType(resources.GetObject("tsmiTagEdit.Image"), System.Drawing.Image)
        Me.tsmiTagEdit.Name = "tsmiTagEdit"
        Me.tsmiTagEdit.Size = New System.Drawing.Size(182, 22)
        Me.tsmiTagEdit.Text = "プロパティ"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiFileCopy
        '
        Me.tsmiFileCopy.Image = CType(resources.GetObject("tsmiFileCopy.Image"), System.Drawing.Image)
        Me.tsmiFileCopy.Name = "tsmiFileCopy"
        Me.tsmiFileCopy.Size = New System.Drawing.Size(182, 22)
        Me.tsmiFileCopy.Text = "ファイルコピー"
        '
        'tsmiFileCut
        '
        Me.tsmiFileCut.Image = CType(resources.GetObject("tsmiFileCut.Image"), System.Drawing.Image)
        Me.tsmiFileCut.Name = "tsmiFileCut"
        Me.tsmiFileCut.Size = New System.Drawing.Size(182, 22)
        Me.tsmiFileCut.Text = "ファイル切り取り"
        '
        'tsmiFilePaste
        '
        Me.tsmiFilePaste.Image = CType(resources.GetObject("tsmiFilePaste.Image"), System.Drawing.Image)
        Me.tsmiFilePaste.Name = "tsmiFilePaste"
        Me.tsmiFilePaste.Size = New System.Drawing.Size(182, 22)
        Me.tsmiFilePaste.Text = "ファイル貼り付け"
        '
        'tsmiRemove
        '
        Me.tsmiRemove.Image = CType(resources.GetObject("tsmiRemove.Image"), System.Drawing.Image)
        Me.tsmiRemove.Name = "tsmiRemove"
        Me.tsmiRemove.Size = New System.Drawing.Size(182, 22)
        Me.tsmiRemove.Text = "削除"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiSaveImage
        '
        Me.tsmiSaveImage.Image = CType(resources.GetObject("tsmiSaveImage.Image"), System.Drawing.Image)
        Me.tsmiSaveImage.Name = "tsmiSaveImage"
        Me.tsmiSaveImage.Size = New System.Drawing.Size(182, 22)
        Me.tsmiSaveImage.Text = "画像ファイルとして保存"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(179, 6)
        '
        'tsmiReplaceImage
        '
        Me.tsmiReplaceImage.Image = CType(resources.GetObject("tsmiReplaceImage.Image"), System.Drawing.Image)
        Me.tsmiReplaceImage.Name = "tsmiReplaceImage"
        Me.tsmiReplaceImage.Size = New System.Drawing.Size(182, 22)
        Me.tsmiReplaceImage.Text = "サムネイル画像変更"
        '
        'ucAutoShape
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ucAutoShape"
        Me.Size = New System.Drawing.Size(306, 600)
        CType(Me.dgvImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.cmsFolderOper.ResumeLayout(False)
        Me.cmsImageOper.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvImage As System.Windows.Forms.DataGridView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbtnFolderRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents tvFolder As System.Windows.Forms.TreeView
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cmsFolderOper As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiMyFolderSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFolderLaunch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPasteFromClipboard2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFilePaste2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsImageOper As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiPasteFromClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTagEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiFileCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFileCut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiFilePaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiRemove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiSaveImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiReplaceImage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbtnMyFolder As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbtnSearchOasx As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbtnFolderRootChange As System.Windows.Forms.ToolStripButton

End Class
