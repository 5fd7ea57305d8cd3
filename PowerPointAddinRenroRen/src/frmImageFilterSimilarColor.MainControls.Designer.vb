Partial Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlFilted As System.Windows.Forms.Panel
    Friend WithEvents pbxBinary As System.Windows.Forms.PictureBox
    Friend WithEvents pnlSource As System.Windows.Forms.Panel
    Friend WithEvents pbxSource As System.Windows.Forms.PictureBox
    Friend WithEvents pnlOperation As System.Windows.Forms.Panel

    Friend WithEvents tbcOperation As System.Windows.Forms.TabControl
    Friend WithEvents cmsImageOp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiLayerRemove As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents tbpColorComponent As System.Windows.Forms.TabPage
    Friend WithEvents dgvColorComponent As System.Windows.Forms.DataGridView

    Friend WithEvents pbxCombine As System.Windows.Forms.PictureBox
    Friend WithEvents imgLstPen As System.Windows.Forms.ImageList
    Friend WithEvents cbxSortOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tsmiLayerMerge As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pbxPreviewWholeImage As System.Windows.Forms.PictureBox
    Friend WithEvents tsmiCombineSelectedLayer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLayerReDraw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckbxCombineAllLayerKeep As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbxFilxDot As System.Windows.Forms.PictureBox
    Friend WithEvents pbxProjectLoad As System.Windows.Forms.PictureBox
    Friend WithEvents pbxProjectSave As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBinaryInsertToSlideExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBinaryInsertToSlide As System.Windows.Forms.PictureBox
    Friend WithEvents imglstEtc As System.Windows.Forms.ImageList
    Friend WithEvents bgwk00 As System.ComponentModel.BackgroundWorker
    Friend WithEvents lblProceed As System.Windows.Forms.Label
    Friend WithEvents ckbxInsertDisplayImage As System.Windows.Forms.CheckBox
    Friend WithEvents tbpLayer As System.Windows.Forms.TabPage
    Friend WithEvents pbxProfileUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbxProfileRemove As System.Windows.Forms.PictureBox
    Friend WithEvents pbxProfileAdd As System.Windows.Forms.PictureBox
    Friend WithEvents cbxProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudThresholdBlack As System.Windows.Forms.NumericUpDown
    Friend WithEvents pbxAutoStop As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudThresholdArea As System.Windows.Forms.NumericUpDown
    Friend WithEvents ckbxLayerSingleGeneral As System.Windows.Forms.CheckBox
    Friend WithEvents cbxCutOutPattern As System.Windows.Forms.ComboBox
    Friend WithEvents nudPenSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudColorUseNumber As System.Windows.Forms.NumericUpDown
End Class
