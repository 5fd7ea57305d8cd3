Partial Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImageFilterSimilarColor))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnlFilted = New System.Windows.Forms.Panel()
        Me.pbxBinary = New System.Windows.Forms.PictureBox()
        Me.pnlSource = New System.Windows.Forms.Panel()
        Me.pbxSource = New System.Windows.Forms.PictureBox()
        Me.pnlOperation = New System.Windows.Forms.Panel()
        Me.pbxImageSaveQuick = New System.Windows.Forms.PictureBox()
        Me.pbxImageLoadQuick = New System.Windows.Forms.PictureBox()
        Me.pbxImageLoad = New System.Windows.Forms.PictureBox()
        Me.pbxImageSave = New System.Windows.Forms.PictureBox()
        Me.ckbxInsertDisplayImage = New System.Windows.Forms.CheckBox()
        Me.pbxBinaryInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxExit = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.tbcOperation = New System.Windows.Forms.TabControl()
        Me.tbpLayer = New System.Windows.Forms.TabPage()
        Me.pbxLayerRemoveAll = New System.Windows.Forms.PictureBox()
        Me.pbxProjectLoad = New System.Windows.Forms.PictureBox()
        Me.pbxOriginToLayer = New System.Windows.Forms.PictureBox()
        Me.pbxProjectSave = New System.Windows.Forms.PictureBox()
        Me.dgvLayer = New System.Windows.Forms.DataGridView()
        Me.pbxSourceThumbnail = New System.Windows.Forms.PictureBox()
        Me.tbpColorComponent = New System.Windows.Forms.TabPage()
        Me.lblColorNumber = New System.Windows.Forms.Label()
        Me.ckbxCombineAllLayerKeep = New System.Windows.Forms.CheckBox()
        Me.cbxSortOrder = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dgvColorComponent = New System.Windows.Forms.DataGridView()
        Me.tbpAuto01 = New System.Windows.Forms.TabPage()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudTransparencyEmbossLevel = New System.Windows.Forms.NumericUpDown()
        Me.pbxWhiteToBlack = New System.Windows.Forms.PictureBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pbxEmboss = New System.Windows.Forms.PictureBox()
        Me.pbxComplementWhiteH = New System.Windows.Forms.PictureBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nudBandTransparency = New System.Windows.Forms.NumericUpDown()
        Me.nudTransparencyEmbossTransparency = New System.Windows.Forms.NumericUpDown()
        Me.pbxFilxDot = New System.Windows.Forms.PictureBox()
        Me.nudBandColorNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pbxColorSimple = New System.Windows.Forms.PictureBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.pbxProfileUpdate = New System.Windows.Forms.PictureBox()
        Me.cbxProfile = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pbxProfileRemove = New System.Windows.Forms.PictureBox()
        Me.ckbxLayerSingleGeneral = New System.Windows.Forms.CheckBox()
        Me.nudThresholdArea = New System.Windows.Forms.NumericUpDown()
        Me.pbxProfileAdd = New System.Windows.Forms.PictureBox()
        Me.nudColorUseNumber = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pbxAutoStop = New System.Windows.Forms.PictureBox()
        Me.nudThresholdBlack = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pbxAutoStart = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbpAuto02 = New System.Windows.Forms.TabPage()
        Me.lblSketchKind = New System.Windows.Forms.Label()
        Me.txbSketchKindNotice = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbtnDistinctiveColorGrayscale = New System.Windows.Forms.RadioButton()
        Me.rbtnDistinctiveColorColor = New System.Windows.Forms.RadioButton()
        Me.txbGammerAfter = New System.Windows.Forms.TextBox()
        Me.trbGammerAfter = New System.Windows.Forms.TrackBar()
        Me.txbBrightnessAfter = New System.Windows.Forms.TextBox()
        Me.txbContrastAfer = New System.Windows.Forms.TextBox()
        Me.trbContrastAfter = New System.Windows.Forms.TrackBar()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.trbBrightnessAfter = New System.Windows.Forms.TrackBar()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gpbxMountSource = New System.Windows.Forms.GroupBox()
        Me.rbtnMountImageAlt = New System.Windows.Forms.RadioButton()
        Me.rbtnMountImageSrc = New System.Windows.Forms.RadioButton()
        Me.gpbxContourSource = New System.Windows.Forms.GroupBox()
        Me.rbtnContourSourceAlt = New System.Windows.Forms.RadioButton()
        Me.rbtnContourSourceSrc = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txbContourReduceColor = New System.Windows.Forms.TextBox()
        Me.trbContourReduceColorAfter = New System.Windows.Forms.TrackBar()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txbContourTransparencyAfter = New System.Windows.Forms.TextBox()
        Me.trbContourTransparencyAfter = New System.Windows.Forms.TrackBar()
        Me.txbContourBinaryThresholdAfter = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.trbContourBinaryThresholdAfter = New System.Windows.Forms.TrackBar()
        Me.txbContourAfter = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.trbContourAfter = New System.Windows.Forms.TrackBar()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.nudAnimaShadowBrightness = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.nudAnimaShadowArea = New System.Windows.Forms.NumericUpDown()
        Me.cbxSketchKind = New System.Windows.Forms.ComboBox()
        Me.pbxSketch = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txbGammerBefore = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ckbxAlwaysCombine = New System.Windows.Forms.CheckBox()
        Me.txbContrastBefore = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txbBrightnessBefore = New System.Windows.Forms.TextBox()
        Me.cbxCutOutPattern = New System.Windows.Forms.ComboBox()
        Me.lblProceed = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ckbxPenSameColor = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pbxPreviewWholeImage = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pbxCombine = New System.Windows.Forms.PictureBox()
        Me.nudPenSize = New System.Windows.Forms.NumericUpDown()
        Me.trbBrightnessBefore = New System.Windows.Forms.TrackBar()
        Me.trbContrastBefore = New System.Windows.Forms.TrackBar()
        Me.trbGammerBefore = New System.Windows.Forms.TrackBar()
        Me.cmsImageOp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiCombineSelectedLayer = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLayerReDraw = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLayerMerge = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLayerRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgLstPen = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.imglstEtc = New System.Windows.Forms.ImageList(Me.components)
        Me.bgwk00 = New System.ComponentModel.BackgroundWorker()
        Me.tmrContrastBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContrastAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrightnessBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrightnessAfter = New System.Windows.Forms.Timer(Me.components)
        Me.bgwkEmboss = New System.ComponentModel.BackgroundWorker()
        Me.bgwkBand = New System.ComponentModel.BackgroundWorker()
        Me.tmrContourAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContourBinaryThresholdAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContourTransparencyAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGammerBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrGammerAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContourReduceColorAfter = New System.Windows.Forms.Timer(Me.components)
        Me.cmsSketchKind = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.マンガ調人ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindMangaFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindMangaNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindMangaRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindMangaVeryRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.劇画調人ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindGekigaFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindGekigaNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindGekigaRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindGekigaVeryRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.スケッチ調ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindSketchFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindSketchNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindSketchRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindSketchVeryRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindSketchBasic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitVeryRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.似顔絵調人ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitDarkFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitDarkNormal = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitDarkRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindPortraitDarkVeryRough = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindOilPaint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindCrayon = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindColorPencil = New System.Windows.Forms.ToolStripMenuItem()
        Me.塗り絵ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindColoringBookFine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSketchKindColoringBook = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.pnlFilted.SuspendLayout()
        CType(Me.pbxBinary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSource.SuspendLayout()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOperation.SuspendLayout()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageLoadQuick, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbcOperation.SuspendLayout()
        Me.tbpLayer.SuspendLayout()
        CType(Me.pbxLayerRemoveAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProjectLoad, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxOriginToLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProjectSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpColorComponent.SuspendLayout()
        CType(Me.dgvColorComponent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAuto01.SuspendLayout()
        CType(Me.nudTransparencyEmbossLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxWhiteToBlack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxEmboss, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxComplementWhiteH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBandTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTransparencyEmbossTransparency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxFilxDot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBandColorNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxColorSimple, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudThresholdArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxProfileAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudColorUseNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAutoStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudThresholdBlack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAutoStart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAuto02.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trbGammerAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContrastAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBrightnessAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.gpbxMountSource.SuspendLayout()
        Me.gpbxContourSource.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.trbContourReduceColorAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourTransparencyAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourBinaryThresholdAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.nudAnimaShadowBrightness, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudAnimaShadowArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxSketch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.pbxPreviewWholeImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxCombine, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPenSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbGammerBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsImageOp.SuspendLayout()
        Me.cmsSketchKind.SuspendLayout()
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
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlOperation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbcOperation)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(984, 681)
        Me.SplitContainer1.SplitterDistance = 739
        Me.SplitContainer1.TabIndex = 1
        '
        'pnlFilted
        '
        Me.pnlFilted.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.pnlSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        'pnlOperation
        '
        Me.pnlOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlOperation.BackColor = System.Drawing.Color.White
        Me.pnlOperation.Controls.Add(Me.pbxImageSaveQuick)
        Me.pnlOperation.Controls.Add(Me.pbxImageLoadQuick)
        Me.pnlOperation.Controls.Add(Me.pbxImageLoad)
        Me.pnlOperation.Controls.Add(Me.pbxImageSave)
        Me.pnlOperation.Controls.Add(Me.ckbxInsertDisplayImage)
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlideExit)
        Me.pnlOperation.Controls.Add(Me.pbxExit)
        Me.pnlOperation.Controls.Add(Me.pbxBinaryInsertToSlide)
        Me.pnlOperation.Location = New System.Drawing.Point(7, 628)
        Me.pnlOperation.Name = "pnlOperation"
        Me.pnlOperation.Size = New System.Drawing.Size(231, 53)
        Me.pnlOperation.TabIndex = 150
        '
        'pbxImageSaveQuick
        '
        Me.pbxImageSaveQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSaveQuick.Image = CType(resources.GetObject("pbxImageSaveQuick.Image"), System.Drawing.Image)
        Me.pbxImageSaveQuick.Location = New System.Drawing.Point(203, 28)
        Me.pbxImageSaveQuick.Name = "pbxImageSaveQuick"
        Me.pbxImageSaveQuick.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSaveQuick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSaveQuick.TabIndex = 232
        Me.pbxImageSaveQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSaveQuick, "クイック書き出し")
        '
        'pbxImageLoadQuick
        '
        Me.pbxImageLoadQuick.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageLoadQuick.Image = CType(resources.GetObject("pbxImageLoadQuick.Image"), System.Drawing.Image)
        Me.pbxImageLoadQuick.Location = New System.Drawing.Point(177, 28)
        Me.pbxImageLoadQuick.Name = "pbxImageLoadQuick"
        Me.pbxImageLoadQuick.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageLoadQuick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageLoadQuick.TabIndex = 231
        Me.pbxImageLoadQuick.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageLoadQuick, "クイック読み込み")
        '
        'pbxImageLoad
        '
        Me.pbxImageLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageLoad.Image = CType(resources.GetObject("pbxImageLoad.Image"), System.Drawing.Image)
        Me.pbxImageLoad.Location = New System.Drawing.Point(177, 6)
        Me.pbxImageLoad.Name = "pbxImageLoad"
        Me.pbxImageLoad.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageLoad.TabIndex = 230
        Me.pbxImageLoad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageLoad, "画像ファイルを読み込みます。")
        '
        'pbxImageSave
        '
        Me.pbxImageSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxImageSave.Image = CType(resources.GetObject("pbxImageSave.Image"), System.Drawing.Image)
        Me.pbxImageSave.Location = New System.Drawing.Point(203, 6)
        Me.pbxImageSave.Name = "pbxImageSave"
        Me.pbxImageSave.Size = New System.Drawing.Size(20, 20)
        Me.pbxImageSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxImageSave.TabIndex = 229
        Me.pbxImageSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxImageSave, "画像ファイルとして書き出します。")
        '
        'ckbxInsertDisplayImage
        '
        Me.ckbxInsertDisplayImage.AutoSize = True
        Me.ckbxInsertDisplayImage.Location = New System.Drawing.Point(6, 32)
        Me.ckbxInsertDisplayImage.Name = "ckbxInsertDisplayImage"
        Me.ckbxInsertDisplayImage.Size = New System.Drawing.Size(72, 16)
        Me.ckbxInsertDisplayImage.TabIndex = 228
        Me.ckbxInsertDisplayImage.Text = "表示画像"
        Me.ckbxInsertDisplayImage.UseVisualStyleBackColor = True
        '
        'pbxBinaryInsertToSlideExit
        '
        Me.pbxBinaryInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlideExit.Image = CType(resources.GetObject("pbxBinaryInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlideExit.Location = New System.Drawing.Point(58, 6)
        Me.pbxBinaryInsertToSlideExit.Name = "pbxBinaryInsertToSlideExit"
        Me.pbxBinaryInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlideExit.TabIndex = 227
        Me.pbxBinaryInsertToSlideExit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxBinaryInsertToSlideExit, "加工画像をスライドに挿入して閉じる")
        '
        'pbxExit
        '
        Me.pbxExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxExit.Image = CType(resources.GetObject("pbxExit.Image"), System.Drawing.Image)
        Me.pbxExit.Location = New System.Drawing.Point(32, 6)
        Me.pbxExit.Name = "pbxExit"
        Me.pbxExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxExit.TabIndex = 226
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
        Me.pbxBinaryInsertToSlide.TabIndex = 225
        Me.pbxBinaryInsertToSlide.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxBinaryInsertToSlide, "加工画像をスライドに挿入")
        '
        'tbcOperation
        '
        Me.tbcOperation.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbcOperation.Controls.Add(Me.tbpLayer)
        Me.tbcOperation.Controls.Add(Me.tbpColorComponent)
        Me.tbcOperation.Controls.Add(Me.tbpAuto01)
        Me.tbcOperation.Controls.Add(Me.tbpAuto02)
        Me.tbcOperation.Location = New System.Drawing.Point(3, 198)
        Me.tbcOperation.Name = "tbcOperation"
        Me.tbcOperation.SelectedIndex = 0
        Me.tbcOperation.Size = New System.Drawing.Size(238, 430)
        Me.tbcOperation.TabIndex = 2
        '
        'tbpLayer
        '
        Me.tbpLayer.Controls.Add(Me.pbxLayerRemoveAll)
        Me.tbpLayer.Controls.Add(Me.pbxProjectLoad)
        Me.tbpLayer.Controls.Add(Me.pbxOriginToLayer)
        Me.tbpLayer.Controls.Add(Me.pbxProjectSave)
        Me.tbpLayer.Controls.Add(Me.dgvLayer)
        Me.tbpLayer.Controls.Add(Me.pbxSourceThumbnail)
        Me.tbpLayer.Location = New System.Drawing.Point(4, 22)
        Me.tbpLayer.Name = "tbpLayer"
        Me.tbpLayer.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpLayer.Size = New System.Drawing.Size(230, 404)
        Me.tbpLayer.TabIndex = 0
        Me.tbpLayer.Text = "手動"
        Me.tbpLayer.UseVisualStyleBackColor = True
        '
        'pbxLayerRemoveAll
        '
        Me.pbxLayerRemoveAll.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxLayerRemoveAll.Image = CType(resources.GetObject("pbxLayerRemoveAll.Image"), System.Drawing.Image)
        Me.pbxLayerRemoveAll.Location = New System.Drawing.Point(38, 180)
        Me.pbxLayerRemoveAll.Name = "pbxLayerRemoveAll"
        Me.pbxLayerRemoveAll.Size = New System.Drawing.Size(20, 20)
        Me.pbxLayerRemoveAll.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxLayerRemoveAll.TabIndex = 221
        Me.pbxLayerRemoveAll.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxLayerRemoveAll, "表示中の加工画像を全体プレビューする画面が表示されます。")
        '
        'pbxProjectLoad
        '
        Me.pbxProjectLoad.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProjectLoad.Image = CType(resources.GetObject("pbxProjectLoad.Image"), System.Drawing.Image)
        Me.pbxProjectLoad.Location = New System.Drawing.Point(202, 181)
        Me.pbxProjectLoad.Name = "pbxProjectLoad"
        Me.pbxProjectLoad.Size = New System.Drawing.Size(20, 20)
        Me.pbxProjectLoad.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxProjectLoad.TabIndex = 225
        Me.pbxProjectLoad.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProjectLoad, "wpicファイルから原画とレイヤーを復元")
        Me.pbxProjectLoad.Visible = False
        '
        'pbxOriginToLayer
        '
        Me.pbxOriginToLayer.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxOriginToLayer.Image = CType(resources.GetObject("pbxOriginToLayer.Image"), System.Drawing.Image)
        Me.pbxOriginToLayer.Location = New System.Drawing.Point(8, 180)
        Me.pbxOriginToLayer.Name = "pbxOriginToLayer"
        Me.pbxOriginToLayer.Size = New System.Drawing.Size(20, 20)
        Me.pbxOriginToLayer.TabIndex = 209
        Me.pbxOriginToLayer.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxOriginToLayer, "原画をレイヤーに変換して追加します。")
        '
        'pbxProjectSave
        '
        Me.pbxProjectSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProjectSave.Image = CType(resources.GetObject("pbxProjectSave.Image"), System.Drawing.Image)
        Me.pbxProjectSave.Location = New System.Drawing.Point(176, 180)
        Me.pbxProjectSave.Name = "pbxProjectSave"
        Me.pbxProjectSave.Size = New System.Drawing.Size(20, 20)
        Me.pbxProjectSave.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxProjectSave.TabIndex = 224
        Me.pbxProjectSave.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProjectSave, "汎用の原画とレイヤーをwpicファイルとして保存")
        Me.pbxProjectSave.Visible = False
        '
        'dgvLayer
        '
        Me.dgvLayer.AllowUserToAddRows = False
        Me.dgvLayer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLayer.Location = New System.Drawing.Point(3, 206)
        Me.dgvLayer.Name = "dgvLayer"
        Me.dgvLayer.ReadOnly = True
        Me.dgvLayer.RowTemplate.Height = 21
        Me.dgvLayer.Size = New System.Drawing.Size(224, 209)
        Me.dgvLayer.TabIndex = 0
        '
        'pbxSourceThumbnail
        '
        Me.pbxSourceThumbnail.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSourceThumbnail.Location = New System.Drawing.Point(8, 6)
        Me.pbxSourceThumbnail.Name = "pbxSourceThumbnail"
        Me.pbxSourceThumbnail.Size = New System.Drawing.Size(216, 149)
        Me.pbxSourceThumbnail.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxSourceThumbnail.TabIndex = 195
        Me.pbxSourceThumbnail.TabStop = False
        '
        'tbpColorComponent
        '
        Me.tbpColorComponent.Controls.Add(Me.lblColorNumber)
        Me.tbpColorComponent.Controls.Add(Me.ckbxCombineAllLayerKeep)
        Me.tbpColorComponent.Controls.Add(Me.cbxSortOrder)
        Me.tbpColorComponent.Controls.Add(Me.Label1)
        Me.tbpColorComponent.Controls.Add(Me.dgvColorComponent)
        Me.tbpColorComponent.Location = New System.Drawing.Point(4, 22)
        Me.tbpColorComponent.Name = "tbpColorComponent"
        Me.tbpColorComponent.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpColorComponent.Size = New System.Drawing.Size(230, 404)
        Me.tbpColorComponent.TabIndex = 1
        Me.tbpColorComponent.Text = "色構成"
        Me.tbpColorComponent.UseVisualStyleBackColor = True
        '
        'lblColorNumber
        '
        Me.lblColorNumber.Location = New System.Drawing.Point(171, 38)
        Me.lblColorNumber.Name = "lblColorNumber"
        Me.lblColorNumber.Size = New System.Drawing.Size(53, 12)
        Me.lblColorNumber.TabIndex = 240
        Me.lblColorNumber.Text = "色数"
        Me.lblColorNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ckbxCombineAllLayerKeep
        '
        Me.ckbxCombineAllLayerKeep.AutoSize = True
        Me.ckbxCombineAllLayerKeep.Location = New System.Drawing.Point(127, 9)
        Me.ckbxCombineAllLayerKeep.Name = "ckbxCombineAllLayerKeep"
        Me.ckbxCombineAllLayerKeep.Size = New System.Drawing.Size(100, 16)
        Me.ckbxCombineAllLayerKeep.TabIndex = 209
        Me.ckbxCombineAllLayerKeep.Text = "常に全合成する"
        Me.ckbxCombineAllLayerKeep.UseVisualStyleBackColor = True
        '
        'cbxSortOrder
        '
        Me.cbxSortOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSortOrder.FormattingEnabled = True
        Me.cbxSortOrder.Items.AddRange(New Object() {"なし", "赤緑青", "赤青緑", "緑赤青", "緑青赤", "青赤緑", "青緑赤"})
        Me.cbxSortOrder.Location = New System.Drawing.Point(41, 7)
        Me.cbxSortOrder.Name = "cbxSortOrder"
        Me.cbxSortOrder.Size = New System.Drawing.Size(79, 20)
        Me.cbxSortOrder.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 12)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "ソート"
        '
        'dgvColorComponent
        '
        Me.dgvColorComponent.AllowUserToAddRows = False
        Me.dgvColorComponent.AllowUserToDeleteRows = False
        Me.dgvColorComponent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColorComponent.Location = New System.Drawing.Point(3, 54)
        Me.dgvColorComponent.MultiSelect = False
        Me.dgvColorComponent.Name = "dgvColorComponent"
        Me.dgvColorComponent.RowTemplate.Height = 21
        Me.dgvColorComponent.Size = New System.Drawing.Size(224, 358)
        Me.dgvColorComponent.TabIndex = 1
        '
        'tbpAuto01
        '
        Me.tbpAuto01.Controls.Add(Me.Label21)
        Me.tbpAuto01.Controls.Add(Me.Label14)
        Me.tbpAuto01.Controls.Add(Me.Label22)
        Me.tbpAuto01.Controls.Add(Me.Label11)
        Me.tbpAuto01.Controls.Add(Me.nudTransparencyEmbossLevel)
        Me.tbpAuto01.Controls.Add(Me.pbxWhiteToBlack)
        Me.tbpAuto01.Controls.Add(Me.Label16)
        Me.tbpAuto01.Controls.Add(Me.Label20)
        Me.tbpAuto01.Controls.Add(Me.pbxEmboss)
        Me.tbpAuto01.Controls.Add(Me.pbxComplementWhiteH)
        Me.tbpAuto01.Controls.Add(Me.Label17)
        Me.tbpAuto01.Controls.Add(Me.nudBandTransparency)
        Me.tbpAuto01.Controls.Add(Me.nudTransparencyEmbossTransparency)
        Me.tbpAuto01.Controls.Add(Me.pbxFilxDot)
        Me.tbpAuto01.Controls.Add(Me.nudBandColorNumber)
        Me.tbpAuto01.Controls.Add(Me.Label13)
        Me.tbpAuto01.Controls.Add(Me.Label15)
        Me.tbpAuto01.Controls.Add(Me.pbxColorSimple)
        Me.tbpAuto01.Controls.Add(Me.Label18)
        Me.tbpAuto01.Controls.Add(Me.pbxProfileUpdate)
        Me.tbpAuto01.Controls.Add(Me.cbxProfile)
        Me.tbpAuto01.Controls.Add(Me.Label3)
        Me.tbpAuto01.Controls.Add(Me.pbxProfileRemove)
        Me.tbpAuto01.Controls.Add(Me.ckbxLayerSingleGeneral)
        Me.tbpAuto01.Controls.Add(Me.nudThresholdArea)
        Me.tbpAuto01.Controls.Add(Me.pbxProfileAdd)
        Me.tbpAuto01.Controls.Add(Me.nudColorUseNumber)
        Me.tbpAuto01.Controls.Add(Me.Label4)
        Me.tbpAuto01.Controls.Add(Me.pbxAutoStop)
        Me.tbpAuto01.Controls.Add(Me.nudThresholdBlack)
        Me.tbpAuto01.Controls.Add(Me.Label5)
        Me.tbpAuto01.Controls.Add(Me.pbxAutoStart)
        Me.tbpAuto01.Controls.Add(Me.Label6)
        Me.tbpAuto01.Location = New System.Drawing.Point(4, 22)
        Me.tbpAuto01.Name = "tbpAuto01"
        Me.tbpAuto01.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAuto01.Size = New System.Drawing.Size(230, 404)
        Me.tbpAuto01.TabIndex = 2
        Me.tbpAuto01.Text = "自動1"
        Me.tbpAuto01.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(108, 232)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(17, 12)
        Me.Label21.TabIndex = 271
        Me.Label21.Text = "％"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 266)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(103, 12)
        Me.Label14.TabIndex = 261
        Me.Label14.Text = "浮出(建築物・風景)"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(134, 311)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(11, 12)
        Me.Label22.TabIndex = 272
        Me.Label22.Text = "%"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 358)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 248
        Me.Label11.Text = "作成画像仕上"
        '
        'nudTransparencyEmbossLevel
        '
        Me.nudTransparencyEmbossLevel.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTransparencyEmbossLevel.Location = New System.Drawing.Point(88, 284)
        Me.nudTransparencyEmbossLevel.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudTransparencyEmbossLevel.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTransparencyEmbossLevel.Name = "nudTransparencyEmbossLevel"
        Me.nudTransparencyEmbossLevel.Size = New System.Drawing.Size(40, 19)
        Me.nudTransparencyEmbossLevel.TabIndex = 256
        Me.nudTransparencyEmbossLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTransparencyEmbossLevel.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'pbxWhiteToBlack
        '
        Me.pbxWhiteToBlack.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxWhiteToBlack.Image = CType(resources.GetObject("pbxWhiteToBlack.Image"), System.Drawing.Image)
        Me.pbxWhiteToBlack.Location = New System.Drawing.Point(138, 354)
        Me.pbxWhiteToBlack.Name = "pbxWhiteToBlack"
        Me.pbxWhiteToBlack.Size = New System.Drawing.Size(20, 20)
        Me.pbxWhiteToBlack.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxWhiteToBlack.TabIndex = 252
        Me.pbxWhiteToBlack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxWhiteToBlack, "微小な影を画像要素に付けます。")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(17, 286)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(41, 12)
        Me.Label16.TabIndex = 263
        Me.Label16.Text = "浮出度"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(17, 232)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 12)
        Me.Label20.TabIndex = 270
        Me.Label20.Text = "透明度"
        '
        'pbxEmboss
        '
        Me.pbxEmboss.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxEmboss.Image = CType(resources.GetObject("pbxEmboss.Image"), System.Drawing.Image)
        Me.pbxEmboss.Location = New System.Drawing.Point(156, 303)
        Me.pbxEmboss.Name = "pbxEmboss"
        Me.pbxEmboss.Size = New System.Drawing.Size(20, 20)
        Me.pbxEmboss.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxEmboss.TabIndex = 258
        Me.pbxEmboss.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxEmboss, "画像に凹凸を付けます。透明化した画像を使用しますので、透明度を指定する必要があります。")
        '
        'pbxComplementWhiteH
        '
        Me.pbxComplementWhiteH.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxComplementWhiteH.Image = CType(resources.GetObject("pbxComplementWhiteH.Image"), System.Drawing.Image)
        Me.pbxComplementWhiteH.Location = New System.Drawing.Point(112, 354)
        Me.pbxComplementWhiteH.Name = "pbxComplementWhiteH"
        Me.pbxComplementWhiteH.Size = New System.Drawing.Size(20, 20)
        Me.pbxComplementWhiteH.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxComplementWhiteH.TabIndex = 240
        Me.pbxComplementWhiteH.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxComplementWhiteH, "ポートレート用。顔の色等を平準化します。")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 311)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(53, 12)
        Me.Label17.TabIndex = 265
        Me.Label17.Text = "画像濃度"
        '
        'nudBandTransparency
        '
        Me.nudBandTransparency.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudBandTransparency.Location = New System.Drawing.Point(62, 229)
        Me.nudBandTransparency.Name = "nudBandTransparency"
        Me.nudBandTransparency.Size = New System.Drawing.Size(40, 19)
        Me.nudBandTransparency.TabIndex = 269
        Me.nudBandTransparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudBandTransparency, "0より大きい場合、値の分透明化し、元画像の上に張り付けた画像を作成します。")
        '
        'nudTransparencyEmbossTransparency
        '
        Me.nudTransparencyEmbossTransparency.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudTransparencyEmbossTransparency.Location = New System.Drawing.Point(88, 308)
        Me.nudTransparencyEmbossTransparency.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTransparencyEmbossTransparency.Name = "nudTransparencyEmbossTransparency"
        Me.nudTransparencyEmbossTransparency.Size = New System.Drawing.Size(40, 19)
        Me.nudTransparencyEmbossTransparency.TabIndex = 264
        Me.nudTransparencyEmbossTransparency.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTransparencyEmbossTransparency.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'pbxFilxDot
        '
        Me.pbxFilxDot.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxFilxDot.Image = CType(resources.GetObject("pbxFilxDot.Image"), System.Drawing.Image)
        Me.pbxFilxDot.Location = New System.Drawing.Point(86, 354)
        Me.pbxFilxDot.Name = "pbxFilxDot"
        Me.pbxFilxDot.Size = New System.Drawing.Size(20, 20)
        Me.pbxFilxDot.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxFilxDot.TabIndex = 233
        Me.pbxFilxDot.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxFilxDot, "微細なぼかしを入れる事でゴミを軽減します。")
        '
        'nudBandColorNumber
        '
        Me.nudBandColorNumber.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudBandColorNumber.Location = New System.Drawing.Point(62, 204)
        Me.nudBandColorNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudBandColorNumber.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBandColorNumber.Name = "nudBandColorNumber"
        Me.nudBandColorNumber.Size = New System.Drawing.Size(40, 19)
        Me.nudBandColorNumber.TabIndex = 260
        Me.nudBandColorNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBandColorNumber.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(29, 12)
        Me.Label13.TabIndex = 268
        Me.Label13.Text = "汎用"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 186)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(164, 12)
        Me.Label15.TabIndex = 262
        Me.Label15.Text = "ポートレート(人・単一色物・単純)"
        '
        'pbxColorSimple
        '
        Me.pbxColorSimple.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxColorSimple.Image = CType(resources.GetObject("pbxColorSimple.Image"), System.Drawing.Image)
        Me.pbxColorSimple.Location = New System.Drawing.Point(156, 228)
        Me.pbxColorSimple.Name = "pbxColorSimple"
        Me.pbxColorSimple.Size = New System.Drawing.Size(20, 20)
        Me.pbxColorSimple.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxColorSimple.TabIndex = 259
        Me.pbxColorSimple.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxColorSimple, "微小な影を画像要素に付けます。")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 206)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 266
        Me.Label18.Text = "色数"
        '
        'pbxProfileUpdate
        '
        Me.pbxProfileUpdate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileUpdate.Image = CType(resources.GetObject("pbxProfileUpdate.Image"), System.Drawing.Image)
        Me.pbxProfileUpdate.Location = New System.Drawing.Point(177, 52)
        Me.pbxProfileUpdate.Name = "pbxProfileUpdate"
        Me.pbxProfileUpdate.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileUpdate.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileUpdate.TabIndex = 244
        Me.pbxProfileUpdate.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileUpdate, "選択されているプロファイルを上書きします。")
        '
        'cbxProfile
        '
        Me.cbxProfile.FormattingEnabled = True
        Me.cbxProfile.Location = New System.Drawing.Point(80, 26)
        Me.cbxProfile.Name = "cbxProfile"
        Me.cbxProfile.Size = New System.Drawing.Size(139, 20)
        Me.cbxProfile.TabIndex = 241
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 12)
        Me.Label3.TabIndex = 231
        Me.Label3.Text = "色数"
        '
        'pbxProfileRemove
        '
        Me.pbxProfileRemove.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileRemove.Image = CType(resources.GetObject("pbxProfileRemove.Image"), System.Drawing.Image)
        Me.pbxProfileRemove.Location = New System.Drawing.Point(199, 52)
        Me.pbxProfileRemove.Name = "pbxProfileRemove"
        Me.pbxProfileRemove.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileRemove.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileRemove.TabIndex = 243
        Me.pbxProfileRemove.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileRemove, "選択されているプロファイルを削除します。")
        '
        'ckbxLayerSingleGeneral
        '
        Me.ckbxLayerSingleGeneral.AutoSize = True
        Me.ckbxLayerSingleGeneral.Checked = True
        Me.ckbxLayerSingleGeneral.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbxLayerSingleGeneral.Location = New System.Drawing.Point(20, 151)
        Me.ckbxLayerSingleGeneral.Name = "ckbxLayerSingleGeneral"
        Me.ckbxLayerSingleGeneral.Size = New System.Drawing.Size(86, 16)
        Me.ckbxLayerSingleGeneral.TabIndex = 234
        Me.ckbxLayerSingleGeneral.Text = "単一レイヤー"
        Me.ckbxLayerSingleGeneral.UseVisualStyleBackColor = True
        '
        'nudThresholdArea
        '
        Me.nudThresholdArea.DecimalPlaces = 1
        Me.nudThresholdArea.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudThresholdArea.Location = New System.Drawing.Point(97, 126)
        Me.nudThresholdArea.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudThresholdArea.Name = "nudThresholdArea"
        Me.nudThresholdArea.Size = New System.Drawing.Size(45, 19)
        Me.nudThresholdArea.TabIndex = 236
        Me.nudThresholdArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudThresholdArea, "色当たりの平均面積がこの値を超える場合、色を間引きします。1:平均値、0:使用しない。")
        '
        'pbxProfileAdd
        '
        Me.pbxProfileAdd.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxProfileAdd.Image = CType(resources.GetObject("pbxProfileAdd.Image"), System.Drawing.Image)
        Me.pbxProfileAdd.Location = New System.Drawing.Point(156, 52)
        Me.pbxProfileAdd.Name = "pbxProfileAdd"
        Me.pbxProfileAdd.Size = New System.Drawing.Size(20, 20)
        Me.pbxProfileAdd.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxProfileAdd.TabIndex = 242
        Me.pbxProfileAdd.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxProfileAdd, "プロファイルを追加します。プロファイル名を入力してから押します。")
        '
        'nudColorUseNumber
        '
        Me.nudColorUseNumber.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudColorUseNumber.Location = New System.Drawing.Point(61, 78)
        Me.nudColorUseNumber.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudColorUseNumber.Name = "nudColorUseNumber"
        Me.nudColorUseNumber.Size = New System.Drawing.Size(44, 19)
        Me.nudColorUseNumber.TabIndex = 230
        Me.nudColorUseNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudColorUseNumber, "画像を構成する色数です。最大面積順で使用します。0で全色対象。")
        Me.nudColorUseNumber.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 12)
        Me.Label4.TabIndex = 237
        Me.Label4.Text = "広域色間引き"
        '
        'pbxAutoStop
        '
        Me.pbxAutoStop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAutoStop.Enabled = False
        Me.pbxAutoStop.Image = CType(resources.GetObject("pbxAutoStop.Image"), System.Drawing.Image)
        Me.pbxAutoStop.Location = New System.Drawing.Point(186, 147)
        Me.pbxAutoStop.Name = "pbxAutoStop"
        Me.pbxAutoStop.Size = New System.Drawing.Size(20, 20)
        Me.pbxAutoStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAutoStop.TabIndex = 238
        Me.pbxAutoStop.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxAutoStop, "自動生成を停止します。")
        '
        'nudThresholdBlack
        '
        Me.nudThresholdBlack.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudThresholdBlack.Location = New System.Drawing.Point(61, 102)
        Me.nudThresholdBlack.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudThresholdBlack.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.nudThresholdBlack.Name = "nudThresholdBlack"
        Me.nudThresholdBlack.Size = New System.Drawing.Size(44, 19)
        Me.nudThresholdBlack.TabIndex = 239
        Me.nudThresholdBlack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudThresholdBlack, "黒を強調します。-1:無効")
        Me.nudThresholdBlack.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(57, 12)
        Me.Label5.TabIndex = 235
        Me.Label5.Text = "プロファイル"
        '
        'pbxAutoStart
        '
        Me.pbxAutoStart.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAutoStart.Image = CType(resources.GetObject("pbxAutoStart.Image"), System.Drawing.Image)
        Me.pbxAutoStart.Location = New System.Drawing.Point(157, 147)
        Me.pbxAutoStart.Name = "pbxAutoStart"
        Me.pbxAutoStart.Size = New System.Drawing.Size(20, 20)
        Me.pbxAutoStart.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAutoStart.TabIndex = 215
        Me.pbxAutoStart.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxAutoStart, "自動生成実行")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(17, 12)
        Me.Label6.TabIndex = 240
        Me.Label6.Text = "黒"
        '
        'tbpAuto02
        '
        Me.tbpAuto02.Controls.Add(Me.lblSketchKind)
        Me.tbpAuto02.Controls.Add(Me.txbSketchKindNotice)
        Me.tbpAuto02.Controls.Add(Me.TabControl1)
        Me.tbpAuto02.Controls.Add(Me.cbxSketchKind)
        Me.tbpAuto02.Controls.Add(Me.pbxSketch)
        Me.tbpAuto02.Controls.Add(Me.Label24)
        Me.tbpAuto02.Location = New System.Drawing.Point(4, 22)
        Me.tbpAuto02.Name = "tbpAuto02"
        Me.tbpAuto02.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAuto02.Size = New System.Drawing.Size(230, 404)
        Me.tbpAuto02.TabIndex = 3
        Me.tbpAuto02.Text = "自動2"
        Me.tbpAuto02.UseVisualStyleBackColor = True
        '
        'lblSketchKind
        '
        Me.lblSketchKind.BackColor = System.Drawing.Color.Gainsboro
        Me.lblSketchKind.Location = New System.Drawing.Point(10, 30)
        Me.lblSketchKind.Name = "lblSketchKind"
        Me.lblSketchKind.Size = New System.Drawing.Size(185, 20)
        Me.lblSketchKind.TabIndex = 2
        Me.lblSketchKind.Text = "マンガ調(綺麗・色枠)人"
        Me.lblSketchKind.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSketchKind, "クリックして処理を選択します。")
        '
        'txbSketchKindNotice
        '
        Me.txbSketchKindNotice.Location = New System.Drawing.Point(9, 56)
        Me.txbSketchKindNotice.Multiline = True
        Me.txbSketchKindNotice.Name = "txbSketchKindNotice"
        Me.txbSketchKindNotice.ReadOnly = True
        Me.txbSketchKindNotice.Size = New System.Drawing.Size(187, 109)
        Me.txbSketchKindNotice.TabIndex = 292
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(3, 171)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(227, 231)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.txbGammerAfter)
        Me.TabPage1.Controls.Add(Me.trbGammerAfter)
        Me.TabPage1.Controls.Add(Me.txbBrightnessAfter)
        Me.TabPage1.Controls.Add(Me.txbContrastAfer)
        Me.TabPage1.Controls.Add(Me.trbContrastAfter)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.trbBrightnessAfter)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(219, 205)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "基本"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbtnDistinctiveColorGrayscale)
        Me.GroupBox1.Controls.Add(Me.rbtnDistinctiveColorColor)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 106)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(207, 51)
        Me.GroupBox1.TabIndex = 312
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "着色"
        '
        'rbtnDistinctiveColorGrayscale
        '
        Me.rbtnDistinctiveColorGrayscale.AutoSize = True
        Me.rbtnDistinctiveColorGrayscale.Location = New System.Drawing.Point(78, 17)
        Me.rbtnDistinctiveColorGrayscale.Name = "rbtnDistinctiveColorGrayscale"
        Me.rbtnDistinctiveColorGrayscale.Size = New System.Drawing.Size(89, 16)
        Me.rbtnDistinctiveColorGrayscale.TabIndex = 1
        Me.rbtnDistinctiveColorGrayscale.TabStop = True
        Me.rbtnDistinctiveColorGrayscale.Text = "グレースケール"
        Me.rbtnDistinctiveColorGrayscale.UseVisualStyleBackColor = True
        '
        'rbtnDistinctiveColorColor
        '
        Me.rbtnDistinctiveColorColor.AutoSize = True
        Me.rbtnDistinctiveColorColor.Location = New System.Drawing.Point(6, 18)
        Me.rbtnDistinctiveColorColor.Name = "rbtnDistinctiveColorColor"
        Me.rbtnDistinctiveColorColor.Size = New System.Drawing.Size(50, 16)
        Me.rbtnDistinctiveColorColor.TabIndex = 0
        Me.rbtnDistinctiveColorColor.TabStop = True
        Me.rbtnDistinctiveColorColor.Text = "カラー"
        Me.rbtnDistinctiveColorColor.UseVisualStyleBackColor = True
        '
        'txbGammerAfter
        '
        Me.txbGammerAfter.Location = New System.Drawing.Point(187, 81)
        Me.txbGammerAfter.Name = "txbGammerAfter"
        Me.txbGammerAfter.ReadOnly = True
        Me.txbGammerAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbGammerAfter.TabIndex = 310
        Me.txbGammerAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbGammerAfter
        '
        Me.trbGammerAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbGammerAfter.Location = New System.Drawing.Point(59, 81)
        Me.trbGammerAfter.Maximum = 50
        Me.trbGammerAfter.Minimum = 2
        Me.trbGammerAfter.Name = "trbGammerAfter"
        Me.trbGammerAfter.Size = New System.Drawing.Size(133, 45)
        Me.trbGammerAfter.TabIndex = 309
        Me.trbGammerAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbGammerAfter, "自然な白黒の濃淡。カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbGammerAfter.Value = 10
        '
        'txbBrightnessAfter
        '
        Me.txbBrightnessAfter.Location = New System.Drawing.Point(187, 13)
        Me.txbBrightnessAfter.Name = "txbBrightnessAfter"
        Me.txbBrightnessAfter.ReadOnly = True
        Me.txbBrightnessAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbBrightnessAfter.TabIndex = 245
        Me.txbBrightnessAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txbContrastAfer
        '
        Me.txbContrastAfer.Location = New System.Drawing.Point(187, 47)
        Me.txbContrastAfer.Name = "txbContrastAfer"
        Me.txbContrastAfer.ReadOnly = True
        Me.txbContrastAfer.Size = New System.Drawing.Size(30, 19)
        Me.txbContrastAfer.TabIndex = 244
        Me.txbContrastAfer.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbContrastAfter
        '
        Me.trbContrastAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContrastAfter.Location = New System.Drawing.Point(59, 47)
        Me.trbContrastAfter.Maximum = 100
        Me.trbContrastAfter.Minimum = -100
        Me.trbContrastAfter.Name = "trbContrastAfter"
        Me.trbContrastAfter.Size = New System.Drawing.Size(133, 45)
        Me.trbContrastAfter.TabIndex = 242
        Me.trbContrastAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContrastAfter, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 12)
        Me.Label10.TabIndex = 247
        Me.Label10.Text = "明るさ"
        '
        'trbBrightnessAfter
        '
        Me.trbBrightnessAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbBrightnessAfter.Location = New System.Drawing.Point(59, 13)
        Me.trbBrightnessAfter.Maximum = 255
        Me.trbBrightnessAfter.Minimum = -255
        Me.trbBrightnessAfter.Name = "trbBrightnessAfter"
        Me.trbBrightnessAfter.Size = New System.Drawing.Size(133, 45)
        Me.trbBrightnessAfter.TabIndex = 243
        Me.trbBrightnessAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbBrightnessAfter, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 12)
        Me.Label9.TabIndex = 246
        Me.Label9.Text = "コントラスト"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 84)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 12)
        Me.Label31.TabIndex = 311
        Me.Label31.Text = "ガンマー値"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gpbxMountSource)
        Me.TabPage2.Controls.Add(Me.gpbxContourSource)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(219, 205)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "ソース"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gpbxMountSource
        '
        Me.gpbxMountSource.Controls.Add(Me.rbtnMountImageAlt)
        Me.gpbxMountSource.Controls.Add(Me.rbtnMountImageSrc)
        Me.gpbxMountSource.Location = New System.Drawing.Point(6, 6)
        Me.gpbxMountSource.Name = "gpbxMountSource"
        Me.gpbxMountSource.Size = New System.Drawing.Size(158, 45)
        Me.gpbxMountSource.TabIndex = 320
        Me.gpbxMountSource.TabStop = False
        Me.gpbxMountSource.Text = "下絵ソース"
        '
        'rbtnMountImageAlt
        '
        Me.rbtnMountImageAlt.AutoSize = True
        Me.rbtnMountImageAlt.Location = New System.Drawing.Point(78, 18)
        Me.rbtnMountImageAlt.Name = "rbtnMountImageAlt"
        Me.rbtnMountImageAlt.Size = New System.Drawing.Size(71, 16)
        Me.rbtnMountImageAlt.TabIndex = 1
        Me.rbtnMountImageAlt.Text = "減色画像"
        Me.rbtnMountImageAlt.UseVisualStyleBackColor = True
        '
        'rbtnMountImageSrc
        '
        Me.rbtnMountImageSrc.AutoSize = True
        Me.rbtnMountImageSrc.Location = New System.Drawing.Point(14, 18)
        Me.rbtnMountImageSrc.Name = "rbtnMountImageSrc"
        Me.rbtnMountImageSrc.Size = New System.Drawing.Size(47, 16)
        Me.rbtnMountImageSrc.TabIndex = 0
        Me.rbtnMountImageSrc.Text = "原画"
        Me.rbtnMountImageSrc.UseVisualStyleBackColor = True
        '
        'gpbxContourSource
        '
        Me.gpbxContourSource.Controls.Add(Me.rbtnContourSourceAlt)
        Me.gpbxContourSource.Controls.Add(Me.rbtnContourSourceSrc)
        Me.gpbxContourSource.Location = New System.Drawing.Point(6, 57)
        Me.gpbxContourSource.Name = "gpbxContourSource"
        Me.gpbxContourSource.Size = New System.Drawing.Size(158, 45)
        Me.gpbxContourSource.TabIndex = 316
        Me.gpbxContourSource.TabStop = False
        Me.gpbxContourSource.Text = "輪郭ソース"
        '
        'rbtnContourSourceAlt
        '
        Me.rbtnContourSourceAlt.AutoSize = True
        Me.rbtnContourSourceAlt.Location = New System.Drawing.Point(78, 18)
        Me.rbtnContourSourceAlt.Name = "rbtnContourSourceAlt"
        Me.rbtnContourSourceAlt.Size = New System.Drawing.Size(71, 16)
        Me.rbtnContourSourceAlt.TabIndex = 1
        Me.rbtnContourSourceAlt.Text = "減色画像"
        Me.rbtnContourSourceAlt.UseVisualStyleBackColor = True
        '
        'rbtnContourSourceSrc
        '
        Me.rbtnContourSourceSrc.AutoSize = True
        Me.rbtnContourSourceSrc.Location = New System.Drawing.Point(14, 18)
        Me.rbtnContourSourceSrc.Name = "rbtnContourSourceSrc"
        Me.rbtnContourSourceSrc.Size = New System.Drawing.Size(47, 16)
        Me.rbtnContourSourceSrc.TabIndex = 0
        Me.rbtnContourSourceSrc.Text = "原画"
        Me.rbtnContourSourceSrc.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.txbContourReduceColor)
        Me.TabPage3.Controls.Add(Me.trbContourReduceColorAfter)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.txbContourTransparencyAfter)
        Me.TabPage3.Controls.Add(Me.trbContourTransparencyAfter)
        Me.TabPage3.Controls.Add(Me.txbContourBinaryThresholdAfter)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.trbContourBinaryThresholdAfter)
        Me.TabPage3.Controls.Add(Me.txbContourAfter)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.trbContourAfter)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(219, 205)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "輪郭"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 137)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 12)
        Me.Label32.TabIndex = 315
        Me.Label32.Text = "(255:黒)"
        '
        'txbContourReduceColor
        '
        Me.txbContourReduceColor.Location = New System.Drawing.Point(187, 111)
        Me.txbContourReduceColor.Name = "txbContourReduceColor"
        Me.txbContourReduceColor.ReadOnly = True
        Me.txbContourReduceColor.Size = New System.Drawing.Size(30, 19)
        Me.txbContourReduceColor.TabIndex = 313
        Me.txbContourReduceColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbContourReduceColorAfter
        '
        Me.trbContourReduceColorAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourReduceColorAfter.Location = New System.Drawing.Point(53, 114)
        Me.trbContourReduceColorAfter.Maximum = 255
        Me.trbContourReduceColorAfter.Name = "trbContourReduceColorAfter"
        Me.trbContourReduceColorAfter.Size = New System.Drawing.Size(136, 45)
        Me.trbContourReduceColorAfter.TabIndex = 312
        Me.trbContourReduceColorAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourReduceColorAfter, "カラー輪郭の場合に、どの程度色を九九するか。カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 114)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 314
        Me.Label23.Text = "色枠濃度"
        '
        'txbContourTransparencyAfter
        '
        Me.txbContourTransparencyAfter.Location = New System.Drawing.Point(187, 77)
        Me.txbContourTransparencyAfter.Name = "txbContourTransparencyAfter"
        Me.txbContourTransparencyAfter.ReadOnly = True
        Me.txbContourTransparencyAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourTransparencyAfter.TabIndex = 261
        Me.txbContourTransparencyAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbContourTransparencyAfter
        '
        Me.trbContourTransparencyAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourTransparencyAfter.Location = New System.Drawing.Point(53, 80)
        Me.trbContourTransparencyAfter.Maximum = 100
        Me.trbContourTransparencyAfter.Name = "trbContourTransparencyAfter"
        Me.trbContourTransparencyAfter.Size = New System.Drawing.Size(136, 45)
        Me.trbContourTransparencyAfter.TabIndex = 260
        Me.trbContourTransparencyAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourTransparencyAfter, "原画の色をどの程度活かすか。カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'txbContourBinaryThresholdAfter
        '
        Me.txbContourBinaryThresholdAfter.Location = New System.Drawing.Point(187, 43)
        Me.txbContourBinaryThresholdAfter.Name = "txbContourBinaryThresholdAfter"
        Me.txbContourBinaryThresholdAfter.ReadOnly = True
        Me.txbContourBinaryThresholdAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourBinaryThresholdAfter.TabIndex = 258
        Me.txbContourBinaryThresholdAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 46)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(53, 12)
        Me.Label30.TabIndex = 259
        Me.Label30.Text = "二値閾値"
        '
        'trbContourBinaryThresholdAfter
        '
        Me.trbContourBinaryThresholdAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourBinaryThresholdAfter.Location = New System.Drawing.Point(53, 42)
        Me.trbContourBinaryThresholdAfter.Maximum = 255
        Me.trbContourBinaryThresholdAfter.Name = "trbContourBinaryThresholdAfter"
        Me.trbContourBinaryThresholdAfter.Size = New System.Drawing.Size(136, 45)
        Me.trbContourBinaryThresholdAfter.TabIndex = 257
        Me.trbContourBinaryThresholdAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourBinaryThresholdAfter, "抽出した輪郭の面積。カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbContourBinaryThresholdAfter.Value = 210
        '
        'txbContourAfter
        '
        Me.txbContourAfter.Location = New System.Drawing.Point(187, 9)
        Me.txbContourAfter.Name = "txbContourAfter"
        Me.txbContourAfter.ReadOnly = True
        Me.txbContourAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourAfter.TabIndex = 254
        Me.txbContourAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 12)
        Me.Label26.TabIndex = 308
        Me.Label26.Text = "輪郭濃度"
        '
        'trbContourAfter
        '
        Me.trbContourAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourAfter.Location = New System.Drawing.Point(53, 6)
        Me.trbContourAfter.Maximum = 100
        Me.trbContourAfter.Minimum = -100
        Me.trbContourAfter.Name = "trbContourAfter"
        Me.trbContourAfter.Size = New System.Drawing.Size(136, 45)
        Me.trbContourAfter.TabIndex = 253
        Me.trbContourAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourAfter, "原画から輪郭を抽出する時の濃さ。カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(6, 80)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 262
        Me.Label27.Text = "下絵濃度"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label33)
        Me.TabPage4.Controls.Add(Me.nudAnimaShadowBrightness)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.nudAnimaShadowArea)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(219, 205)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "劇画"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(6, 40)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(41, 12)
        Me.Label33.TabIndex = 320
        Me.Label33.Text = "影明度"
        '
        'nudAnimaShadowBrightness
        '
        Me.nudAnimaShadowBrightness.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAnimaShadowBrightness.Location = New System.Drawing.Point(79, 38)
        Me.nudAnimaShadowBrightness.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudAnimaShadowBrightness.Name = "nudAnimaShadowBrightness"
        Me.nudAnimaShadowBrightness.Size = New System.Drawing.Size(44, 19)
        Me.nudAnimaShadowBrightness.TabIndex = 319
        Me.nudAnimaShadowBrightness.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudAnimaShadowBrightness, "影を濃くするには値を小さくします。")
        Me.nudAnimaShadowBrightness.Value = New Decimal(New Integer() {155, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 13)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(41, 12)
        Me.Label25.TabIndex = 318
        Me.Label25.Text = "影領域"
        '
        'nudAnimaShadowArea
        '
        Me.nudAnimaShadowArea.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudAnimaShadowArea.Location = New System.Drawing.Point(79, 11)
        Me.nudAnimaShadowArea.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.nudAnimaShadowArea.Name = "nudAnimaShadowArea"
        Me.nudAnimaShadowArea.Size = New System.Drawing.Size(44, 19)
        Me.nudAnimaShadowArea.TabIndex = 317
        Me.nudAnimaShadowArea.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.nudAnimaShadowArea, "影領域を大きくするには値を小さくします。引き換えに減色されます。")
        Me.nudAnimaShadowArea.Value = New Decimal(New Integer() {70, 0, 0, 0})
        '
        'cbxSketchKind
        '
        Me.cbxSketchKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxSketchKind.FormattingEnabled = True
        Me.cbxSketchKind.Items.AddRange(New Object() {"スケッチ調(基本)", "スケッチ調(最強・粗い・黒枠)風景・物", "スケッチ調(強・やや粗い・黒枠)風景・物", "スケッチ調(中・普通・色枠)風景・物", "スケッチ調(弱・綺麗・色枠)風景・物", "マンガ調(最強・粗い・黒枠)人", "マンガ調(強・やや粗い・黒枠)人", "マンガ調(中・普通・色枠)人", "マンガ調(弱・綺麗・色枠)人", "劇画調(最強・粗い・黒枠)人", "劇画調(強・やや粗い・黒枠)人", "劇画調(中・普通・色枠)人", "劇画調(弱・綺麗・色枠)人", "似顔絵調(最強・粗い・黒枠)人", "似顔絵調(強・やや粗い・黒枠)人", "似顔絵調(中・普通・色枠)人", "似顔絵調(弱・綺麗・色枠)人", "油絵調", "クレヨン調", "色鉛筆調", "塗り絵", "塗り絵(粗め)"})
        Me.cbxSketchKind.Location = New System.Drawing.Point(9, 30)
        Me.cbxSketchKind.Name = "cbxSketchKind"
        Me.cbxSketchKind.Size = New System.Drawing.Size(186, 20)
        Me.cbxSketchKind.TabIndex = 291
        '
        'pbxSketch
        '
        Me.pbxSketch.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxSketch.Image = CType(resources.GetObject("pbxSketch.Image"), System.Drawing.Image)
        Me.pbxSketch.Location = New System.Drawing.Point(201, 30)
        Me.pbxSketch.Name = "pbxSketch"
        Me.pbxSketch.Size = New System.Drawing.Size(20, 20)
        Me.pbxSketch.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxSketch.TabIndex = 282
        Me.pbxSketch.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxSketch, "画像に凹凸を付けます。透明化した画像を使用しますので、透明度を指定する必要があります。")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 10)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 12)
        Me.Label24.TabIndex = 275
        Me.Label24.Text = "イラスト化"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.txbGammerBefore)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.ckbxAlwaysCombine)
        Me.Panel1.Controls.Add(Me.txbContrastBefore)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label19)
        Me.Panel1.Controls.Add(Me.txbBrightnessBefore)
        Me.Panel1.Controls.Add(Me.cbxCutOutPattern)
        Me.Panel1.Controls.Add(Me.lblProceed)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ckbxPenSameColor)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.pbxPreviewWholeImage)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.pbxCombine)
        Me.Panel1.Controls.Add(Me.nudPenSize)
        Me.Panel1.Controls.Add(Me.trbBrightnessBefore)
        Me.Panel1.Controls.Add(Me.trbContrastBefore)
        Me.Panel1.Controls.Add(Me.trbGammerBefore)
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(238, 189)
        Me.Panel1.TabIndex = 151
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(84, 28)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(65, 12)
        Me.Label28.TabIndex = 256
        Me.Label28.Text = "原画補正値"
        '
        'txbGammerBefore
        '
        Me.txbGammerBefore.Location = New System.Drawing.Point(203, 111)
        Me.txbGammerBefore.Name = "txbGammerBefore"
        Me.txbGammerBefore.ReadOnly = True
        Me.txbGammerBefore.Size = New System.Drawing.Size(30, 19)
        Me.txbGammerBefore.TabIndex = 254
        Me.txbGammerBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(7, 96)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(67, 12)
        Me.Label29.TabIndex = 255
        Me.Label29.Text = "ガンマー補正"
        '
        'ckbxAlwaysCombine
        '
        Me.ckbxAlwaysCombine.AutoSize = True
        Me.ckbxAlwaysCombine.Location = New System.Drawing.Point(30, 6)
        Me.ckbxAlwaysCombine.Name = "ckbxAlwaysCombine"
        Me.ckbxAlwaysCombine.Size = New System.Drawing.Size(15, 14)
        Me.ckbxAlwaysCombine.TabIndex = 252
        Me.ToolTip1.SetToolTip(Me.ckbxAlwaysCombine, "手動で色を追加する場合に常に合成表示します。")
        Me.ckbxAlwaysCombine.UseVisualStyleBackColor = True
        '
        'txbContrastBefore
        '
        Me.txbContrastBefore.Location = New System.Drawing.Point(203, 63)
        Me.txbContrastBefore.Name = "txbContrastBefore"
        Me.txbContrastBefore.ReadOnly = True
        Me.txbContrastBefore.Size = New System.Drawing.Size(32, 19)
        Me.txbContrastBefore.TabIndex = 200
        Me.txbContrastBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 12)
        Me.Label12.TabIndex = 251
        Me.Label12.Text = "明るさ"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(118, 48)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 12)
        Me.Label19.TabIndex = 201
        Me.Label19.Text = "コントラスト"
        '
        'txbBrightnessBefore
        '
        Me.txbBrightnessBefore.Location = New System.Drawing.Point(87, 63)
        Me.txbBrightnessBefore.Name = "txbBrightnessBefore"
        Me.txbBrightnessBefore.ReadOnly = True
        Me.txbBrightnessBefore.Size = New System.Drawing.Size(30, 19)
        Me.txbBrightnessBefore.TabIndex = 250
        Me.txbBrightnessBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbxCutOutPattern
        '
        Me.cbxCutOutPattern.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cbxCutOutPattern.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxCutOutPattern.DropDownWidth = 64
        Me.cbxCutOutPattern.FormattingEnabled = True
        Me.cbxCutOutPattern.ItemHeight = 24
        Me.cbxCutOutPattern.Location = New System.Drawing.Point(38, 140)
        Me.cbxCutOutPattern.Name = "cbxCutOutPattern"
        Me.cbxCutOutPattern.Size = New System.Drawing.Size(53, 30)
        Me.cbxCutOutPattern.TabIndex = 212
        '
        'lblProceed
        '
        Me.lblProceed.AutoSize = True
        Me.lblProceed.Location = New System.Drawing.Point(182, 6)
        Me.lblProceed.Name = "lblProceed"
        Me.lblProceed.Size = New System.Drawing.Size(53, 12)
        Me.lblProceed.TabIndex = 239
        Me.lblProceed.Text = "実行状況"
        Me.lblProceed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 143)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 12)
        Me.Label2.TabIndex = 206
        Me.Label2.Text = "ペン"
        '
        'ckbxPenSameColor
        '
        Me.ckbxPenSameColor.AutoSize = True
        Me.ckbxPenSameColor.Location = New System.Drawing.Point(109, 161)
        Me.ckbxPenSameColor.Name = "ckbxPenSameColor"
        Me.ckbxPenSameColor.Size = New System.Drawing.Size(91, 16)
        Me.ckbxPenSameColor.TabIndex = 214
        Me.ckbxPenSameColor.Text = "ペンpx同一色"
        Me.ckbxPenSameColor.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(107, 142)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(25, 12)
        Me.Label7.TabIndex = 222
        Me.Label7.Text = "太さ"
        '
        'pbxPreviewWholeImage
        '
        Me.pbxPreviewWholeImage.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxPreviewWholeImage.Image = CType(resources.GetObject("pbxPreviewWholeImage.Image"), System.Drawing.Image)
        Me.pbxPreviewWholeImage.Location = New System.Drawing.Point(58, 3)
        Me.pbxPreviewWholeImage.Name = "pbxPreviewWholeImage"
        Me.pbxPreviewWholeImage.Size = New System.Drawing.Size(20, 20)
        Me.pbxPreviewWholeImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxPreviewWholeImage.TabIndex = 210
        Me.pbxPreviewWholeImage.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxPreviewWholeImage, "表示中の加工画像を全体プレビューする画面が表示されます。")
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(184, 142)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 223
        Me.Label8.Text = "px"
        '
        'pbxCombine
        '
        Me.pbxCombine.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxCombine.Image = CType(resources.GetObject("pbxCombine.Image"), System.Drawing.Image)
        Me.pbxCombine.Location = New System.Drawing.Point(4, 3)
        Me.pbxCombine.Name = "pbxCombine"
        Me.pbxCombine.Size = New System.Drawing.Size(20, 20)
        Me.pbxCombine.TabIndex = 208
        Me.pbxCombine.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxCombine, "レイヤーを合成した画像を表示します。")
        '
        'nudPenSize
        '
        Me.nudPenSize.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.nudPenSize.Location = New System.Drawing.Point(138, 140)
        Me.nudPenSize.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPenSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPenSize.Name = "nudPenSize"
        Me.nudPenSize.Size = New System.Drawing.Size(44, 19)
        Me.nudPenSize.TabIndex = 221
        Me.nudPenSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPenSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'trbBrightnessBefore
        '
        Me.trbBrightnessBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbBrightnessBefore.Location = New System.Drawing.Point(1, 63)
        Me.trbBrightnessBefore.Maximum = 255
        Me.trbBrightnessBefore.Minimum = -255
        Me.trbBrightnessBefore.Name = "trbBrightnessBefore"
        Me.trbBrightnessBefore.Size = New System.Drawing.Size(90, 45)
        Me.trbBrightnessBefore.TabIndex = 249
        Me.trbBrightnessBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbBrightnessBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'trbContrastBefore
        '
        Me.trbContrastBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbContrastBefore.Location = New System.Drawing.Point(120, 63)
        Me.trbContrastBefore.Maximum = 100
        Me.trbContrastBefore.Minimum = -100
        Me.trbContrastBefore.Name = "trbContrastBefore"
        Me.trbContrastBefore.Size = New System.Drawing.Size(88, 45)
        Me.trbContrastBefore.TabIndex = 199
        Me.trbContrastBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContrastBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'trbGammerBefore
        '
        Me.trbGammerBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbGammerBefore.Location = New System.Drawing.Point(1, 111)
        Me.trbGammerBefore.Maximum = 50
        Me.trbGammerBefore.Minimum = 2
        Me.trbGammerBefore.Name = "trbGammerBefore"
        Me.trbGammerBefore.Size = New System.Drawing.Size(207, 45)
        Me.trbGammerBefore.TabIndex = 253
        Me.trbGammerBefore.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbGammerBefore, "カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbGammerBefore.Value = 10
        '
        'cmsImageOp
        '
        Me.cmsImageOp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiCombineSelectedLayer, Me.tsmiLayerReDraw, Me.tsmiLayerMerge, Me.tsmiLayerRemove})
        Me.cmsImageOp.Name = "cmsImageOp"
        Me.cmsImageOp.Size = New System.Drawing.Size(147, 92)
        '
        'tsmiCombineSelectedLayer
        '
        Me.tsmiCombineSelectedLayer.Name = "tsmiCombineSelectedLayer"
        Me.tsmiCombineSelectedLayer.Size = New System.Drawing.Size(146, 22)
        Me.tsmiCombineSelectedLayer.Text = "部分合成表示"
        '
        'tsmiLayerReDraw
        '
        Me.tsmiLayerReDraw.Name = "tsmiLayerReDraw"
        Me.tsmiLayerReDraw.Size = New System.Drawing.Size(146, 22)
        Me.tsmiLayerReDraw.Text = "再描画"
        '
        'tsmiLayerMerge
        '
        Me.tsmiLayerMerge.Name = "tsmiLayerMerge"
        Me.tsmiLayerMerge.Size = New System.Drawing.Size(146, 22)
        Me.tsmiLayerMerge.Text = "マージ"
        '
        'tsmiLayerRemove
        '
        Me.tsmiLayerRemove.Name = "tsmiLayerRemove"
        Me.tsmiLayerRemove.Size = New System.Drawing.Size(146, 22)
        Me.tsmiLayerRemove.Text = "削除"
        '
        'imgLstPen
        '
        Me.imgLstPen.ImageStream = CType(resources.GetObject("imgLstPen.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLstPen.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLstPen.Images.SetKeyName(0, "Pen10")
        Me.imgLstPen.Images.SetKeyName(1, "Pen08")
        Me.imgLstPen.Images.SetKeyName(2, "Pen04")
        Me.imgLstPen.Images.SetKeyName(3, "Pen05")
        Me.imgLstPen.Images.SetKeyName(4, "Pen07")
        Me.imgLstPen.Images.SetKeyName(5, "Pen06")
        Me.imgLstPen.Images.SetKeyName(6, "Pen09")
        Me.imgLstPen.Images.SetKeyName(7, "Pen02")
        Me.imgLstPen.Images.SetKeyName(8, "Pen03")
        Me.imgLstPen.Images.SetKeyName(9, "Pen01")
        '
        'imglstEtc
        '
        Me.imglstEtc.ImageStream = CType(resources.GetObject("imglstEtc.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglstEtc.TransparentColor = System.Drawing.Color.Transparent
        Me.imglstEtc.Images.SetKeyName(0, "CombineBlack")
        Me.imglstEtc.Images.SetKeyName(1, "CombineRed")
        Me.imglstEtc.Images.SetKeyName(2, "BlurBlack")
        Me.imglstEtc.Images.SetKeyName(3, "BlurRed")
        Me.imglstEtc.Images.SetKeyName(4, "ComplementBlack")
        Me.imglstEtc.Images.SetKeyName(5, "ComplementRed")
        Me.imglstEtc.Images.SetKeyName(6, "StopOn")
        Me.imglstEtc.Images.SetKeyName(7, "StopOff")
        Me.imglstEtc.Images.SetKeyName(8, "RunOn")
        Me.imglstEtc.Images.SetKeyName(9, "RunOff")
        Me.imglstEtc.Images.SetKeyName(10, "WhiteToBlackRed")
        Me.imglstEtc.Images.SetKeyName(11, "WhiteToBlackBlack")
        '
        'bgwk00
        '
        Me.bgwk00.WorkerSupportsCancellation = True
        '
        'bgwkBand
        '
        Me.bgwkBand.WorkerSupportsCancellation = True
        '
        'cmsSketchKind
        '
        Me.cmsSketchKind.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.マンガ調人ToolStripMenuItem, Me.劇画調人ToolStripMenuItem, Me.スケッチ調ToolStripMenuItem, Me.ToolStripMenuItem1, Me.似顔絵調人ToolStripMenuItem, Me.tsmiSketchKindOilPaint, Me.tsmiSketchKindCrayon, Me.tsmiSketchKindColorPencil, Me.塗り絵ToolStripMenuItem})
        Me.cmsSketchKind.Name = "cmsSketchKind"
        Me.cmsSketchKind.Size = New System.Drawing.Size(172, 202)
        '
        'マンガ調人ToolStripMenuItem
        '
        Me.マンガ調人ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindMangaFine, Me.tsmiSketchKindMangaNormal, Me.tsmiSketchKindMangaRough, Me.tsmiSketchKindMangaVeryRough})
        Me.マンガ調人ToolStripMenuItem.Name = "マンガ調人ToolStripMenuItem"
        Me.マンガ調人ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.マンガ調人ToolStripMenuItem.Text = "マンガ調(人)"
        '
        'tsmiSketchKindMangaFine
        '
        Me.tsmiSketchKindMangaFine.Name = "tsmiSketchKindMangaFine"
        Me.tsmiSketchKindMangaFine.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindMangaFine.Text = "綺麗・色枠"
        '
        'tsmiSketchKindMangaNormal
        '
        Me.tsmiSketchKindMangaNormal.Name = "tsmiSketchKindMangaNormal"
        Me.tsmiSketchKindMangaNormal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindMangaNormal.Text = "普通・色枠"
        '
        'tsmiSketchKindMangaRough
        '
        Me.tsmiSketchKindMangaRough.Name = "tsmiSketchKindMangaRough"
        Me.tsmiSketchKindMangaRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindMangaRough.Text = "やや粗い・黒枠"
        '
        'tsmiSketchKindMangaVeryRough
        '
        Me.tsmiSketchKindMangaVeryRough.Name = "tsmiSketchKindMangaVeryRough"
        Me.tsmiSketchKindMangaVeryRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindMangaVeryRough.Text = "粗い・黒枠"
        '
        '劇画調人ToolStripMenuItem
        '
        Me.劇画調人ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindGekigaFine, Me.tsmiSketchKindGekigaNormal, Me.tsmiSketchKindGekigaRough, Me.tsmiSketchKindGekigaVeryRough})
        Me.劇画調人ToolStripMenuItem.Name = "劇画調人ToolStripMenuItem"
        Me.劇画調人ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.劇画調人ToolStripMenuItem.Text = "劇画調(人)"
        '
        'tsmiSketchKindGekigaFine
        '
        Me.tsmiSketchKindGekigaFine.Name = "tsmiSketchKindGekigaFine"
        Me.tsmiSketchKindGekigaFine.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindGekigaFine.Text = "綺麗・色枠"
        '
        'tsmiSketchKindGekigaNormal
        '
        Me.tsmiSketchKindGekigaNormal.Name = "tsmiSketchKindGekigaNormal"
        Me.tsmiSketchKindGekigaNormal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindGekigaNormal.Text = "普通・色枠"
        '
        'tsmiSketchKindGekigaRough
        '
        Me.tsmiSketchKindGekigaRough.Name = "tsmiSketchKindGekigaRough"
        Me.tsmiSketchKindGekigaRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindGekigaRough.Text = "やや粗い・黒枠"
        '
        'tsmiSketchKindGekigaVeryRough
        '
        Me.tsmiSketchKindGekigaVeryRough.Name = "tsmiSketchKindGekigaVeryRough"
        Me.tsmiSketchKindGekigaVeryRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindGekigaVeryRough.Text = "粗い・黒枠"
        '
        'スケッチ調ToolStripMenuItem
        '
        Me.スケッチ調ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindSketchFine, Me.tsmiSketchKindSketchNormal, Me.tsmiSketchKindSketchRough, Me.tsmiSketchKindSketchVeryRough, Me.tsmiSketchKindSketchBasic})
        Me.スケッチ調ToolStripMenuItem.Name = "スケッチ調ToolStripMenuItem"
        Me.スケッチ調ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.スケッチ調ToolStripMenuItem.Text = "スケッチ調(風景・物)"
        '
        'tsmiSketchKindSketchFine
        '
        Me.tsmiSketchKindSketchFine.Name = "tsmiSketchKindSketchFine"
        Me.tsmiSketchKindSketchFine.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindSketchFine.Text = "綺麗・色枠"
        '
        'tsmiSketchKindSketchNormal
        '
        Me.tsmiSketchKindSketchNormal.Name = "tsmiSketchKindSketchNormal"
        Me.tsmiSketchKindSketchNormal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindSketchNormal.Text = "普通・色枠"
        '
        'tsmiSketchKindSketchRough
        '
        Me.tsmiSketchKindSketchRough.Name = "tsmiSketchKindSketchRough"
        Me.tsmiSketchKindSketchRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindSketchRough.Text = "やや粗い・黒枠"
        '
        'tsmiSketchKindSketchVeryRough
        '
        Me.tsmiSketchKindSketchVeryRough.Name = "tsmiSketchKindSketchVeryRough"
        Me.tsmiSketchKindSketchVeryRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindSketchVeryRough.Text = "粗い・黒枠"
        '
        'tsmiSketchKindSketchBasic
        '
        Me.tsmiSketchKindSketchBasic.Name = "tsmiSketchKindSketchBasic"
        Me.tsmiSketchKindSketchBasic.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindSketchBasic.Text = "基本"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindPortraitFine, Me.tsmiSketchKindPortraitNormal, Me.tsmiSketchKindPortraitRough, Me.tsmiSketchKindPortraitVeryRough})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(171, 22)
        Me.ToolStripMenuItem1.Text = "似顔絵調淡(人)"
        '
        'tsmiSketchKindPortraitFine
        '
        Me.tsmiSketchKindPortraitFine.Name = "tsmiSketchKindPortraitFine"
        Me.tsmiSketchKindPortraitFine.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitFine.Text = "綺麗・色枠"
        '
        'tsmiSketchKindPortraitNormal
        '
        Me.tsmiSketchKindPortraitNormal.Name = "tsmiSketchKindPortraitNormal"
        Me.tsmiSketchKindPortraitNormal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitNormal.Text = "普通・色枠"
        '
        'tsmiSketchKindPortraitRough
        '
        Me.tsmiSketchKindPortraitRough.Name = "tsmiSketchKindPortraitRough"
        Me.tsmiSketchKindPortraitRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitRough.Text = "やや粗い・黒枠"
        '
        'tsmiSketchKindPortraitVeryRough
        '
        Me.tsmiSketchKindPortraitVeryRough.Name = "tsmiSketchKindPortraitVeryRough"
        Me.tsmiSketchKindPortraitVeryRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitVeryRough.Text = "粗い・黒枠"
        '
        '似顔絵調人ToolStripMenuItem
        '
        Me.似顔絵調人ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindPortraitDarkFine, Me.tsmiSketchKindPortraitDarkNormal, Me.tsmiSketchKindPortraitDarkRough, Me.tsmiSketchKindPortraitDarkVeryRough})
        Me.似顔絵調人ToolStripMenuItem.Name = "似顔絵調人ToolStripMenuItem"
        Me.似顔絵調人ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.似顔絵調人ToolStripMenuItem.Text = "似顔絵調濃(人)"
        '
        'tsmiSketchKindPortraitDarkFine
        '
        Me.tsmiSketchKindPortraitDarkFine.Name = "tsmiSketchKindPortraitDarkFine"
        Me.tsmiSketchKindPortraitDarkFine.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitDarkFine.Text = "綺麗・色枠"
        '
        'tsmiSketchKindPortraitDarkNormal
        '
        Me.tsmiSketchKindPortraitDarkNormal.Name = "tsmiSketchKindPortraitDarkNormal"
        Me.tsmiSketchKindPortraitDarkNormal.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitDarkNormal.Text = "普通・色枠"
        '
        'tsmiSketchKindPortraitDarkRough
        '
        Me.tsmiSketchKindPortraitDarkRough.Name = "tsmiSketchKindPortraitDarkRough"
        Me.tsmiSketchKindPortraitDarkRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitDarkRough.Text = "やや粗い・黒枠"
        '
        'tsmiSketchKindPortraitDarkVeryRough
        '
        Me.tsmiSketchKindPortraitDarkVeryRough.Name = "tsmiSketchKindPortraitDarkVeryRough"
        Me.tsmiSketchKindPortraitDarkVeryRough.Size = New System.Drawing.Size(146, 22)
        Me.tsmiSketchKindPortraitDarkVeryRough.Text = "粗い・黒枠"
        '
        'tsmiSketchKindOilPaint
        '
        Me.tsmiSketchKindOilPaint.Name = "tsmiSketchKindOilPaint"
        Me.tsmiSketchKindOilPaint.Size = New System.Drawing.Size(171, 22)
        Me.tsmiSketchKindOilPaint.Text = "油絵調"
        '
        'tsmiSketchKindCrayon
        '
        Me.tsmiSketchKindCrayon.Name = "tsmiSketchKindCrayon"
        Me.tsmiSketchKindCrayon.Size = New System.Drawing.Size(171, 22)
        Me.tsmiSketchKindCrayon.Text = "クレヨン調"
        '
        'tsmiSketchKindColorPencil
        '
        Me.tsmiSketchKindColorPencil.Name = "tsmiSketchKindColorPencil"
        Me.tsmiSketchKindColorPencil.Size = New System.Drawing.Size(171, 22)
        Me.tsmiSketchKindColorPencil.Text = "色鉛筆調"
        '
        '塗り絵ToolStripMenuItem
        '
        Me.塗り絵ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSketchKindColoringBookFine, Me.tsmiSketchKindColoringBook})
        Me.塗り絵ToolStripMenuItem.Name = "塗り絵ToolStripMenuItem"
        Me.塗り絵ToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.塗り絵ToolStripMenuItem.Text = "塗り絵"
        '
        'tsmiSketchKindColoringBookFine
        '
        Me.tsmiSketchKindColoringBookFine.Name = "tsmiSketchKindColoringBookFine"
        Me.tsmiSketchKindColoringBookFine.Size = New System.Drawing.Size(98, 22)
        Me.tsmiSketchKindColoringBookFine.Text = "細微"
        '
        'tsmiSketchKindColoringBook
        '
        Me.tsmiSketchKindColoringBook.Name = "tsmiSketchKindColoringBook"
        Me.tsmiSketchKindColoringBook.Size = New System.Drawing.Size(98, 22)
        Me.tsmiSketchKindColoringBook.Text = "普通"
        '
        'frmImageFilterSimilarColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 681)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmImageFilterSimilarColor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "近似色フィルター"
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
        Me.pnlOperation.ResumeLayout(False)
        Me.pnlOperation.PerformLayout()
        CType(Me.pbxImageSaveQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageLoadQuick, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxImageSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbcOperation.ResumeLayout(False)
        Me.tbpLayer.ResumeLayout(False)
        CType(Me.pbxLayerRemoveAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProjectLoad, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxOriginToLayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProjectSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxSourceThumbnail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpColorComponent.ResumeLayout(False)
        Me.tbpColorComponent.PerformLayout()
        CType(Me.dgvColorComponent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAuto01.ResumeLayout(False)
        Me.tbpAuto01.PerformLayout()
        CType(Me.nudTransparencyEmbossLevel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxWhiteToBlack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxEmboss, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxComplementWhiteH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBandTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTransparencyEmbossTransparency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxFilxDot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBandColorNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxColorSimple, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThresholdArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxProfileAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudColorUseNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAutoStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudThresholdBlack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAutoStart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAuto02.ResumeLayout(False)
        Me.tbpAuto02.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.trbGammerAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContrastAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBrightnessAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.gpbxMountSource.ResumeLayout(False)
        Me.gpbxMountSource.PerformLayout()
        Me.gpbxContourSource.ResumeLayout(False)
        Me.gpbxContourSource.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.trbContourReduceColorAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourTransparencyAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourBinaryThresholdAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourAfter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.nudAnimaShadowBrightness, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudAnimaShadowArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxSketch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.pbxPreviewWholeImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxCombine, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPenSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbGammerBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsImageOp.ResumeLayout(False)
        Me.cmsSketchKind.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
