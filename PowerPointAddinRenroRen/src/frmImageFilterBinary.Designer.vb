<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pbxSource As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBinary As System.Windows.Forms.PictureBox
    Friend WithEvents tbcOperation As System.Windows.Forms.TabControl
    Friend WithEvents tbpSource As System.Windows.Forms.TabPage
    Friend WithEvents trbThresholdSingle As System.Windows.Forms.TrackBar
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents trbBlur As System.Windows.Forms.TrackBar
    Friend WithEvents tmrBlur As System.Windows.Forms.Timer
    Friend WithEvents tmrThresholdSingle As System.Windows.Forms.Timer
    Friend WithEvents pbxColorPaintSingle As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pnlFilted As System.Windows.Forms.Panel
    Friend WithEvents pnlSource As System.Windows.Forms.Panel
    Friend WithEvents pbxSingleTransparentColor As System.Windows.Forms.PictureBox
    Friend WithEvents ckbxTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudThresholdWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbxProfile As System.Windows.Forms.ComboBox
    Friend WithEvents txbBlue As System.Windows.Forms.TextBox
    Friend WithEvents tbpAny As System.Windows.Forms.TabPage
    Friend WithEvents pbxProfileAdd As System.Windows.Forms.PictureBox
    Friend WithEvents pbxProfileRemove As System.Windows.Forms.PictureBox
    Friend WithEvents trbLayerThreshold3 As System.Windows.Forms.TrackBar
    Friend WithEvents trbLayerThreshold2 As System.Windows.Forms.TrackBar
    Friend WithEvents trbLayerThreshold1 As System.Windows.Forms.TrackBar
    Friend WithEvents txbThresholdSingle As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tmrThreshold1 As System.Windows.Forms.Timer
    Friend WithEvents tmrThreshold2 As System.Windows.Forms.Timer
    Friend WithEvents tmrThreshold3 As System.Windows.Forms.Timer
    Friend WithEvents tbpSingle As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pbxColorDirect As System.Windows.Forms.PictureBox
    Friend WithEvents btnAnyColorAutoSet As System.Windows.Forms.Button
    Friend WithEvents trbLayerThreshold4 As System.Windows.Forms.TrackBar
    Friend WithEvents pbxLayerColor3 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLayerColor0 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLayerColor1 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLayerColor2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbxLayerColor4 As System.Windows.Forms.PictureBox
    Friend WithEvents trbLayerThreshold0 As System.Windows.Forms.TrackBar
    Friend WithEvents nudColorNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tmrThreshold0 As System.Windows.Forms.Timer
    Friend WithEvents tmrThreshold4 As System.Windows.Forms.Timer
    Friend WithEvents ckbxCombineLayer As System.Windows.Forms.CheckBox
    Friend WithEvents pbxProfileReload As System.Windows.Forms.PictureBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlOperation As System.Windows.Forms.Panel
    Friend WithEvents txbLayerThreshholdValue4 As System.Windows.Forms.TextBox
    Friend WithEvents txbLayerThreshholdValue3 As System.Windows.Forms.TextBox
    Friend WithEvents txbLayerThreshholdValue2 As System.Windows.Forms.TextBox
    Friend WithEvents txbLayerThreshholdValue1 As System.Windows.Forms.TextBox
    Friend WithEvents txbLayerThreshholdValue0 As System.Windows.Forms.TextBox
    Friend WithEvents btnSetColorInit As System.Windows.Forms.Button
    Friend WithEvents pbxColorInit As System.Windows.Forms.PictureBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnInitValue As System.Windows.Forms.Button
    Friend WithEvents lblPalette As System.Windows.Forms.Label
    Friend WithEvents tmrInit As System.Windows.Forms.Timer
    Friend WithEvents pnlCommon As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txbOriginHeight As System.Windows.Forms.TextBox
    Friend WithEvents txbOriginWidth As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents tbpTool As System.Windows.Forms.TabPage
    Friend WithEvents btnColorReplace As System.Windows.Forms.Button
    Friend WithEvents pbxColorReplaceDest As System.Windows.Forms.PictureBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pbxColorReplaceSrc As System.Windows.Forms.PictureBox
    Friend WithEvents btnTopLayerColorTransparent As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnSrcImgTrimingByTopLayerColor As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents tbcColorPalette As System.Windows.Forms.TabControl
    Friend WithEvents tpColor As System.Windows.Forms.TabPage
    Friend WithEvents tpClassicColor As System.Windows.Forms.TabPage
    Friend WithEvents pbxProfileUpdate As System.Windows.Forms.PictureBox
    Friend WithEvents pbxSourceThumbnail As PictureBox
    Friend WithEvents Label19 As Label
    Friend WithEvents trbContrastBefore As TrackBar
    Friend WithEvents txbContrast As TextBox
    Friend WithEvents tmrContrastBefore As Timer
    Friend WithEvents nudColorCut As NumericUpDown
    Friend WithEvents Label20 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label21 As Label
    Friend WithEvents nudMosaicPIxel As NumericUpDown
    Friend WithEvents rbtnMosaic As RadioButton
    Friend WithEvents rbtnSimilarColor As RadioButton
    Friend WithEvents pbxPreviewWholeImageAny As PictureBox
    Friend WithEvents pbxBinaryInsertToSlideExit As PictureBox
    Friend WithEvents pbxExit As PictureBox
    Friend WithEvents pbxBinaryInsertToSlide As PictureBox
    Friend WithEvents ckbxColorReverse As CheckBox
    Friend WithEvents pbxCutOutSource As PictureBox
    Friend WithEvents pbxTemplateImageSet As PictureBox
    Friend WithEvents Label9 As Label
    Friend WithEvents pbxImageLoad As PictureBox
    Friend WithEvents Label22 As Label
    Friend WithEvents txbBrightnessBefore As TextBox
    Friend WithEvents trbBrightnessBefore As TrackBar
    Friend WithEvents txbGammerBefore As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents trbGammerBefore As TrackBar
    Friend WithEvents tmrBrightnessBefore As Timer
    Friend WithEvents tmrGammerBefore As Timer
    Friend WithEvents pbxImageSaveQuick As PictureBox
    Friend WithEvents pbxImageLoadQuick As PictureBox
    Friend WithEvents pbxImageSave As PictureBox

    Private Const PROFILE_NAME_DEFAULT As String = "既定"
    Private Const PROFILE_NAME_PREVIOUS As String = "前回"
    Private m_bProduct As Boolean
    Private m_sProfileXmlFile As String
    Private m_sTempFile As String
    Private m_sQuickFile As String
    Private p_EvnobexXmlProfile As evnobex.evnobexXml = New evnobex.evnobexXml()
    Private m_lstPbxPalette As List(Of PictureBox)
    Private m_pbxPaletteSelected As PictureBox
    Private m_arrColor(6, 10) As cExcelColor
    Private m_arrClassicColor(5, 8) As cExcelColor
    Private m_pbxSelectedColor As PictureBox
    Private m_imgAtom As Bitmap
    Private m_imgOrigin As Bitmap
    Private m_imgBinary As Bitmap
    Private m_imgTemplate As Bitmap
    Private m_nExpandRate As Integer
    Private m_pbxSelectedArea As PictureBox
    Private m_arrLayer(4) As cLayer
    Private m_arrBmpBlur(5) As Bitmap
    Private m_bMouseRight As Boolean
    Private m_ptMouseStart As Point
    Private m_ptMouseEnd As Point
    Private m_bShift As Boolean
    Private m_bReverseProcessed As Boolean
    Private m_nBlur As Integer
    Private m_nContrast As Integer
    Private m_nBrightness As Integer
    Private m_nGammer As Integer
    Private m_nBinary As Integer
    Private m_arrThresholdTemp(4) As Integer
End Class
