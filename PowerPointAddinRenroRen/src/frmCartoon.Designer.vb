Partial Class frmCartoon
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCartoon))
        Me.tbcOperation = New System.Windows.Forms.TabControl()
        Me.tbpBaseCartoon = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.pbxBaseCartoon = New System.Windows.Forms.PictureBox()
        Me.ckbxGrayscale = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ckbxBaseCartoonTransparent = New System.Windows.Forms.CheckBox()
        Me.pbxBaseInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxBaseInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txbBandColorNumber = New System.Windows.Forms.TextBox()
        Me.trbBandColorNumber = New System.Windows.Forms.TrackBar()
        Me.pbxBaseExit = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txbBrightnessBefore = New System.Windows.Forms.TextBox()
        Me.trbBrightnessBefore = New System.Windows.Forms.TrackBar()
        Me.txbContrastBefore = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.trbContrastBefore = New System.Windows.Forms.TrackBar()
        Me.tbpAnimize = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pbxSource = New System.Windows.Forms.PictureBox()
        Me.ckbxAnimizeTransparent = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ckbxMouth = New System.Windows.Forms.CheckBox()
        Me.ckbxNose = New System.Windows.Forms.CheckBox()
        Me.txbNose = New System.Windows.Forms.TextBox()
        Me.trbNose = New System.Windows.Forms.TrackBar()
        Me.txbMouth = New System.Windows.Forms.TextBox()
        Me.trbMouth = New System.Windows.Forms.TrackBar()
        Me.btnChinPartCancel = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txbEyeLeft = New System.Windows.Forms.TextBox()
        Me.trbEyeLeft = New System.Windows.Forms.TrackBar()
        Me.txbtEyeRigh = New System.Windows.Forms.TextBox()
        Me.trbEyeRight = New System.Windows.Forms.TrackBar()
        Me.btnChinPartComplete = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnChinCancel = New System.Windows.Forms.Button()
        Me.txbChin = New System.Windows.Forms.TextBox()
        Me.trbChin = New System.Windows.Forms.TrackBar()
        Me.btnChin = New System.Windows.Forms.Button()
        Me.pbxBinaryInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryExit = New System.Windows.Forms.PictureBox()
        Me.pbxBinaryInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCancelCartoon = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnCartoonize = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCapture = New System.Windows.Forms.Button()
        Me.btnCancelCapture = New System.Windows.Forms.Button()
        Me.tbpAdjustment = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.pbxAdjustment = New System.Windows.Forms.PictureBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.btnSelectWindowStatushange = New System.Windows.Forms.Button()
        Me.btnContourEnable = New System.Windows.Forms.Button()
        Me.btnContourErase = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txbContourBinaryThresholdAfter = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txbContourTransparencyAfter = New System.Windows.Forms.TextBox()
        Me.trbContourTransparencyAfter = New System.Windows.Forms.TrackBar()
        Me.trbContourAfter = New System.Windows.Forms.TrackBar()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ckbxUseContour = New System.Windows.Forms.CheckBox()
        Me.txbContourAfter = New System.Windows.Forms.TextBox()
        Me.trbContourBinaryThresholdAfter = New System.Windows.Forms.TrackBar()
        Me.btnCopyOriginImage = New System.Windows.Forms.Button()
        Me.btnAdjustmentAddColor = New System.Windows.Forms.Button()
        Me.pbxAdjustmentAddColor = New System.Windows.Forms.PictureBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.btnCopyBaseCartoonImage = New System.Windows.Forms.Button()
        Me.ckbxAdjustmentTransparent = New System.Windows.Forms.CheckBox()
        Me.pbxAdjustmentInsertToSlideExit = New System.Windows.Forms.PictureBox()
        Me.pbxAdjustmentExit = New System.Windows.Forms.PictureBox()
        Me.pbxAdjustmentInsertToSlide = New System.Windows.Forms.PictureBox()
        Me.btnCopyCatoonizeImage = New System.Windows.Forms.Button()
        Me.btnColorChange = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.dgvColorComponentAlt = New System.Windows.Forms.DataGridView()
        Me.dgvColorComponentSrc = New System.Windows.Forms.DataGridView()
        Me.tmrContrastBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrightnessBefore = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContrastAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBrightnessAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrBandColorNumber = New System.Windows.Forms.Timer(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tmrContourAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContourBinaryThresholdAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tmrContourTransparencyAfter = New System.Windows.Forms.Timer(Me.components)
        Me.tbcOperation.SuspendLayout()
        Me.tbpBaseCartoon.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.pbxBaseCartoon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBaseInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBaseInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBandColorNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBaseExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAnimize.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbNose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbMouth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEyeLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbEyeRight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbChin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpAdjustment.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.pbxAdjustment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourTransparencyAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trbContourBinaryThresholdAfter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAdjustmentAddColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAdjustmentInsertToSlideExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAdjustmentExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAdjustmentInsertToSlide, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvColorComponentAlt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvColorComponentSrc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tbcOperation
        '
        Me.tbcOperation.Controls.Add(Me.tbpBaseCartoon)
        Me.tbcOperation.Controls.Add(Me.tbpAnimize)
        Me.tbcOperation.Controls.Add(Me.tbpAdjustment)
        Me.tbcOperation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbcOperation.Location = New System.Drawing.Point(0, 0)
        Me.tbcOperation.Name = "tbcOperation"
        Me.tbcOperation.SelectedIndex = 0
        Me.tbcOperation.Size = New System.Drawing.Size(984, 681)
        Me.tbcOperation.TabIndex = 0
        '
        'tbpBaseCartoon
        '
        Me.tbpBaseCartoon.Controls.Add(Me.SplitContainer2)
        Me.tbpBaseCartoon.Location = New System.Drawing.Point(4, 22)
        Me.tbpBaseCartoon.Name = "tbpBaseCartoon"
        Me.tbpBaseCartoon.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpBaseCartoon.Size = New System.Drawing.Size(976, 655)
        Me.tbpBaseCartoon.TabIndex = 0
        Me.tbpBaseCartoon.Text = "基調"
        Me.tbpBaseCartoon.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.pbxBaseCartoon)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.ckbxGrayscale)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.ckbxBaseCartoonTransparent)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pbxBaseInsertToSlideExit)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pbxBaseInsertToSlide)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txbBandColorNumber)
        Me.SplitContainer2.Panel2.Controls.Add(Me.trbBandColorNumber)
        Me.SplitContainer2.Panel2.Controls.Add(Me.pbxBaseExit)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label18)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txbBrightnessBefore)
        Me.SplitContainer2.Panel2.Controls.Add(Me.trbBrightnessBefore)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txbContrastBefore)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label19)
        Me.SplitContainer2.Panel2.Controls.Add(Me.trbContrastBefore)
        Me.SplitContainer2.Size = New System.Drawing.Size(970, 649)
        Me.SplitContainer2.SplitterDistance = 714
        Me.SplitContainer2.TabIndex = 2
        '
        'pbxBaseCartoon
        '
        Me.pbxBaseCartoon.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxBaseCartoon.Location = New System.Drawing.Point(0, 0)
        Me.pbxBaseCartoon.Name = "pbxBaseCartoon"
        Me.pbxBaseCartoon.Size = New System.Drawing.Size(711, 650)
        Me.pbxBaseCartoon.TabIndex = 2
        Me.pbxBaseCartoon.TabStop = False
        '
        'ckbxGrayscale
        '
        Me.ckbxGrayscale.AutoSize = True
        Me.ckbxGrayscale.Location = New System.Drawing.Point(9, 162)
        Me.ckbxGrayscale.Name = "ckbxGrayscale"
        Me.ckbxGrayscale.Size = New System.Drawing.Size(90, 16)
        Me.ckbxGrayscale.TabIndex = 314
        Me.ckbxGrayscale.Text = "グレースケール"
        Me.ckbxGrayscale.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(203, 12)
        Me.Label6.TabIndex = 313
        Me.Label6.Text = "オレンジ又は肌色になるように明るさを調整"
        '
        'ckbxBaseCartoonTransparent
        '
        Me.ckbxBaseCartoonTransparent.AutoSize = True
        Me.ckbxBaseCartoonTransparent.Location = New System.Drawing.Point(15, 589)
        Me.ckbxBaseCartoonTransparent.Name = "ckbxBaseCartoonTransparent"
        Me.ckbxBaseCartoonTransparent.Size = New System.Drawing.Size(166, 16)
        Me.ckbxBaseCartoonTransparent.TabIndex = 312
        Me.ckbxBaseCartoonTransparent.Text = "挿入時に背景色を透過にする"
        Me.ckbxBaseCartoonTransparent.UseVisualStyleBackColor = True
        '
        'pbxBaseInsertToSlideExit
        '
        Me.pbxBaseInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBaseInsertToSlideExit.Image = CType(resources.GetObject("pbxBaseInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxBaseInsertToSlideExit.Location = New System.Drawing.Point(67, 621)
        Me.pbxBaseInsertToSlideExit.Name = "pbxBaseInsertToSlideExit"
        Me.pbxBaseInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBaseInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBaseInsertToSlideExit.TabIndex = 285
        Me.pbxBaseInsertToSlideExit.TabStop = False
        '
        'pbxBaseInsertToSlide
        '
        Me.pbxBaseInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBaseInsertToSlide.Image = CType(resources.GetObject("pbxBaseInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxBaseInsertToSlide.Location = New System.Drawing.Point(15, 621)
        Me.pbxBaseInsertToSlide.Name = "pbxBaseInsertToSlide"
        Me.pbxBaseInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxBaseInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBaseInsertToSlide.TabIndex = 284
        Me.pbxBaseInsertToSlide.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(229, 12)
        Me.Label9.TabIndex = 283
        Me.Label9.Text = "・目の白黒がはっきりするようにコントラストを調整"
        '
        'txbBandColorNumber
        '
        Me.txbBandColorNumber.Location = New System.Drawing.Point(161, 111)
        Me.txbBandColorNumber.Name = "txbBandColorNumber"
        Me.txbBandColorNumber.ReadOnly = True
        Me.txbBandColorNumber.Size = New System.Drawing.Size(32, 19)
        Me.txbBandColorNumber.TabIndex = 281
        Me.txbBandColorNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbBandColorNumber
        '
        Me.trbBandColorNumber.BackColor = System.Drawing.SystemColors.Window
        Me.trbBandColorNumber.LargeChange = 1
        Me.trbBandColorNumber.Location = New System.Drawing.Point(7, 111)
        Me.trbBandColorNumber.Minimum = 2
        Me.trbBandColorNumber.Name = "trbBandColorNumber"
        Me.trbBandColorNumber.Size = New System.Drawing.Size(148, 45)
        Me.trbBandColorNumber.TabIndex = 280
        Me.trbBandColorNumber.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trbBandColorNumber.Value = 3
        '
        'pbxBaseExit
        '
        Me.pbxBaseExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBaseExit.Image = CType(resources.GetObject("pbxBaseExit.Image"), System.Drawing.Image)
        Me.pbxBaseExit.Location = New System.Drawing.Point(41, 621)
        Me.pbxBaseExit.Name = "pbxBaseExit"
        Me.pbxBaseExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBaseExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBaseExit.TabIndex = 279
        Me.pbxBaseExit.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(166, 12)
        Me.Label4.TabIndex = 269
        Me.Label4.Text = "全体色の編集（以下の点に注意）"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 92)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 268
        Me.Label18.Text = "色数"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 257)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 12)
        Me.Label12.TabIndex = 254
        Me.Label12.Text = "明るさ"
        '
        'txbBrightnessBefore
        '
        Me.txbBrightnessBefore.Location = New System.Drawing.Point(161, 272)
        Me.txbBrightnessBefore.Name = "txbBrightnessBefore"
        Me.txbBrightnessBefore.ReadOnly = True
        Me.txbBrightnessBefore.Size = New System.Drawing.Size(30, 19)
        Me.txbBrightnessBefore.TabIndex = 253
        Me.txbBrightnessBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbBrightnessBefore
        '
        Me.trbBrightnessBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbBrightnessBefore.Location = New System.Drawing.Point(7, 272)
        Me.trbBrightnessBefore.Maximum = 255
        Me.trbBrightnessBefore.Minimum = -255
        Me.trbBrightnessBefore.Name = "trbBrightnessBefore"
        Me.trbBrightnessBefore.Size = New System.Drawing.Size(148, 45)
        Me.trbBrightnessBefore.TabIndex = 252
        Me.trbBrightnessBefore.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'txbContrastBefore
        '
        Me.txbContrastBefore.Location = New System.Drawing.Point(161, 209)
        Me.txbContrastBefore.Name = "txbContrastBefore"
        Me.txbContrastBefore.ReadOnly = True
        Me.txbContrastBefore.Size = New System.Drawing.Size(32, 19)
        Me.txbContrastBefore.TabIndex = 203
        Me.txbContrastBefore.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 194)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 12)
        Me.Label19.TabIndex = 204
        Me.Label19.Text = "コントラスト"
        '
        'trbContrastBefore
        '
        Me.trbContrastBefore.BackColor = System.Drawing.SystemColors.Window
        Me.trbContrastBefore.Location = New System.Drawing.Point(7, 209)
        Me.trbContrastBefore.Maximum = 100
        Me.trbContrastBefore.Minimum = -100
        Me.trbContrastBefore.Name = "trbContrastBefore"
        Me.trbContrastBefore.Size = New System.Drawing.Size(148, 45)
        Me.trbContrastBefore.TabIndex = 202
        Me.trbContrastBefore.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'tbpAnimize
        '
        Me.tbpAnimize.Controls.Add(Me.SplitContainer1)
        Me.tbpAnimize.Location = New System.Drawing.Point(4, 22)
        Me.tbpAnimize.Name = "tbpAnimize"
        Me.tbpAnimize.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAnimize.Size = New System.Drawing.Size(976, 655)
        Me.tbpAnimize.TabIndex = 1
        Me.tbpAnimize.Text = "変換"
        Me.tbpAnimize.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pbxSource)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ckbxAnimizeTransparent)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label15)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ckbxMouth)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ckbxNose)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txbNose)
        Me.SplitContainer1.Panel2.Controls.Add(Me.trbNose)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txbMouth)
        Me.SplitContainer1.Panel2.Controls.Add(Me.trbMouth)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChinPartCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txbEyeLeft)
        Me.SplitContainer1.Panel2.Controls.Add(Me.trbEyeLeft)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txbtEyeRigh)
        Me.SplitContainer1.Panel2.Controls.Add(Me.trbEyeRight)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChinPartComplete)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChinCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txbChin)
        Me.SplitContainer1.Panel2.Controls.Add(Me.trbChin)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnChin)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxBinaryInsertToSlideExit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxBinaryExit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pbxBinaryInsertToSlide)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancelCartoon)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCartoonize)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCapture)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancelCapture)
        Me.SplitContainer1.Size = New System.Drawing.Size(970, 649)
        Me.SplitContainer1.SplitterDistance = 714
        Me.SplitContainer1.TabIndex = 152
        '
        'pbxSource
        '
        Me.pbxSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxSource.Location = New System.Drawing.Point(0, 0)
        Me.pbxSource.Name = "pbxSource"
        Me.pbxSource.Size = New System.Drawing.Size(711, 650)
        Me.pbxSource.TabIndex = 1
        Me.pbxSource.TabStop = False
        '
        'ckbxAnimizeTransparent
        '
        Me.ckbxAnimizeTransparent.AutoSize = True
        Me.ckbxAnimizeTransparent.Location = New System.Drawing.Point(15, 589)
        Me.ckbxAnimizeTransparent.Name = "ckbxAnimizeTransparent"
        Me.ckbxAnimizeTransparent.Size = New System.Drawing.Size(166, 16)
        Me.ckbxAnimizeTransparent.TabIndex = 311
        Me.ckbxAnimizeTransparent.Text = "挿入時に背景色を透過にする"
        Me.ckbxAnimizeTransparent.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(142, 235)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 12)
        Me.Label16.TabIndex = 310
        Me.Label16.Text = "くち"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(49, 235)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(17, 12)
        Me.Label15.TabIndex = 309
        Me.Label15.Text = "鼻"
        '
        'ckbxMouth
        '
        Me.ckbxMouth.AutoSize = True
        Me.ckbxMouth.Location = New System.Drawing.Point(52, 36)
        Me.ckbxMouth.Name = "ckbxMouth"
        Me.ckbxMouth.Size = New System.Drawing.Size(39, 16)
        Me.ckbxMouth.TabIndex = 308
        Me.ckbxMouth.Text = "くち"
        Me.ckbxMouth.UseVisualStyleBackColor = True
        '
        'ckbxNose
        '
        Me.ckbxNose.AutoSize = True
        Me.ckbxNose.Location = New System.Drawing.Point(11, 36)
        Me.ckbxNose.Name = "ckbxNose"
        Me.ckbxNose.Size = New System.Drawing.Size(36, 16)
        Me.ckbxNose.TabIndex = 307
        Me.ckbxNose.Text = "鼻"
        Me.ckbxNose.UseVisualStyleBackColor = True
        '
        'txbNose
        '
        Me.txbNose.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txbNose.Location = New System.Drawing.Point(42, 278)
        Me.txbNose.Name = "txbNose"
        Me.txbNose.ReadOnly = True
        Me.txbNose.Size = New System.Drawing.Size(30, 19)
        Me.txbNose.TabIndex = 304
        Me.txbNose.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbNose
        '
        Me.trbNose.BackColor = System.Drawing.SystemColors.Window
        Me.trbNose.Enabled = False
        Me.trbNose.Location = New System.Drawing.Point(11, 252)
        Me.trbNose.Maximum = 90
        Me.trbNose.Minimum = -90
        Me.trbNose.Name = "trbNose"
        Me.trbNose.Size = New System.Drawing.Size(90, 45)
        Me.trbNose.TabIndex = 303
        Me.trbNose.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'txbMouth
        '
        Me.txbMouth.BackColor = System.Drawing.Color.Cyan
        Me.txbMouth.Location = New System.Drawing.Point(138, 278)
        Me.txbMouth.Name = "txbMouth"
        Me.txbMouth.ReadOnly = True
        Me.txbMouth.Size = New System.Drawing.Size(30, 19)
        Me.txbMouth.TabIndex = 302
        Me.txbMouth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbMouth
        '
        Me.trbMouth.BackColor = System.Drawing.SystemColors.Window
        Me.trbMouth.Enabled = False
        Me.trbMouth.Location = New System.Drawing.Point(107, 252)
        Me.trbMouth.Maximum = 90
        Me.trbMouth.Minimum = -90
        Me.trbMouth.Name = "trbMouth"
        Me.trbMouth.Size = New System.Drawing.Size(90, 45)
        Me.trbMouth.TabIndex = 301
        Me.trbMouth.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnChinPartCancel
        '
        Me.btnChinPartCancel.Enabled = False
        Me.btnChinPartCancel.Location = New System.Drawing.Point(62, 476)
        Me.btnChinPartCancel.Name = "btnChinPartCancel"
        Me.btnChinPartCancel.Size = New System.Drawing.Size(45, 23)
        Me.btnChinPartCancel.TabIndex = 300
        Me.btnChinPartCancel.Text = "取消"
        Me.btnChinPartCancel.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(175, 152)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(22, 12)
        Me.Label14.TabIndex = 299
        Me.Label14.Text = "タレ"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(80, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(21, 12)
        Me.Label13.TabIndex = 298
        Me.Label13.Text = "ツリ"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(112, 152)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(21, 12)
        Me.Label11.TabIndex = 297
        Me.Label11.Text = "ツリ"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(13, 152)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(22, 12)
        Me.Label10.TabIndex = 296
        Me.Label10.Text = "タレ"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(139, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 295
        Me.Label8.Text = "目右"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(44, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 12)
        Me.Label7.TabIndex = 294
        Me.Label7.Text = "目左"
        '
        'txbEyeLeft
        '
        Me.txbEyeLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txbEyeLeft.Location = New System.Drawing.Point(42, 198)
        Me.txbEyeLeft.Name = "txbEyeLeft"
        Me.txbEyeLeft.ReadOnly = True
        Me.txbEyeLeft.Size = New System.Drawing.Size(30, 19)
        Me.txbEyeLeft.TabIndex = 292
        Me.txbEyeLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbEyeLeft
        '
        Me.trbEyeLeft.BackColor = System.Drawing.SystemColors.Window
        Me.trbEyeLeft.Enabled = False
        Me.trbEyeLeft.Location = New System.Drawing.Point(11, 172)
        Me.trbEyeLeft.Maximum = 90
        Me.trbEyeLeft.Minimum = -90
        Me.trbEyeLeft.Name = "trbEyeLeft"
        Me.trbEyeLeft.Size = New System.Drawing.Size(90, 45)
        Me.trbEyeLeft.TabIndex = 291
        Me.trbEyeLeft.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'txbtEyeRigh
        '
        Me.txbtEyeRigh.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txbtEyeRigh.Location = New System.Drawing.Point(138, 198)
        Me.txbtEyeRigh.Name = "txbtEyeRigh"
        Me.txbtEyeRigh.ReadOnly = True
        Me.txbtEyeRigh.Size = New System.Drawing.Size(30, 19)
        Me.txbtEyeRigh.TabIndex = 289
        Me.txbtEyeRigh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbEyeRight
        '
        Me.trbEyeRight.BackColor = System.Drawing.SystemColors.Window
        Me.trbEyeRight.Enabled = False
        Me.trbEyeRight.Location = New System.Drawing.Point(107, 172)
        Me.trbEyeRight.Maximum = 90
        Me.trbEyeRight.Minimum = -90
        Me.trbEyeRight.Name = "trbEyeRight"
        Me.trbEyeRight.Size = New System.Drawing.Size(90, 45)
        Me.trbEyeRight.TabIndex = 288
        Me.trbEyeRight.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnChinPartComplete
        '
        Me.btnChinPartComplete.Enabled = False
        Me.btnChinPartComplete.Location = New System.Drawing.Point(11, 476)
        Me.btnChinPartComplete.Name = "btnChinPartComplete"
        Me.btnChinPartComplete.Size = New System.Drawing.Size(45, 23)
        Me.btnChinPartComplete.TabIndex = 287
        Me.btnChinPartComplete.Text = "確定"
        Me.btnChinPartComplete.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 371)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 12)
        Me.Label5.TabIndex = 286
        Me.Label5.Text = "3.アゴ調整(必要な場合)"
        '
        'btnChinCancel
        '
        Me.btnChinCancel.Enabled = False
        Me.btnChinCancel.Location = New System.Drawing.Point(92, 395)
        Me.btnChinCancel.Name = "btnChinCancel"
        Me.btnChinCancel.Size = New System.Drawing.Size(45, 23)
        Me.btnChinCancel.TabIndex = 285
        Me.btnChinCancel.Text = "戻す"
        Me.btnChinCancel.UseVisualStyleBackColor = True
        '
        'txbChin
        '
        Me.txbChin.Location = New System.Drawing.Point(162, 442)
        Me.txbChin.Name = "txbChin"
        Me.txbChin.ReadOnly = True
        Me.txbChin.Size = New System.Drawing.Size(30, 19)
        Me.txbChin.TabIndex = 284
        Me.txbChin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbChin
        '
        Me.trbChin.BackColor = System.Drawing.SystemColors.Window
        Me.trbChin.Enabled = False
        Me.trbChin.Location = New System.Drawing.Point(6, 442)
        Me.trbChin.Maximum = 99
        Me.trbChin.Name = "trbChin"
        Me.trbChin.Size = New System.Drawing.Size(150, 45)
        Me.trbChin.TabIndex = 283
        Me.trbChin.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnChin
        '
        Me.btnChin.Enabled = False
        Me.btnChin.Location = New System.Drawing.Point(9, 395)
        Me.btnChin.Name = "btnChin"
        Me.btnChin.Size = New System.Drawing.Size(75, 23)
        Me.btnChin.TabIndex = 280
        Me.btnChin.Text = "位置指定"
        Me.btnChin.UseVisualStyleBackColor = True
        '
        'pbxBinaryInsertToSlideExit
        '
        Me.pbxBinaryInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlideExit.Image = CType(resources.GetObject("pbxBinaryInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlideExit.Location = New System.Drawing.Point(67, 621)
        Me.pbxBinaryInsertToSlideExit.Name = "pbxBinaryInsertToSlideExit"
        Me.pbxBinaryInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlideExit.TabIndex = 279
        Me.pbxBinaryInsertToSlideExit.TabStop = False
        '
        'pbxBinaryExit
        '
        Me.pbxBinaryExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryExit.Image = CType(resources.GetObject("pbxBinaryExit.Image"), System.Drawing.Image)
        Me.pbxBinaryExit.Location = New System.Drawing.Point(41, 621)
        Me.pbxBinaryExit.Name = "pbxBinaryExit"
        Me.pbxBinaryExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryExit.TabIndex = 278
        Me.pbxBinaryExit.TabStop = False
        '
        'pbxBinaryInsertToSlide
        '
        Me.pbxBinaryInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxBinaryInsertToSlide.Image = CType(resources.GetObject("pbxBinaryInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxBinaryInsertToSlide.Location = New System.Drawing.Point(15, 621)
        Me.pbxBinaryInsertToSlide.Name = "pbxBinaryInsertToSlide"
        Me.pbxBinaryInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxBinaryInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxBinaryInsertToSlide.TabIndex = 277
        Me.pbxBinaryInsertToSlide.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(115, 12)
        Me.Label3.TabIndex = 276
        Me.Label3.Text = "1.位置設定(目は必須)"
        '
        'btnCancelCartoon
        '
        Me.btnCancelCartoon.Enabled = False
        Me.btnCancelCartoon.Location = New System.Drawing.Point(92, 307)
        Me.btnCancelCartoon.Name = "btnCancelCartoon"
        Me.btnCancelCartoon.Size = New System.Drawing.Size(45, 23)
        Me.btnCancelCartoon.TabIndex = 274
        Me.btnCancelCartoon.Text = "戻す"
        Me.btnCancelCartoon.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(85, 127)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 272
        Me.Label2.Text = "回転"
        '
        'btnCartoonize
        '
        Me.btnCartoonize.Enabled = False
        Me.btnCartoonize.Location = New System.Drawing.Point(11, 307)
        Me.btnCartoonize.Name = "btnCartoonize"
        Me.btnCartoonize.Size = New System.Drawing.Size(75, 23)
        Me.btnCartoonize.TabIndex = 256
        Me.btnCartoonize.Text = "変換"
        Me.btnCartoonize.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(185, 12)
        Me.Label1.TabIndex = 269
        Me.Label1.Text = "2.目の編集(回転→拡大の順で編集）"
        '
        'btnCapture
        '
        Me.btnCapture.Location = New System.Drawing.Point(11, 58)
        Me.btnCapture.Name = "btnCapture"
        Me.btnCapture.Size = New System.Drawing.Size(75, 23)
        Me.btnCapture.TabIndex = 255
        Me.btnCapture.Text = "指定完了"
        Me.btnCapture.UseVisualStyleBackColor = True
        '
        'btnCancelCapture
        '
        Me.btnCancelCapture.Enabled = False
        Me.btnCancelCapture.Location = New System.Drawing.Point(94, 58)
        Me.btnCancelCapture.Name = "btnCancelCapture"
        Me.btnCancelCapture.Size = New System.Drawing.Size(45, 23)
        Me.btnCancelCapture.TabIndex = 273
        Me.btnCancelCapture.Text = "戻す"
        Me.btnCancelCapture.UseVisualStyleBackColor = True
        '
        'tbpAdjustment
        '
        Me.tbpAdjustment.Controls.Add(Me.SplitContainer3)
        Me.tbpAdjustment.Location = New System.Drawing.Point(4, 22)
        Me.tbpAdjustment.Name = "tbpAdjustment"
        Me.tbpAdjustment.Padding = New System.Windows.Forms.Padding(3)
        Me.tbpAdjustment.Size = New System.Drawing.Size(976, 655)
        Me.tbpAdjustment.TabIndex = 2
        Me.tbpAdjustment.Text = "修正"
        Me.tbpAdjustment.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.pbxAdjustment)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label24)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnSelectWindowStatushange)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnContourEnable)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnContourErase)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label23)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txbContourBinaryThresholdAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label27)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txbContourTransparencyAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.trbContourTransparencyAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.trbContourAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label30)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ckbxUseContour)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txbContourAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.trbContourBinaryThresholdAfter)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnCopyOriginImage)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnAdjustmentAddColor)
        Me.SplitContainer3.Panel2.Controls.Add(Me.pbxAdjustmentAddColor)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label22)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnCopyBaseCartoonImage)
        Me.SplitContainer3.Panel2.Controls.Add(Me.ckbxAdjustmentTransparent)
        Me.SplitContainer3.Panel2.Controls.Add(Me.pbxAdjustmentInsertToSlideExit)
        Me.SplitContainer3.Panel2.Controls.Add(Me.pbxAdjustmentExit)
        Me.SplitContainer3.Panel2.Controls.Add(Me.pbxAdjustmentInsertToSlide)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnCopyCatoonizeImage)
        Me.SplitContainer3.Panel2.Controls.Add(Me.btnColorChange)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label21)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label17)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label20)
        Me.SplitContainer3.Panel2.Controls.Add(Me.dgvColorComponentAlt)
        Me.SplitContainer3.Panel2.Controls.Add(Me.dgvColorComponentSrc)
        Me.SplitContainer3.Size = New System.Drawing.Size(970, 649)
        Me.SplitContainer3.SplitterDistance = 714
        Me.SplitContainer3.TabIndex = 3
        '
        'pbxAdjustment
        '
        Me.pbxAdjustment.Cursor = System.Windows.Forms.Cursors.Default
        Me.pbxAdjustment.Location = New System.Drawing.Point(0, 0)
        Me.pbxAdjustment.Name = "pbxAdjustment"
        Me.pbxAdjustment.Size = New System.Drawing.Size(711, 650)
        Me.pbxAdjustment.TabIndex = 2
        Me.pbxAdjustment.TabStop = False
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(9, 503)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(96, 12)
        Me.Label24.TabIndex = 313
        Me.Label24.Text = "範囲選択ウィンドウ"
        '
        'btnSelectWindowStatushange
        '
        Me.btnSelectWindowStatushange.Location = New System.Drawing.Point(18, 529)
        Me.btnSelectWindowStatushange.Name = "btnSelectWindowStatushange"
        Me.btnSelectWindowStatushange.Size = New System.Drawing.Size(67, 23)
        Me.btnSelectWindowStatushange.TabIndex = 312
        Me.btnSelectWindowStatushange.Text = "非表示"
        Me.btnSelectWindowStatushange.UseVisualStyleBackColor = True
        '
        'btnContourEnable
        '
        Me.btnContourEnable.Enabled = False
        Me.btnContourEnable.Location = New System.Drawing.Point(154, 413)
        Me.btnContourEnable.Name = "btnContourEnable"
        Me.btnContourEnable.Size = New System.Drawing.Size(93, 23)
        Me.btnContourEnable.TabIndex = 311
        Me.btnContourEnable.Text = "輪郭変更有効"
        Me.btnContourEnable.UseVisualStyleBackColor = True
        '
        'btnContourErase
        '
        Me.btnContourErase.Enabled = False
        Me.btnContourErase.Location = New System.Drawing.Point(18, 454)
        Me.btnContourErase.Name = "btnContourErase"
        Me.btnContourErase.Size = New System.Drawing.Size(162, 23)
        Me.btnContourErase.TabIndex = 310
        Me.btnContourErase.Text = "輪郭削除"
        Me.btnContourErase.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(16, 342)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(53, 12)
        Me.Label23.TabIndex = 307
        Me.Label23.Text = "輪郭濃度"
        '
        'txbContourBinaryThresholdAfter
        '
        Me.txbContourBinaryThresholdAfter.Location = New System.Drawing.Point(204, 362)
        Me.txbContourBinaryThresholdAfter.Name = "txbContourBinaryThresholdAfter"
        Me.txbContourBinaryThresholdAfter.ReadOnly = True
        Me.txbContourBinaryThresholdAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourBinaryThresholdAfter.TabIndex = 306
        Me.txbContourBinaryThresholdAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(14, 395)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(53, 12)
        Me.Label27.TabIndex = 305
        Me.Label27.Text = "画像濃度"
        '
        'txbContourTransparencyAfter
        '
        Me.txbContourTransparencyAfter.Location = New System.Drawing.Point(93, 415)
        Me.txbContourTransparencyAfter.Name = "txbContourTransparencyAfter"
        Me.txbContourTransparencyAfter.ReadOnly = True
        Me.txbContourTransparencyAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourTransparencyAfter.TabIndex = 304
        Me.txbContourTransparencyAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbContourTransparencyAfter
        '
        Me.trbContourTransparencyAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourTransparencyAfter.Enabled = False
        Me.trbContourTransparencyAfter.Location = New System.Drawing.Point(10, 415)
        Me.trbContourTransparencyAfter.Maximum = 100
        Me.trbContourTransparencyAfter.Name = "trbContourTransparencyAfter"
        Me.trbContourTransparencyAfter.Size = New System.Drawing.Size(80, 45)
        Me.trbContourTransparencyAfter.TabIndex = 303
        Me.trbContourTransparencyAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourTransparencyAfter, "カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbContourTransparencyAfter.Value = 100
        '
        'trbContourAfter
        '
        Me.trbContourAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourAfter.Enabled = False
        Me.trbContourAfter.Location = New System.Drawing.Point(11, 362)
        Me.trbContourAfter.Maximum = 100
        Me.trbContourAfter.Minimum = -100
        Me.trbContourAfter.Name = "trbContourAfter"
        Me.trbContourAfter.Size = New System.Drawing.Size(80, 45)
        Me.trbContourAfter.TabIndex = 298
        Me.trbContourAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourAfter, "カーソルキー→で1増加、カーソルキー←で1減少")
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(132, 342)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(69, 12)
        Me.Label30.TabIndex = 302
        Me.Label30.Text = "二値しきい値"
        '
        'ckbxUseContour
        '
        Me.ckbxUseContour.AutoSize = True
        Me.ckbxUseContour.Location = New System.Drawing.Point(11, 318)
        Me.ckbxUseContour.Name = "ckbxUseContour"
        Me.ckbxUseContour.Size = New System.Drawing.Size(48, 16)
        Me.ckbxUseContour.TabIndex = 300
        Me.ckbxUseContour.Text = "輪郭"
        Me.ckbxUseContour.UseVisualStyleBackColor = True
        '
        'txbContourAfter
        '
        Me.txbContourAfter.Location = New System.Drawing.Point(93, 362)
        Me.txbContourAfter.Name = "txbContourAfter"
        Me.txbContourAfter.ReadOnly = True
        Me.txbContourAfter.Size = New System.Drawing.Size(30, 19)
        Me.txbContourAfter.TabIndex = 299
        Me.txbContourAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'trbContourBinaryThresholdAfter
        '
        Me.trbContourBinaryThresholdAfter.BackColor = System.Drawing.SystemColors.Window
        Me.trbContourBinaryThresholdAfter.Enabled = False
        Me.trbContourBinaryThresholdAfter.Location = New System.Drawing.Point(124, 360)
        Me.trbContourBinaryThresholdAfter.Maximum = 255
        Me.trbContourBinaryThresholdAfter.Name = "trbContourBinaryThresholdAfter"
        Me.trbContourBinaryThresholdAfter.Size = New System.Drawing.Size(80, 45)
        Me.trbContourBinaryThresholdAfter.TabIndex = 301
        Me.trbContourBinaryThresholdAfter.TickStyle = System.Windows.Forms.TickStyle.None
        Me.ToolTip1.SetToolTip(Me.trbContourBinaryThresholdAfter, "カーソルキー→で1増加、カーソルキー←で1減少")
        Me.trbContourBinaryThresholdAfter.Value = 210
        '
        'btnCopyOriginImage
        '
        Me.btnCopyOriginImage.Location = New System.Drawing.Point(164, 33)
        Me.btnCopyOriginImage.Name = "btnCopyOriginImage"
        Me.btnCopyOriginImage.Size = New System.Drawing.Size(66, 23)
        Me.btnCopyOriginImage.TabIndex = 295
        Me.btnCopyOriginImage.Text = "原画"
        Me.btnCopyOriginImage.UseVisualStyleBackColor = True
        '
        'btnAdjustmentAddColor
        '
        Me.btnAdjustmentAddColor.Location = New System.Drawing.Point(46, 247)
        Me.btnAdjustmentAddColor.Name = "btnAdjustmentAddColor"
        Me.btnAdjustmentAddColor.Size = New System.Drawing.Size(40, 23)
        Me.btnAdjustmentAddColor.TabIndex = 294
        Me.btnAdjustmentAddColor.Text = "追加"
        Me.btnAdjustmentAddColor.UseVisualStyleBackColor = True
        '
        'pbxAdjustmentAddColor
        '
        Me.pbxAdjustmentAddColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pbxAdjustmentAddColor.Location = New System.Drawing.Point(20, 249)
        Me.pbxAdjustmentAddColor.Name = "pbxAdjustmentAddColor"
        Me.pbxAdjustmentAddColor.Size = New System.Drawing.Size(20, 20)
        Me.pbxAdjustmentAddColor.TabIndex = 293
        Me.pbxAdjustmentAddColor.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pbxAdjustmentAddColor, "クリックで色選択")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(9, 13)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 12)
        Me.Label22.TabIndex = 292
        Me.Label22.Text = "画像コピー"
        '
        'btnCopyBaseCartoonImage
        '
        Me.btnCopyBaseCartoonImage.Location = New System.Drawing.Point(92, 33)
        Me.btnCopyBaseCartoonImage.Name = "btnCopyBaseCartoonImage"
        Me.btnCopyBaseCartoonImage.Size = New System.Drawing.Size(66, 23)
        Me.btnCopyBaseCartoonImage.TabIndex = 291
        Me.btnCopyBaseCartoonImage.Text = "基調画像"
        Me.btnCopyBaseCartoonImage.UseVisualStyleBackColor = True
        '
        'ckbxAdjustmentTransparent
        '
        Me.ckbxAdjustmentTransparent.AutoSize = True
        Me.ckbxAdjustmentTransparent.Location = New System.Drawing.Point(15, 589)
        Me.ckbxAdjustmentTransparent.Name = "ckbxAdjustmentTransparent"
        Me.ckbxAdjustmentTransparent.Size = New System.Drawing.Size(166, 16)
        Me.ckbxAdjustmentTransparent.TabIndex = 290
        Me.ckbxAdjustmentTransparent.Text = "挿入時に背景色を透過にする"
        Me.ckbxAdjustmentTransparent.UseVisualStyleBackColor = True
        '
        'pbxAdjustmentInsertToSlideExit
        '
        Me.pbxAdjustmentInsertToSlideExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAdjustmentInsertToSlideExit.Image = CType(resources.GetObject("pbxAdjustmentInsertToSlideExit.Image"), System.Drawing.Image)
        Me.pbxAdjustmentInsertToSlideExit.Location = New System.Drawing.Point(67, 621)
        Me.pbxAdjustmentInsertToSlideExit.Name = "pbxAdjustmentInsertToSlideExit"
        Me.pbxAdjustmentInsertToSlideExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxAdjustmentInsertToSlideExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAdjustmentInsertToSlideExit.TabIndex = 289
        Me.pbxAdjustmentInsertToSlideExit.TabStop = False
        '
        'pbxAdjustmentExit
        '
        Me.pbxAdjustmentExit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAdjustmentExit.Image = CType(resources.GetObject("pbxAdjustmentExit.Image"), System.Drawing.Image)
        Me.pbxAdjustmentExit.Location = New System.Drawing.Point(41, 621)
        Me.pbxAdjustmentExit.Name = "pbxAdjustmentExit"
        Me.pbxAdjustmentExit.Size = New System.Drawing.Size(20, 20)
        Me.pbxAdjustmentExit.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAdjustmentExit.TabIndex = 288
        Me.pbxAdjustmentExit.TabStop = False
        '
        'pbxAdjustmentInsertToSlide
        '
        Me.pbxAdjustmentInsertToSlide.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pbxAdjustmentInsertToSlide.Image = CType(resources.GetObject("pbxAdjustmentInsertToSlide.Image"), System.Drawing.Image)
        Me.pbxAdjustmentInsertToSlide.Location = New System.Drawing.Point(15, 621)
        Me.pbxAdjustmentInsertToSlide.Name = "pbxAdjustmentInsertToSlide"
        Me.pbxAdjustmentInsertToSlide.Size = New System.Drawing.Size(20, 20)
        Me.pbxAdjustmentInsertToSlide.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAdjustmentInsertToSlide.TabIndex = 287
        Me.pbxAdjustmentInsertToSlide.TabStop = False
        '
        'btnCopyCatoonizeImage
        '
        Me.btnCopyCatoonizeImage.Location = New System.Drawing.Point(18, 33)
        Me.btnCopyCatoonizeImage.Name = "btnCopyCatoonizeImage"
        Me.btnCopyCatoonizeImage.Size = New System.Drawing.Size(68, 23)
        Me.btnCopyCatoonizeImage.TabIndex = 286
        Me.btnCopyCatoonizeImage.Text = "変換画像"
        Me.btnCopyCatoonizeImage.UseVisualStyleBackColor = True
        '
        'btnColorChange
        '
        Me.btnColorChange.Location = New System.Drawing.Point(19, 276)
        Me.btnColorChange.Name = "btnColorChange"
        Me.btnColorChange.Size = New System.Drawing.Size(162, 23)
        Me.btnColorChange.TabIndex = 285
        Me.btnColorChange.Text = "色変更"
        Me.btnColorChange.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 74)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(99, 12)
        Me.Label21.TabIndex = 284
        Me.Label21.Text = "選択範囲の色変更"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(127, 98)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 12)
        Me.Label17.TabIndex = 283
        Me.Label17.Text = "変更後"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(30, 98)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(41, 12)
        Me.Label20.TabIndex = 282
        Me.Label20.Text = "変更前"
        '
        'dgvColorComponentAlt
        '
        Me.dgvColorComponentAlt.AllowUserToAddRows = False
        Me.dgvColorComponentAlt.AllowUserToDeleteRows = False
        Me.dgvColorComponentAlt.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColorComponentAlt.Location = New System.Drawing.Point(115, 121)
        Me.dgvColorComponentAlt.MultiSelect = False
        Me.dgvColorComponentAlt.Name = "dgvColorComponentAlt"
        Me.dgvColorComponentAlt.RowTemplate.Height = 21
        Me.dgvColorComponentAlt.Size = New System.Drawing.Size(66, 120)
        Me.dgvColorComponentAlt.TabIndex = 281
        '
        'dgvColorComponentSrc
        '
        Me.dgvColorComponentSrc.AllowUserToAddRows = False
        Me.dgvColorComponentSrc.AllowUserToDeleteRows = False
        Me.dgvColorComponentSrc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvColorComponentSrc.Location = New System.Drawing.Point(18, 121)
        Me.dgvColorComponentSrc.MultiSelect = False
        Me.dgvColorComponentSrc.Name = "dgvColorComponentSrc"
        Me.dgvColorComponentSrc.RowTemplate.Height = 21
        Me.dgvColorComponentSrc.Size = New System.Drawing.Size(66, 120)
        Me.dgvColorComponentSrc.TabIndex = 280
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ArrowUp")
        '
        'frmCartoon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 681)
        Me.Controls.Add(Me.tbcOperation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.Name = "frmCartoon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "アニメ顔エディタ"
        Me.tbcOperation.ResumeLayout(False)
        Me.tbpBaseCartoon.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.pbxBaseCartoon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBaseInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBaseInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBandColorNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBaseExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbBrightnessBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContrastBefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAnimize.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.pbxSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbNose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbMouth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEyeLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbEyeRight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbChin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxBinaryInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpAdjustment.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.pbxAdjustment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourTransparencyAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trbContourBinaryThresholdAfter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAdjustmentAddColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAdjustmentInsertToSlideExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAdjustmentExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAdjustmentInsertToSlide, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvColorComponentAlt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvColorComponentSrc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
