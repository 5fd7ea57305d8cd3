' Declares the shared state of a Windows Forms form, and this part has no methods: three profile
' name constants, an XML profile path and object, integer image settings in before and after
' groups, undo fields, color and layer lists, and mouse-tracking fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

#Region "共通宣言"
    ''' <summary>
    ''' Only the default constant has an explicit As String; the other two take String from their
    ''' literals.
    ''' </summary>
    Const PROFILE_NAME_DEFAULT As String = "既定"
    Const PROFILE_NAME_PENCIL = "画用紙(色鉛筆)"
    Const PROFILE_NAME_OILPAINT = "キャンバス(油絵)"

    Private m_sProfileXmlFile As String     'プロファイル用XMLファイル
    Private p_EvnobexXmlProfile As evnobex.evnobexXml   'プロファイル情報

    Private m_nExpandRate As Integer        '拡大率
    Private m_nBrightnessBefore As Integer  '反転前の明度
    Private m_nContrastBefore As Integer    '反転前のコントラスト

    ''' <summary>
    ''' Gamma setting of the before group, paired with m_nGammerAfter in the after group.
    ''' </summary>
    Private m_nGammerBefore As Integer

    Private m_nBrightnessAfter As Integer
    Private m_nContrastAfter As Integer     '反転後のコントラスト
    Private m_nGammerAfter As Integer

    Private m_nContourAfter As Integer      '反転後の輪郭
    Private m_nContourBinaryThresholdAfter As Integer   '反転後の輪郭用二値
    Private m_nContourTransparencyAfter As Integer  '反転後の輪郭用透過率
    Private m_nContourReduceColorAfter As Integer '反転後の輪郭用の色数


    ''' <summary>
    ''' These three undo fields hold one snapshot at a time: a list of flags, one bitmap and one row
    ''' number.
    ''' </summary>
    Private m_lstUndoComponentEnable As List(Of Boolean)    'Undo用Enable(成分選択)
    Private m_bmpUndo As Bitmap             'Undo用イメージデータ(成分選択)
    Private m_nRowUndo As Integer           'Undoの行( 1から開始)

    Private m_lstClAll As List(Of Color)       '全色

    'レイヤーリストのインデックス
    Private m_nLayerIndex As Integer    '選択しているレイヤーのインデックス
    Private m_nColorUseNumber As Integer    '使用色数

    Private m_lstLayer As List(Of cLayer)            'レイヤーのリスト

    '画像選択用
    Private m_pbxSelectedArea As PictureBox

    ''' <summary>
    ''' Left and right button states are separate flags, so both can be True at once.
    ''' </summary>
    Private m_bMouseRight As Boolean        '三角形描画可
    Private m_bMouseLeft As Boolean        '三角形描画可
    Private m_bMouseLeftLayer As Boolean    'レイヤー用
    Private m_ptMouseStart As Point         '記憶座標
    Private m_nLayerPrevRow As Integer      '前回のリスト番号

    Private m_bColorComponentSingle As Boolean  'レイヤー追加後は単一選択(色だけ)

#End Region


End Class
