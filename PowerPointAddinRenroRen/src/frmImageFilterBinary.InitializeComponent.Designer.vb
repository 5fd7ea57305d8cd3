Partial Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageFilterBinary))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlFilted = New System.Windows.Forms.Panel()
        Me.pbxBinary = New System.Windows.Forms.PictureBox()
        Me.pnlSource = New System.Windows.Forms.Panel()
        Me.pbxSource = New System.Windows.Forms.PictureBox()
        Me.pnlCommon = New System.Windows.Forms.Panel()
        Me.pbxPreviewWholeImageAny = New System.Windows.Forms.PictureBox()
        Me.txbBlue = New System.Windows.Forms.TextBox()
        Me.lblPalette = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.trbBlur = New System.Windows.Forms.TrackBar()
        Me.pnlOperation = New System.Windows.Forms.Panel()
        Me.pbxImageSave = New System.Windows.Forms.PictureBox()
        Me.pbxImageSaveQuick = New System.Windows.Forms.PictureBox()
        Me.pbxImageLoadQuick = New System.Windows.Forms.PictureBox()
        Me.pbxImageLoad = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxExit = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.tbcOperation = New System.Windows.Forms.TabControl()
        Me.tbpSource = New System.Windows.Forms.TabPage()
        Me.txbGammerBefore = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.trbGammerBefore = New System.Windows.Forms.TrackBar()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txbBrightnessBefore = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudMosaicPIxel = New System.Windows.Forms.NumericUpDown()
        Me.rbtnMosaic = New System.Windows.Forms.RadioButton()
        Me.rbtnSimilarColor = New System.Windows.Forms.RadioButton()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudColorCut = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pbxSourceThumbnail = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.trbContrastBefore = New System.Windows.Forms.TrackBar()
        Me.txbContrast = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txbOriginHeight = New System.Windows.Forms.TextBox()
        Me.txbOriginWidth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.trbBrightnessBefore = New System.Windows.Forms.TrackBar()
        Me.tbpAny = New System.Windows.Forms.TabPage()
        Me.pbxProfileUpdate = New System.Windows.Forms.PictureBox()
        Me.btnSrcImgTrimingByTopLayerColor = New System.Windows.Forms.Button()
        Me.ckbxCombineLayer = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.btnTopLayerColorTransparent = New System.Windows.Forms.Button()
        Me.btnInitValue = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnSetColorInit = New System.Windows.Forms.Button()
        Me.pbxColorInit = New System.Windows.Forms.PictureBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txbLayerThreshholdValue4 = New System.Windows.Forms.TextBox()
        Me.txbLayerThreshholdValue3 = New System.Windows.Forms.TextBox()
        Me.txbLayerThreshholdValue2 = New System.Windows.Forms.TextBox()
        Me.txbLayerThreshholdValue1 = New System.Windows.Forms.TextBox()
        Me.txbLayerThreshholdValue0 = New System.Windows.Forms.TextBox()
        Me.pbxProfileReload = New System.Windows.Forms.PictureBox()
        Me.nudColorNumber = New System.Windows.Forms.NumericUpDown()
        Me.btnAnyColorAutoSet = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudThresholdWidth = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbxColorDirect = New System.Windows.Forms.PictureBox()
        Me.trbLayerThreshold4 = New System.Windows.Forms.TrackBar()
        Me.pbxLayerColor3 = New System.Windows.Forms.PictureBox()
        Me.pbxLayerColor0 = New System.Windows.Forms.PictureBox()
        Me.pbxLayerColor1 = New System.Windows.Forms.PictureBox()
        Me.pbxLayerColor2 = New System.Windows.Forms.PictureBox()
        Me.pbxLayerColor4 = New System.Windows.Forms.PictureBox()
        Me.trbLayerThreshold3 = New System.Windows.Forms.TrackBar()
        Me.trbLayerThreshold2 = New System.Windows.Forms.TrackBar()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbxProfile = New System.Windows.Forms.ComboBox()
        Me.trbLayerThreshold1 = New System.Windows.Forms.TrackBar()
        Me.pbxProfileRemove = New System.Windows.Forms.PictureBox()
        Me.pbxProfileAdd = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.trbLayerThreshold0 = New System.Windows.Forms.TrackBar()
        Me.tbpSingle = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pbxCutOutSource = New System.Windows.Forms.PictureBox()
        Me.pbxTemplateImageSet = New System.Windows.Forms.PictureBox()
        Me.ckbxColorReverse = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbxColorPaintSingle = New System.Windows.Forms.PictureBox()
        Me.ckbxTransparent = New System.Windows.Forms.CheckBox()
        Me.pbxSingleTransparentColor = New System.Windows.Forms.PictureBox()
        Me.trbThresholdSingle = New System.Windows.Forms.TrackBar()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txbThresholdSingle = New System.Windows.Forms.TextBox()
        Me.tbpTool = New System.Windows.Forms.TabPage()
        Me.tbcColorPalette = New System.Windows.Forms.TabControl()
        Me.tpColor = New System.Windows.Forms.TabPage()
        Me.tpClassicColor = New System.Windows.Forms.TabPage()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnColorReplace = New System.Windows.Forms.Button()
        Me.pbxColorReplaceDest = New System.Windows.Forms.PictureBox()
        Me.pbxColorReplaceSrc = New System.Windows.Forms.PictureBox()
        Me.tmrBlur = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThresholdSingle = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrThreshold1 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThreshold2 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThreshold3 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThreshold0 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrThreshold4 = New System.Windows.Forms.Timer(Me.components)
        Me.tmrInit = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContrastBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrightnessBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGammerBefore = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlFilted.SuspendLayout()
        CType(Me.pbxBinary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSource.SuspendLayout()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCommon.SuspendLayout()
        CType(Me.pbxPreviewWholeImageAny, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBlur, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOperation.SuspendLayout()
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageLoadQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcOperation.SuspendLayout()
        Me.tbpSource.SuspendLayout()
        CType(Me.trbGammerBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudMosaicPIxel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColorCut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAny.SuspendLayout()
        CType(Me.pbxProfileUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorInit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileReload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColorNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudThresholdWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorDirect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbLayerThreshold4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLayerColor3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLayerColor0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLayerColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLayerColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxLayerColor4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbLayerThreshold3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbLayerThreshold2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbLayerThreshold1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbLayerThreshold0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpSingle.SuspendLayout()
        CType(Me.pbxCutOutSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxTemplateImageSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorPaintSingle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxSingleTransparentColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbThresholdSingle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpTool.SuspendLayout()
        Me.tbcColorPalette.SuspendLayout()
        CType(Me.pbxColorReplaceDest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorReplaceSrc, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlFilted)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlSource)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlCommon)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlOperation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbcOperation)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 681)
        Me.SplitContainer1.SplitterDistance = 739
        Me.SplitContainer1.TabIndex = 0
        '
        'pnlFilted
        '
        Me.pnlFilted.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlFilted.AutoScroll = True
        Me.pnlFilted.Controls.Add(Me.pbxBinary)
        Me.pnlFilted.Location = New System.Drawing.Point(371, 0)
        Me.pnlFilted.Name = "pnlFilted"
        Me.pnlFilted.Size = New System.Drawing.Size(362, 675)
        Me.pnlFilted.TabIndex = 3
        '
        'pbxBinary
        '
        Me.pbxBinary.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pbxBinary.Location = New System.Drawing.Point(0, 0)
        Me.pbxBinary.Name = "pbxBinary"
        Me.pbxBinary.Size = New System.Drawing.Size(100, 50)
        Me.pbxBinary.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxBinary.TabIndex = 1
        Me.pbxBinary.TabStop = False
        '
        'pnlSource
        '
        Me.pnlSource.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pnlSource.AutoScroll = True
        Me.pnlSource.Controls.Add(Me.pbxSource)
        Me.pnlSource.Location = New System.Drawing.Point(0, 0)
        Me.pnlSource.Name = "pnlSource"
        Me.pnlSource.Size = New System.Drawing.Size(362, 675)
        Me.pnlSource.TabIndex = 2
        '
        'pbxSource
        '
        Me.pbxSource.Cursor = System.Windows.Forms.Cursors.Cross
        Me.pbxSource.Location = New System.Drawing.Point(0, 0)
        Me.pbxSource.Name = "pbxSource"
        Me.pbxSource.Size = New System.Drawing.Size(100, 50)
        Me.pbxSource.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxSource.TabIndex = 0
        Me.pbxSource.TabStop = False
        '
        'pnlCommon
        '
        Me.pnlCommon.BackColor = System.Drawing.Color.White
        Me.pnlCommon.Controls.Add(Me.pbxPreviewWholeImageAny)
        Me.pnlCommon.Controls.Add(Me.txbBlue)
        Me.pnlCommon.Controls.Add(Me.lblPalette)
        Me.pnlCommon.Controls.Add(Me.Label1)
        Me.pnlCommon.Controls.Add(Me.trbBlur)
        Me.pnlCommon.Location = New System.Drawing.Point(4, 0)
        Me.pnlCommon.Name = "pnlCommon"
        Me.pnlCommon.Size = New System.Drawing.Size(237, 146)
        Me.pnlCommon.TabIndex = 151
        '
        'pbxPreviewWholeImageAny
        '
        Me.pbxPreviewWholeImageAny.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPreviewWholeImageAny.Image = CType(resources.GetObject("pbxPreviewWholeImageAny.Image"), System.Drawing.Image)
        Me.pbxPreviewWholeImageAny.Location = New System.Drawing.Point(6, 117)
        Me.pbxPreviewWholeImageAny.Name = "pbxPreviewWholeImageAny"
        Me.pbxPreviewWholeImageAny.Size = New System.Drawing.Size(20, 20)
        Me.pbxPreviewWholeImageAny.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPreviewWholeImageAny.TabIndex = 211
        Me.pbxPreviewWholeImageAny.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPreviewWholeImageAny, "表示中の加工画像を全体プレビューする画面が表示されます。")
        '
        'txbBlue
        '
        Me.txbBlue.Location = New System.Drawing.Point(169, 24)
        Me.txbBlue.Name = "txbBlue"
        Me.txbBlue.ReadOnly = True
        Me.txbBlue.Size = New System.Drawing.Size(40, 19)
        Me.txbBlue.TabIndex = 149
        Me.txbBlue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblPalette
        '
        Me.lblPalette.Location = New System.Drawing.Point(4, 61)
        Me.lblPalette.Name = "lblPalette"
        Me.lblPalette.Size = New System.Drawing.Size(45, 12)
        Me.lblPalette.TabIndex = 165
        Me.lblPalette.Text = "パレット"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "ぼかし"
        '
        'trbBlur
        '
        Me.trbBlur.BackColor = System.Drawing.SystemColors.Window
        Me.trbBlur.Enabled = False
        Me.trbBlur.LargeChange = 1
        Me.trbBlur.Location = New System.Drawing.Point(7, 28)
        Me.trbBlur.Maximum = 5
        Me.trbBlur.Name = "trbBlur"
        Me.trbBlur.Size = New System.Drawing.Size(161, 45)
        Me.trbBlur.TabIndex = 1
        '
        'pnlOperation
        '
        Me.pnlOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOperation.BackColor = System.Drawing.Color.White
        Me.pnlOperation.Controls.Add(Me.pbxImageSave)
        Me.pnlOperation.Controls.Add(Me.pbxImageSaveQuick)
        Me.pnlOperation.Controls.Add(Me.pbxImageLoadQuick)
        Me.pnlOperation.Controls.Add(Me.pbxImageLoad)
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlideExit)
        Me.pnlOperation.Controls.Add(Me.pbxExit)
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlide)
        Me.pnlOperation.Location = New System.Drawing.Point(7, 643)
        Me.pnlOperation.Name = "pnlOperation"
        Me.pnlOperation.Size = New System.Drawing.Size(231, 35)
        Me.pnlOperation.TabIndex = 150
        '
        'pbxImageSave
        '
        Me.pbxImageSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSave.Image = CType(resources.GetObject("pbxImageSave.Image"), System.Drawing.Image)
        Me.pbxImageSave.Location = New System.Drawing.Point(136, 6)
        Me.pbxImageSave.Name = "pbxImageSave"
        Me.pbxImageSave.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSave.TabIndex = 235
        Me.pbxImageSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSave, "画像ファイルとして書き出します。")
        '
        'pbxImageSaveQuick
        '
        Me.pbxImageSaveQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSaveQuick.Image = CType(resources.GetObject("pbxImageSaveQuick.Image"), System.Drawing.Image)
        Me.pbxImageSaveQuick.Location = New System.Drawing.Point(204, 6)
        Me.pbxImageSaveQuick.Name = "pbxImageSaveQuick"
        Me.pbxImageSaveQuick.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSaveQuick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSaveQuick.TabIndex = 234
        Me.pbxImageSaveQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSaveQuick, "クイック書き出し")
        '
        'pbxImageLoadQuick
        '
        Me.pbxImageLoadQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageLoadQuick.Image = CType(resources.GetObject("pbxImageLoadQuick.Image"), System.Drawing.Image)
        Me.pbxImageLoadQuick.Location = New System.Drawing.Point(178, 6)
        Me.pbxImageLoadQuick.Name = "pbxImageLoadQuick"
        Me.pbxImageLoadQuick.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageLoadQuick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageLoadQuick.TabIndex = 233
        Me.pbxImageLoadQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageLoadQuick, "クイック読み込み")
        '
        'pbxImageLoad
        '
        Me.pbxImageLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageLoad.Image = CType(resources.GetObject("pbxImageLoad.Image"), System.Drawing.Image)
        Me.pbxImageLoad.Location = New System.Drawing.Point(112, 6)
        Me.pbxImageLoad.Name = "pbxImageLoad"
        Me.pbxImageLoad.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageLoad.TabIndex = 232
        Me.pbxImageLoad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageLoad, "画像ファイルを読み込みます。")
        '
        'pbxBinaryInsertToSlideExit
        '
        Me.pbxBinaryInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlideExit.Image = CType(resources.GetObject("pbxBinaryInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlideExit.Location = New System.Drawing.Point(65, 6)
        Me.pbxBinaryInsertToSlideExit.Name = "pbxBinaryInsertToSlideExit"
        Me.pbxBinaryInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlideExit.TabIndex = 230
        Me.pbxBinaryInsertToSlideExit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxBinaryInsertToSlideExit, "加工画像をスライドに挿入して閉じる")
        '
        'pbxExit
        '
        Me.pbxExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxExit.Image = CType(resources.GetObject("pbxExit.Image"), System.Drawing.Image)
        Me.pbxExit.Location = New System.Drawing.Point(34, 6)
        Me.pbxExit.Name = "pbxExit"
        Me.pbxExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxExit.TabIndex = 229
        Me.pbxExit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxExit, "閉じる")
        '
        'pbxBinaryInsertToSlide
        '
        Me.pbxBinaryInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlide.Image = CType(resources.GetObject("pbxBinaryInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlide.Location = New System.Drawing.Point(6, 6)
        Me.pbxBinaryInsertToSlide.Name = "pbxBinaryInsertToSlide"
        Me.pbxBinaryInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlide.TabIndex = 228
        Me.pbxBinaryInsertToSlide.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxBinaryInsertToSlide, "加工画像をスライドに挿入")
        '
        'tbcOperation
        '
        Me.tbcOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcOperation.Controls.Add(Me.tbpSource)
        Me.tbcOperation.Controls.Add(Me.tbpAny)
        Me.tbcOperation.Controls.Add(Me.tbpSingle)
        Me.tbcOperation.Controls.Add(Me.tbpTool)
        Me.tbcOperation.Location = New System.Drawing.Point(3, 143)
        Me.tbcOperation.Name = "tbcOperation"
        Me.tbcOperation.SelectedIndex = 0
        Me.tbcOperation.Size = New System.Drawing.Size(238, 500)
        Me.tbcOperation.TabIndex = 2
        '
        'tbpSource
        '
        Me.tbpSource.Controls.Add(Me.txbGammerBefore)
        Me.tbpSource.Controls.Add(Me.Label29)
        Me.tbpSource.Controls.Add(Me.trbGammerBefore)
        Me.tbpSource.Controls.Add(Me.Label22)
        Me.tbpSource.Controls.Add(Me.txbBrightnessBefore)
        Me.tbpSource.Controls.Add(Me.GroupBox1)
        Me.tbpSource.Controls.Add(Me.Label19)
        Me.tbpSource.Controls.Add(Me.pbxSourceThumbnail)
        Me.tbpSource.Controls.Add(Me.Label15)
        Me.tbpSource.Controls.Add(Me.trbContrastBefore)
        Me.tbpSource.Controls.Add(Me.txbContrast)
        Me.tbpSource.Controls.Add(Me.Label14)
        Me.tbpSource.Controls.Add(Me.txbOriginHeight)
        Me.tbpSource.Controls.Add(Me.txbOriginWidth)
        Me.tbpSource.Controls.Add(Me.Label13)
        Me.tbpSource.Controls.Add(Me.Label12)
        Me.tbpSource.Controls.Add(Me.trbBrightnessBefore)
        Me.tbpSource.Location = New System.Drawing.Point(4, 22)
        Me.tbpSource.Name = "tbpSource"
        Me.tbpSource.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSource.Size = New System.Drawing.Size(230, 474)
        Me.tbpSource.TabIndex = 0
        Me.tbpSource.Text = "原画"
        Me.tbpSource.UseVisualStyleBackColor = True
        '
        'txbGammerBefore
        '
        Me.txbGammerBefore.Location = New System.Drawing.Point(190, 320)
        Me.txbGammerBefore.Name = "txbGammerBefore"
        Me.txbGammerBefore.ReadOnly = True
        Me.txbGammerBefore.Size = New System.Drawing.Size(30, 19)
        Me.txbGammerBefore.TabIndex = 259
        Me.txbGammerBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(6, 322)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(43, 12)
        Me.Label29.TabIndex = 260
        Me.Label29.Text = "ガンマー"
        '
        'trbGammerBefore
        '
        Me.trbGammerBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbGammerBefore.Location = New System.Drawing.Point(56, 320)
        Me.trbGammerBefore.Maximum = 50
        Me.trbGammerBefore.Minimum = 2
        Me.trbGammerBefore.Name = "trbGammerBefore"
        Me.trbGammerBefore.Size = New System.Drawing.Size(132, 45)
        Me.trbGammerBefore.TabIndex = 258
        Me.trbGammerBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbGammerBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbGammerBefore.Value = 10
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 260)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 12)
        Me.Label22.TabIndex = 257
        Me.Label22.Text = "明るさ"
        '
        'txbBrightnessBefore
        '
        Me.txbBrightnessBefore.Location = New System.Drawing.Point(190, 260)
        Me.txbBrightnessBefore.Name = "txbBrightnessBefore"
        Me.txbBrightnessBefore.ReadOnly = True
        Me.txbBrightnessBefore.Size = New System.Drawing.Size(30, 19)
        Me.txbBrightnessBefore.TabIndex = 256
        Me.txbBrightnessBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.nudMosaicPIxel)
        Me.GroupBox1.Controls.Add(Me.rbtnMosaic)
        Me.GroupBox1.Controls.Add(Me.rbtnSimilarColor)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.nudColorCut)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 364)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(216, 74)
        Me.GroupBox1.TabIndex = 202
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "右ドラッグ時"
        Me.GroupBox1.Visible = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(163, 46)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(41, 12)
        Me.Label21.TabIndex = 205
        Me.Label21.Text = "×10px"
        '
        'nudMosaicPIxel
        '
        Me.nudMosaicPIxel.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudMosaicPIxel.Location = New System.Drawing.Point(113, 44)
        Me.nudMosaicPIxel.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMosaicPIxel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMosaicPIxel.Name = "nudMosaicPIxel"
        Me.nudMosaicPIxel.Size = New System.Drawing.Size(44, 19)
        Me.nudMosaicPIxel.TabIndex = 204
        Me.nudMosaicPIxel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMosaicPIxel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbtnMosaic
        '
        Me.rbtnMosaic.AutoSize = True
        Me.rbtnMosaic.Location = New System.Drawing.Point(7, 44)
        Me.rbtnMosaic.Name = "rbtnMosaic"
        Me.rbtnMosaic.Size = New System.Drawing.Size(59, 16)
        Me.rbtnMosaic.TabIndex = 202
        Me.rbtnMosaic.TabStop = True
        Me.rbtnMosaic.Text = "モザイク"
        Me.rbtnMosaic.UseVisualStyleBackColor = True
        '
        'rbtnSimilarColor
        '
        Me.rbtnSimilarColor.AutoSize = True
        Me.rbtnSimilarColor.Location = New System.Drawing.Point(7, 19)
        Me.rbtnSimilarColor.Name = "rbtnSimilarColor"
        Me.rbtnSimilarColor.Size = New System.Drawing.Size(100, 16)
        Me.rbtnSimilarColor.TabIndex = 201
        Me.rbtnSimilarColor.TabStop = True
        Me.rbtnSimilarColor.Text = "類似色切り出し"
        Me.rbtnSimilarColor.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(163, 23)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(17, 12)
        Me.Label20.TabIndex = 199
        Me.Label20.Text = "px"
        '
        'nudColorCut
        '
        Me.nudColorCut.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudColorCut.Location = New System.Drawing.Point(113, 19)
        Me.nudColorCut.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudColorCut.Name = "nudColorCut"
        Me.nudColorCut.Size = New System.Drawing.Size(44, 19)
        Me.nudColorCut.TabIndex = 200
        Me.nudColorCut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudColorCut.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(7, 289)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 12)
        Me.Label19.TabIndex = 198
        Me.Label19.Text = "コントラスト"
        '
        'pbxSourceThumbnail
        '
        Me.pbxSourceThumbnail.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSourceThumbnail.Location = New System.Drawing.Point(8, 81)
        Me.pbxSourceThumbnail.Name = "pbxSourceThumbnail"
        Me.pbxSourceThumbnail.Size = New System.Drawing.Size(216, 163)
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
        'trbContrastBefore
        '
        Me.trbContrastBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbContrastBefore.Location = New System.Drawing.Point(56, 289)
        Me.trbContrastBefore.Maximum = 100
        Me.trbContrastBefore.Minimum = -100
        Me.trbContrastBefore.Name = "trbContrastBefore"
        Me.trbContrastBefore.Size = New System.Drawing.Size(132, 45)
        Me.trbContrastBefore.TabIndex = 196
        Me.trbContrastBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContrastBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'txbContrast
        '
        Me.txbContrast.Location = New System.Drawing.Point(190, 289)
        Me.txbContrast.Name = "txbContrast"
        Me.txbContrast.ReadOnly = True
        Me.txbContrast.Size = New System.Drawing.Size(30, 19)
        Me.txbContrast.TabIndex = 197
        Me.txbContrast.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'trbBrightnessBefore
        '
        Me.trbBrightnessBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbBrightnessBefore.Location = New System.Drawing.Point(56, 260)
        Me.trbBrightnessBefore.Maximum = 255
        Me.trbBrightnessBefore.Minimum = -255
        Me.trbBrightnessBefore.Name = "trbBrightnessBefore"
        Me.trbBrightnessBefore.Size = New System.Drawing.Size(132, 45)
        Me.trbBrightnessBefore.TabIndex = 255
        Me.trbBrightnessBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbBrightnessBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'tbpAny
        '
        Me.tbpAny.Controls.Add(Me.pbxProfileUpdate)
        Me.tbpAny.Controls.Add(Me.btnSrcImgTrimingByTopLayerColor)
        Me.tbpAny.Controls.Add(Me.ckbxCombineLayer)
        Me.tbpAny.Controls.Add(Me.Label16)
        Me.tbpAny.Controls.Add(Me.btnTopLayerColorTransparent)
        Me.tbpAny.Controls.Add(Me.btnInitValue)
        Me.tbpAny.Controls.Add(Me.Label17)
        Me.tbpAny.Controls.Add(Me.btnSetColorInit)
        Me.tbpAny.Controls.Add(Me.pbxColorInit)
        Me.tbpAny.Controls.Add(Me.Label11)
        Me.tbpAny.Controls.Add(Me.txbLayerThreshholdValue4)
        Me.tbpAny.Controls.Add(Me.txbLayerThreshholdValue3)
        Me.tbpAny.Controls.Add(Me.txbLayerThreshholdValue2)
        Me.tbpAny.Controls.Add(Me.txbLayerThreshholdValue1)
        Me.tbpAny.Controls.Add(Me.txbLayerThreshholdValue0)
        Me.tbpAny.Controls.Add(Me.pbxProfileReload)
        Me.tbpAny.Controls.Add(Me.nudColorNumber)
        Me.tbpAny.Controls.Add(Me.btnAnyColorAutoSet)
        Me.tbpAny.Controls.Add(Me.Label6)
        Me.tbpAny.Controls.Add(Me.Label8)
        Me.tbpAny.Controls.Add(Me.nudThresholdWidth)
        Me.tbpAny.Controls.Add(Me.Label5)
        Me.tbpAny.Controls.Add(Me.pbxColorDirect)
        Me.tbpAny.Controls.Add(Me.trbLayerThreshold4)
        Me.tbpAny.Controls.Add(Me.pbxLayerColor3)
        Me.tbpAny.Controls.Add(Me.pbxLayerColor0)
        Me.tbpAny.Controls.Add(Me.pbxLayerColor1)
        Me.tbpAny.Controls.Add(Me.pbxLayerColor2)
        Me.tbpAny.Controls.Add(Me.pbxLayerColor4)
        Me.tbpAny.Controls.Add(Me.trbLayerThreshold3)
        Me.tbpAny.Controls.Add(Me.trbLayerThreshold2)
        Me.tbpAny.Controls.Add(Me.Label3)
        Me.tbpAny.Controls.Add(Me.cbxProfile)
        Me.tbpAny.Controls.Add(Me.trbLayerThreshold1)
        Me.tbpAny.Controls.Add(Me.pbxProfileRemove)
        Me.tbpAny.Controls.Add(Me.pbxProfileAdd)
        Me.tbpAny.Controls.Add(Me.Label7)
        Me.tbpAny.Controls.Add(Me.trbLayerThreshold0)
        Me.tbpAny.Location = New System.Drawing.Point(4, 22)
        Me.tbpAny.Name = "tbpAny"
        Me.tbpAny.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAny.Size = New System.Drawing.Size(230, 474)
        Me.tbpAny.TabIndex = 1
        Me.tbpAny.Text = "複数レイヤー"
        Me.tbpAny.UseVisualStyleBackColor = True
        '
        'pbxProfileUpdate
        '
        Me.pbxProfileUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileUpdate.Image = CType(resources.GetObject("pbxProfileUpdate.Image"), System.Drawing.Image)
        Me.pbxProfileUpdate.Location = New System.Drawing.Point(136, 39)
        Me.pbxProfileUpdate.Name = "pbxProfileUpdate"
        Me.pbxProfileUpdate.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileUpdate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileUpdate.TabIndex = 206
        Me.pbxProfileUpdate.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileUpdate, "選択されているプロファイルを上書きします。")
        '
        'btnSrcImgTrimingByTopLayerColor
        '
        Me.btnSrcImgTrimingByTopLayerColor.Location = New System.Drawing.Point(177, 439)
        Me.btnSrcImgTrimingByTopLayerColor.Name = "btnSrcImgTrimingByTopLayerColor"
        Me.btnSrcImgTrimingByTopLayerColor.Size = New System.Drawing.Size(40, 23)
        Me.btnSrcImgTrimingByTopLayerColor.TabIndex = 205
        Me.btnSrcImgTrimingByTopLayerColor.Text = "挿入"
        Me.btnSrcImgTrimingByTopLayerColor.UseVisualStyleBackColor = True
        '
        'ckbxCombineLayer
        '
        Me.ckbxCombineLayer.AutoSize = True
        Me.ckbxCombineLayer.Location = New System.Drawing.Point(9, 361)
        Me.ckbxCombineLayer.Name = "ckbxCombineLayer"
        Me.ckbxCombineLayer.Size = New System.Drawing.Size(104, 16)
        Me.ckbxCombineLayer.TabIndex = 6
        Me.ckbxCombineLayer.Text = "1画像として挿入"
        Me.ToolTip1.SetToolTip(Me.ckbxCombineLayer, "チェックすると全てのレイヤーを結合し、1枚の画像として挿入します。フリー版では「レイヤー別に挿入」はできません。")
        Me.ckbxCombineLayer.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(7, 439)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(164, 32)
        Me.Label16.TabIndex = 204
        Me.Label16.Text = "最前面レイヤー色をゴミとして元画像から除去し、スライドに挿入"
        '
        'btnTopLayerColorTransparent
        '
        Me.btnTopLayerColorTransparent.Location = New System.Drawing.Point(176, 404)
        Me.btnTopLayerColorTransparent.Name = "btnTopLayerColorTransparent"
        Me.btnTopLayerColorTransparent.Size = New System.Drawing.Size(40, 23)
        Me.btnTopLayerColorTransparent.TabIndex = 203
        Me.btnTopLayerColorTransparent.Text = "挿入"
        Me.btnTopLayerColorTransparent.UseVisualStyleBackColor = True
        '
        'btnInitValue
        '
        Me.btnInitValue.Location = New System.Drawing.Point(147, 107)
        Me.btnInitValue.Name = "btnInitValue"
        Me.btnInitValue.Size = New System.Drawing.Size(75, 23)
        Me.btnInitValue.TabIndex = 199
        Me.btnInitValue.Text = "初期値"
        Me.ToolTip1.SetToolTip(Me.btnInitValue, "基本色・使用色数・色幅から各レイヤーの色を設定します。")
        Me.btnInitValue.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(7, 404)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(163, 39)
        Me.Label17.TabIndex = 200
        Me.Label17.Text = "最前面レイヤー色をゴミとして全レイヤーから除去し、スライドに挿入"
        '
        'btnSetColorInit
        '
        Me.btnSetColorInit.Image = CType(resources.GetObject("btnSetColorInit.Image"), System.Drawing.Image)
        Me.btnSetColorInit.Location = New System.Drawing.Point(101, 78)
        Me.btnSetColorInit.Name = "btnSetColorInit"
        Me.btnSetColorInit.Size = New System.Drawing.Size(31, 23)
        Me.btnSetColorInit.TabIndex = 198
        Me.btnSetColorInit.UseVisualStyleBackColor = True
        '
        'pbxColorInit
        '
        Me.pbxColorInit.BackColor = System.Drawing.Color.Black
        Me.pbxColorInit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorInit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorInit.Location = New System.Drawing.Point(204, 79)
        Me.pbxColorInit.Name = "pbxColorInit"
        Me.pbxColorInit.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorInit.TabIndex = 197
        Me.pbxColorInit.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(157, 83)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(41, 12)
        Me.Label11.TabIndex = 196
        Me.Label11.Text = "初期色"
        '
        'txbLayerThreshholdValue4
        '
        Me.txbLayerThreshholdValue4.Location = New System.Drawing.Point(176, 321)
        Me.txbLayerThreshholdValue4.Name = "txbLayerThreshholdValue4"
        Me.txbLayerThreshholdValue4.ReadOnly = True
        Me.txbLayerThreshholdValue4.Size = New System.Drawing.Size(40, 19)
        Me.txbLayerThreshholdValue4.TabIndex = 194
        Me.txbLayerThreshholdValue4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbLayerThreshholdValue3
        '
        Me.txbLayerThreshholdValue3.Location = New System.Drawing.Point(176, 288)
        Me.txbLayerThreshholdValue3.Name = "txbLayerThreshholdValue3"
        Me.txbLayerThreshholdValue3.ReadOnly = True
        Me.txbLayerThreshholdValue3.Size = New System.Drawing.Size(40, 19)
        Me.txbLayerThreshholdValue3.TabIndex = 193
        Me.txbLayerThreshholdValue3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbLayerThreshholdValue2
        '
        Me.txbLayerThreshholdValue2.Location = New System.Drawing.Point(176, 258)
        Me.txbLayerThreshholdValue2.Name = "txbLayerThreshholdValue2"
        Me.txbLayerThreshholdValue2.ReadOnly = True
        Me.txbLayerThreshholdValue2.Size = New System.Drawing.Size(40, 19)
        Me.txbLayerThreshholdValue2.TabIndex = 192
        Me.txbLayerThreshholdValue2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbLayerThreshholdValue1
        '
        Me.txbLayerThreshholdValue1.Location = New System.Drawing.Point(176, 227)
        Me.txbLayerThreshholdValue1.Name = "txbLayerThreshholdValue1"
        Me.txbLayerThreshholdValue1.ReadOnly = True
        Me.txbLayerThreshholdValue1.Size = New System.Drawing.Size(40, 19)
        Me.txbLayerThreshholdValue1.TabIndex = 191
        Me.txbLayerThreshholdValue1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbLayerThreshholdValue0
        '
        Me.txbLayerThreshholdValue0.Location = New System.Drawing.Point(176, 194)
        Me.txbLayerThreshholdValue0.Name = "txbLayerThreshholdValue0"
        Me.txbLayerThreshholdValue0.ReadOnly = True
        Me.txbLayerThreshholdValue0.Size = New System.Drawing.Size(40, 19)
        Me.txbLayerThreshholdValue0.TabIndex = 190
        Me.txbLayerThreshholdValue0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pbxProfileReload
        '
        Me.pbxProfileReload.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileReload.Image = CType(resources.GetObject("pbxProfileReload.Image"), System.Drawing.Image)
        Me.pbxProfileReload.Location = New System.Drawing.Point(84, 39)
        Me.pbxProfileReload.Name = "pbxProfileReload"
        Me.pbxProfileReload.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileReload.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileReload.TabIndex = 187
        Me.pbxProfileReload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileReload, "現在のプロファイルをリロードします。")
        '
        'nudColorNumber
        '
        Me.nudColorNumber.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudColorNumber.Location = New System.Drawing.Point(41, 110)
        Me.nudColorNumber.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudColorNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudColorNumber.Name = "nudColorNumber"
        Me.nudColorNumber.Size = New System.Drawing.Size(44, 19)
        Me.nudColorNumber.TabIndex = 185
        Me.nudColorNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudColorNumber.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'btnAnyColorAutoSet
        '
        Me.btnAnyColorAutoSet.Location = New System.Drawing.Point(147, 132)
        Me.btnAnyColorAutoSet.Name = "btnAnyColorAutoSet"
        Me.btnAnyColorAutoSet.Size = New System.Drawing.Size(75, 23)
        Me.btnAnyColorAutoSet.TabIndex = 182
        Me.btnAnyColorAutoSet.Text = "色自動設定"
        Me.ToolTip1.SetToolTip(Me.btnAnyColorAutoSet, "基本色・使用色数・色幅から各レイヤーの色を設定します。")
        Me.btnAnyColorAutoSet.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 137)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 12)
        Me.Label6.TabIndex = 145
        Me.Label6.Text = "色幅"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 112)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 186
        Me.Label8.Text = "色数"
        '
        'nudThresholdWidth
        '
        Me.nudThresholdWidth.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudThresholdWidth.Location = New System.Drawing.Point(41, 135)
        Me.nudThresholdWidth.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudThresholdWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudThresholdWidth.Name = "nudThresholdWidth"
        Me.nudThresholdWidth.Size = New System.Drawing.Size(44, 19)
        Me.nudThresholdWidth.TabIndex = 137
        Me.nudThresholdWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudThresholdWidth.Value = New Decimal(New Integer() {64, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 12)
        Me.Label5.TabIndex = 184
        Me.Label5.Text = "基本色"
        '
        'pbxColorDirect
        '
        Me.pbxColorDirect.BackColor = System.Drawing.Color.Black
        Me.pbxColorDirect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorDirect.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorDirect.Location = New System.Drawing.Point(53, 79)
        Me.pbxColorDirect.Name = "pbxColorDirect"
        Me.pbxColorDirect.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorDirect.TabIndex = 183
        Me.pbxColorDirect.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorDirect, "左クリックで選択パレット色、右クリックで色選択")
        '
        'trbLayerThreshold4
        '
        Me.trbLayerThreshold4.BackColor = System.Drawing.SystemColors.Window
        Me.trbLayerThreshold4.LargeChange = 1
        Me.trbLayerThreshold4.Location = New System.Drawing.Point(34, 321)
        Me.trbLayerThreshold4.Maximum = 255
        Me.trbLayerThreshold4.Name = "trbLayerThreshold4"
        Me.trbLayerThreshold4.Size = New System.Drawing.Size(137, 45)
        Me.trbLayerThreshold4.TabIndex = 181
        Me.trbLayerThreshold4.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbLayerThreshold4, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'pbxLayerColor3
        '
        Me.pbxLayerColor3.BackColor = System.Drawing.Color.Black
        Me.pbxLayerColor3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLayerColor3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerColor3.Location = New System.Drawing.Point(8, 287)
        Me.pbxLayerColor3.Name = "pbxLayerColor3"
        Me.pbxLayerColor3.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerColor3.TabIndex = 178
        Me.pbxLayerColor3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerColor3, "左クリックで選択パレット色、右クリックで色選択")
        '
        'pbxLayerColor0
        '
        Me.pbxLayerColor0.BackColor = System.Drawing.Color.Black
        Me.pbxLayerColor0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLayerColor0.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerColor0.Location = New System.Drawing.Point(8, 194)
        Me.pbxLayerColor0.Name = "pbxLayerColor0"
        Me.pbxLayerColor0.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerColor0.TabIndex = 175
        Me.pbxLayerColor0.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerColor0, "左クリックで選択パレット色、右クリックで色選択")
        '
        'pbxLayerColor1
        '
        Me.pbxLayerColor1.BackColor = System.Drawing.Color.Black
        Me.pbxLayerColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLayerColor1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerColor1.Location = New System.Drawing.Point(8, 226)
        Me.pbxLayerColor1.Name = "pbxLayerColor1"
        Me.pbxLayerColor1.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerColor1.TabIndex = 176
        Me.pbxLayerColor1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerColor1, "左クリックで選択パレット色、右クリックで色選択")
        '
        'pbxLayerColor2
        '
        Me.pbxLayerColor2.BackColor = System.Drawing.Color.Black
        Me.pbxLayerColor2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLayerColor2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerColor2.Location = New System.Drawing.Point(8, 257)
        Me.pbxLayerColor2.Name = "pbxLayerColor2"
        Me.pbxLayerColor2.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerColor2.TabIndex = 177
        Me.pbxLayerColor2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerColor2, "左クリックで選択パレット色、右クリックで色選択")
        '
        'pbxLayerColor4
        '
        Me.pbxLayerColor4.BackColor = System.Drawing.Color.Black
        Me.pbxLayerColor4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxLayerColor4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerColor4.Location = New System.Drawing.Point(8, 320)
        Me.pbxLayerColor4.Name = "pbxLayerColor4"
        Me.pbxLayerColor4.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerColor4.TabIndex = 179
        Me.pbxLayerColor4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerColor4, "左クリックで選択パレット色、右クリックで色選択")
        '
        'trbLayerThreshold3
        '
        Me.trbLayerThreshold3.BackColor = System.Drawing.SystemColors.Window
        Me.trbLayerThreshold3.LargeChange = 1
        Me.trbLayerThreshold3.Location = New System.Drawing.Point(33, 288)
        Me.trbLayerThreshold3.Maximum = 255
        Me.trbLayerThreshold3.Name = "trbLayerThreshold3"
        Me.trbLayerThreshold3.Size = New System.Drawing.Size(137, 45)
        Me.trbLayerThreshold3.TabIndex = 167
        Me.trbLayerThreshold3.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbLayerThreshold3, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'trbLayerThreshold2
        '
        Me.trbLayerThreshold2.BackColor = System.Drawing.SystemColors.Window
        Me.trbLayerThreshold2.LargeChange = 1
        Me.trbLayerThreshold2.Location = New System.Drawing.Point(33, 257)
        Me.trbLayerThreshold2.Maximum = 255
        Me.trbLayerThreshold2.Name = "trbLayerThreshold2"
        Me.trbLayerThreshold2.Size = New System.Drawing.Size(137, 45)
        Me.trbLayerThreshold2.TabIndex = 166
        Me.trbLayerThreshold2.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbLayerThreshold2, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 12)
        Me.Label3.TabIndex = 147
        Me.Label3.Text = "プロファイル"
        '
        'cbxProfile
        '
        Me.cbxProfile.FormattingEnabled = True
        Me.cbxProfile.Location = New System.Drawing.Point(84, 13)
        Me.cbxProfile.Name = "cbxProfile"
        Me.cbxProfile.Size = New System.Drawing.Size(121, 20)
        Me.cbxProfile.TabIndex = 146
        '
        'trbLayerThreshold1
        '
        Me.trbLayerThreshold1.BackColor = System.Drawing.SystemColors.Window
        Me.trbLayerThreshold1.LargeChange = 1
        Me.trbLayerThreshold1.Location = New System.Drawing.Point(33, 226)
        Me.trbLayerThreshold1.Maximum = 255
        Me.trbLayerThreshold1.Name = "trbLayerThreshold1"
        Me.trbLayerThreshold1.Size = New System.Drawing.Size(137, 45)
        Me.trbLayerThreshold1.TabIndex = 165
        Me.trbLayerThreshold1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbLayerThreshold1, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'pbxProfileRemove
        '
        Me.pbxProfileRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileRemove.Image = CType(resources.GetObject("pbxProfileRemove.Image"), System.Drawing.Image)
        Me.pbxProfileRemove.Location = New System.Drawing.Point(162, 39)
        Me.pbxProfileRemove.Name = "pbxProfileRemove"
        Me.pbxProfileRemove.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileRemove.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileRemove.TabIndex = 163
        Me.pbxProfileRemove.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileRemove, "選択されているプロファイルを削除します。")
        '
        'pbxProfileAdd
        '
        Me.pbxProfileAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileAdd.Image = CType(resources.GetObject("pbxProfileAdd.Image"), System.Drawing.Image)
        Me.pbxProfileAdd.Location = New System.Drawing.Point(110, 39)
        Me.pbxProfileAdd.Name = "pbxProfileAdd"
        Me.pbxProfileAdd.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileAdd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileAdd.TabIndex = 162
        Me.pbxProfileAdd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileAdd, "プロファイルを追加します。プロファイル名を入力してから押します。")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 163)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 12)
        Me.Label7.TabIndex = 164
        Me.Label7.Text = "しきい値"
        '
        'trbLayerThreshold0
        '
        Me.trbLayerThreshold0.BackColor = System.Drawing.SystemColors.Window
        Me.trbLayerThreshold0.LargeChange = 1
        Me.trbLayerThreshold0.Location = New System.Drawing.Point(33, 194)
        Me.trbLayerThreshold0.Maximum = 255
        Me.trbLayerThreshold0.Name = "trbLayerThreshold0"
        Me.trbLayerThreshold0.Size = New System.Drawing.Size(137, 45)
        Me.trbLayerThreshold0.TabIndex = 180
        Me.trbLayerThreshold0.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbLayerThreshold0, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'tbpSingle
        '
        Me.tbpSingle.Controls.Add(Me.Label9)
        Me.tbpSingle.Controls.Add(Me.pbxCutOutSource)
        Me.tbpSingle.Controls.Add(Me.pbxTemplateImageSet)
        Me.tbpSingle.Controls.Add(Me.ckbxColorReverse)
        Me.tbpSingle.Controls.Add(Me.Label10)
        Me.tbpSingle.Controls.Add(Me.Label4)
        Me.tbpSingle.Controls.Add(Me.pbxColorPaintSingle)
        Me.tbpSingle.Controls.Add(Me.ckbxTransparent)
        Me.tbpSingle.Controls.Add(Me.pbxSingleTransparentColor)
        Me.tbpSingle.Controls.Add(Me.trbThresholdSingle)
        Me.tbpSingle.Controls.Add(Me.Label2)
        Me.tbpSingle.Controls.Add(Me.txbThresholdSingle)
        Me.tbpSingle.Location = New System.Drawing.Point(4, 22)
        Me.tbpSingle.Name = "tbpSingle"
        Me.tbpSingle.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpSingle.Size = New System.Drawing.Size(230, 474)
        Me.tbpSingle.TabIndex = 2
        Me.tbpSingle.Text = "単一レイヤー"
        Me.tbpSingle.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 220)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(99, 12)
        Me.Label9.TabIndex = 214
        Me.Label9.Text = "テンプレートトリミング"
        '
        'pbxCutOutSource
        '
        Me.pbxCutOutSource.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCutOutSource.Image = CType(resources.GetObject("pbxCutOutSource.Image"), System.Drawing.Image)
        Me.pbxCutOutSource.Location = New System.Drawing.Point(10, 239)
        Me.pbxCutOutSource.Name = "pbxCutOutSource"
        Me.pbxCutOutSource.Size = New System.Drawing.Size(20, 20)
        Me.pbxCutOutSource.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxCutOutSource.TabIndex = 213
        Me.pbxCutOutSource.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxCutOutSource, "元画像を加工画像の塗りつぶし色で切出します。")
        '
        'pbxTemplateImageSet
        '
        Me.pbxTemplateImageSet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxTemplateImageSet.Image = CType(resources.GetObject("pbxTemplateImageSet.Image"), System.Drawing.Image)
        Me.pbxTemplateImageSet.Location = New System.Drawing.Point(36, 239)
        Me.pbxTemplateImageSet.Name = "pbxTemplateImageSet"
        Me.pbxTemplateImageSet.Size = New System.Drawing.Size(20, 20)
        Me.pbxTemplateImageSet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxTemplateImageSet.TabIndex = 212
        Me.pbxTemplateImageSet.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxTemplateImageSet, "起動時に指定したテンプレート画像を表示します。")
        '
        'ckbxColorReverse
        '
        Me.ckbxColorReverse.AutoSize = True
        Me.ckbxColorReverse.Location = New System.Drawing.Point(10, 150)
        Me.ckbxColorReverse.Name = "ckbxColorReverse"
        Me.ckbxColorReverse.Size = New System.Drawing.Size(89, 16)
        Me.ckbxColorReverse.TabIndex = 151
        Me.ckbxColorReverse.Text = "白と黒を反転"
        Me.ckbxColorReverse.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 43)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 12)
        Me.Label10.TabIndex = 149
        Me.Label10.Text = "塗りつぶし色"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "背景色"
        '
        'pbxColorPaintSingle
        '
        Me.pbxColorPaintSingle.BackColor = System.Drawing.Color.Black
        Me.pbxColorPaintSingle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorPaintSingle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorPaintSingle.Location = New System.Drawing.Point(85, 38)
        Me.pbxColorPaintSingle.Name = "pbxColorPaintSingle"
        Me.pbxColorPaintSingle.Size = New System.Drawing.Size(40, 20)
        Me.pbxColorPaintSingle.TabIndex = 26
        Me.pbxColorPaintSingle.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorPaintSingle, "起動時に2番目以降に選択された図形色。右クリックで色選択。左クリックで塗りつぶし。")
        '
        'ckbxTransparent
        '
        Me.ckbxTransparent.AutoSize = True
        Me.ckbxTransparent.Location = New System.Drawing.Point(10, 183)
        Me.ckbxTransparent.Name = "ckbxTransparent"
        Me.ckbxTransparent.Size = New System.Drawing.Size(166, 16)
        Me.ckbxTransparent.TabIndex = 36
        Me.ckbxTransparent.Text = "挿入時に背景色を透過にする"
        Me.ckbxTransparent.UseVisualStyleBackColor = True
        '
        'pbxSingleTransparentColor
        '
        Me.pbxSingleTransparentColor.BackColor = System.Drawing.Color.White
        Me.pbxSingleTransparentColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxSingleTransparentColor.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxSingleTransparentColor.Location = New System.Drawing.Point(85, 8)
        Me.pbxSingleTransparentColor.Name = "pbxSingleTransparentColor"
        Me.pbxSingleTransparentColor.Size = New System.Drawing.Size(40, 20)
        Me.pbxSingleTransparentColor.TabIndex = 37
        Me.pbxSingleTransparentColor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxSingleTransparentColor, "右クリックで色選択。")
        '
        'trbThresholdSingle
        '
        Me.trbThresholdSingle.BackColor = System.Drawing.SystemColors.Window
        Me.trbThresholdSingle.Location = New System.Drawing.Point(8, 94)
        Me.trbThresholdSingle.Maximum = 255
        Me.trbThresholdSingle.Name = "trbThresholdSingle"
        Me.trbThresholdSingle.Size = New System.Drawing.Size(161, 45)
        Me.trbThresholdSingle.TabIndex = 0
        Me.trbThresholdSingle.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbThresholdSingle, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "しきい値（2値画像を変更）"
        '
        'txbThresholdSingle
        '
        Me.txbThresholdSingle.Location = New System.Drawing.Point(175, 94)
        Me.txbThresholdSingle.Name = "txbThresholdSingle"
        Me.txbThresholdSingle.ReadOnly = True
        Me.txbThresholdSingle.Size = New System.Drawing.Size(40, 19)
        Me.txbThresholdSingle.TabIndex = 148
        Me.txbThresholdSingle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'tbpTool
        '
        Me.tbpTool.Controls.Add(Me.tbcColorPalette)
        Me.tbpTool.Controls.Add(Me.Label18)
        Me.tbpTool.Controls.Add(Me.btnColorReplace)
        Me.tbpTool.Controls.Add(Me.pbxColorReplaceDest)
        Me.tbpTool.Controls.Add(Me.pbxColorReplaceSrc)
        Me.tbpTool.Location = New System.Drawing.Point(4, 22)
        Me.tbpTool.Name = "tbpTool"
        Me.tbpTool.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpTool.Size = New System.Drawing.Size(230, 474)
        Me.tbpTool.TabIndex = 3
        Me.tbpTool.Text = "ツール"
        Me.tbpTool.UseVisualStyleBackColor = True
        '
        'tbcColorPalette
        '
        Me.tbcColorPalette.Controls.Add(Me.tpColor)
        Me.tbcColorPalette.Controls.Add(Me.tpClassicColor)
        Me.tbcColorPalette.Location = New System.Drawing.Point(6, 6)
        Me.tbcColorPalette.Name = "tbcColorPalette"
        Me.tbcColorPalette.SelectedIndex = 0
        Me.tbcColorPalette.Size = New System.Drawing.Size(196, 142)
        Me.tbcColorPalette.TabIndex = 209
        '
        'tpColor
        '
        Me.tpColor.Location = New System.Drawing.Point(4, 22)
        Me.tpColor.Name = "tpColor"
        Me.tpColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpColor.Size = New System.Drawing.Size(188, 116)
        Me.tpColor.TabIndex = 0
        Me.tpColor.Text = "標準"
        Me.tpColor.UseVisualStyleBackColor = True
        '
        'tpClassicColor
        '
        Me.tpClassicColor.Location = New System.Drawing.Point(4, 22)
        Me.tpClassicColor.Name = "tpClassicColor"
        Me.tpClassicColor.Padding = New System.Windows.Forms.Padding(3)
        Me.tpClassicColor.Size = New System.Drawing.Size(188, 116)
        Me.tpClassicColor.TabIndex = 1
        Me.tpClassicColor.Text = "クラッシック"
        Me.tpClassicColor.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 179)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(77, 12)
        Me.Label18.TabIndex = 205
        Me.Label18.Text = "元画像色置換"
        '
        'btnColorReplace
        '
        Me.btnColorReplace.Image = CType(resources.GetObject("btnColorReplace.Image"), System.Drawing.Image)
        Me.btnColorReplace.Location = New System.Drawing.Point(117, 172)
        Me.btnColorReplace.Name = "btnColorReplace"
        Me.btnColorReplace.Size = New System.Drawing.Size(31, 23)
        Me.btnColorReplace.TabIndex = 208
        Me.btnColorReplace.UseVisualStyleBackColor = True
        '
        'pbxColorReplaceDest
        '
        Me.pbxColorReplaceDest.BackColor = System.Drawing.Color.White
        Me.pbxColorReplaceDest.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorReplaceDest.Location = New System.Drawing.Point(154, 173)
        Me.pbxColorReplaceDest.Name = "pbxColorReplaceDest"
        Me.pbxColorReplaceDest.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorReplaceDest.TabIndex = 207
        Me.pbxColorReplaceDest.TabStop = False
        '
        'pbxColorReplaceSrc
        '
        Me.pbxColorReplaceSrc.BackColor = System.Drawing.Color.Black
        Me.pbxColorReplaceSrc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxColorReplaceSrc.Location = New System.Drawing.Point(91, 173)
        Me.pbxColorReplaceSrc.Name = "pbxColorReplaceSrc"
        Me.pbxColorReplaceSrc.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorReplaceSrc.TabIndex = 204
        Me.pbxColorReplaceSrc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorReplaceSrc, "右クリックして、色自動設定する場合の基本色を設定します。")
        '
        'frmImageFilterBinary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 681)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmImageFilterBinary"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "2色画像フィルター"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.pnlFilted.ResumeLayout(False)
        Me.pnlFilted.PerformLayout()
        CType(Me.pbxBinary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSource.ResumeLayout(False)
        Me.pnlSource.PerformLayout()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCommon.ResumeLayout(False)
        Me.pnlCommon.PerformLayout()
        CType(Me.pbxPreviewWholeImageAny, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBlur, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOperation.ResumeLayout(False)
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageLoadQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcOperation.ResumeLayout(False)
        Me.tbpSource.ResumeLayout(False)
        Me.tbpSource.PerformLayout()
        CType(Me.trbGammerBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudMosaicPIxel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColorCut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAny.ResumeLayout(False)
        Me.tbpAny.PerformLayout()
        CType(Me.pbxProfileUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorInit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileReload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColorNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThresholdWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorDirect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbLayerThreshold4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLayerColor3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLayerColor0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLayerColor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLayerColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxLayerColor4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbLayerThreshold3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbLayerThreshold2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbLayerThreshold1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbLayerThreshold0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpSingle.ResumeLayout(False)
        Me.tbpSingle.PerformLayout()
        CType(Me.pbxCutOutSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxTemplateImageSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorPaintSingle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxSingleTransparentColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbThresholdSingle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpTool.ResumeLayout(False)
        Me.tbpTool.PerformLayout()
        Me.tbcColorPalette.ResumeLayout(False)
        CType(Me.pbxColorReplaceDest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorReplaceSrc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
