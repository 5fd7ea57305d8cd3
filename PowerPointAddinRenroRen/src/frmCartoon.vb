' Declares a Windows Forms form class together with its cleanup and construction. The WithEvents
' control fields receive their instances from InitializeComponent, which the constructor calls.
' The private fields hold images, bitmaps, color lists, selector-form references, integer settings
' and flags as state shared across the class's methods. Dispose releases the designer's components
' container and then hands off to the base Form, whichever way the first step ends.
#Region "Imports"

Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Runtime.InteropServices
Imports System.Web
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core
Imports Microsoft.VisualBasic

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCartoon
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally guarantees MyBase.Dispose runs even if disposing the components
        ' container throws, so the form's own resources are still released.
        Try
            ' Components are released only when disposing is True, meaning an explicit Dispose
            ' call rather than finalization. The Nothing check covers forms where the designer
            ' created no container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Base Form disposal releases the window handle and the child controls, so it must run
            ' last regardless of the branch above.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods bind to these controls' events through Handles clauses. Friend
    ''' access keeps the fields visible within the assembly while InitializeComponent assigns them;
    ''' until then each is Nothing.
    ''' </summary>
    Friend WithEvents trbNose As System.Windows.Forms.TrackBar
    Friend WithEvents txbMouth As System.Windows.Forms.TextBox
    Friend WithEvents trbMouth As System.Windows.Forms.TrackBar
    Friend WithEvents tbpAdjustment As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents pbxAdjustment As System.Windows.Forms.PictureBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dgvColorComponentAlt As System.Windows.Forms.DataGridView
    Friend WithEvents dgvColorComponentSrc As System.Windows.Forms.DataGridView
    Friend WithEvents btnColorChange As System.Windows.Forms.Button
    Friend WithEvents btnCopyCatoonizeImage As System.Windows.Forms.Button
    Friend WithEvents pbxAdjustmentInsertToSlideExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxAdjustmentExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxAdjustmentInsertToSlide As System.Windows.Forms.PictureBox
    Friend WithEvents ckbxAnimizeTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents ckbxAdjustmentTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents btnCopyBaseCartoonImage As System.Windows.Forms.Button
    Friend WithEvents pbxBaseInsertToSlideExit As System.Windows.Forms.PictureBox
    Friend WithEvents pbxBaseInsertToSlide As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ckbxBaseCartoonTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents pbxAdjustmentAddColor As System.Windows.Forms.PictureBox
    Friend WithEvents btnAdjustmentAddColor As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnCopyOriginImage As System.Windows.Forms.Button
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txbContourTransparencyAfter As System.Windows.Forms.TextBox
    Friend WithEvents trbContourTransparencyAfter As System.Windows.Forms.TrackBar
    Friend WithEvents trbContourAfter As System.Windows.Forms.TrackBar
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ckbxUseContour As System.Windows.Forms.CheckBox
    Friend WithEvents txbContourAfter As System.Windows.Forms.TextBox
    Friend WithEvents trbContourBinaryThresholdAfter As System.Windows.Forms.TrackBar
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txbContourBinaryThresholdAfter As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These three Timer fields are WithEvents like the controls, so their Tick events can be
    ''' handled through Handles clauses once InitializeComponent creates them.
    ''' </summary>
    Friend WithEvents tmrContourAfter As System.Windows.Forms.Timer
    Friend WithEvents tmrContourBinaryThresholdAfter As System.Windows.Forms.Timer
    Friend WithEvents tmrContourTransparencyAfter As System.Windows.Forms.Timer
    Friend WithEvents btnContourErase As System.Windows.Forms.Button
    Friend WithEvents btnContourEnable As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnSelectWindowStatushange As System.Windows.Forms.Button
    Friend WithEvents ckbxGrayscale As System.Windows.Forms.CheckBox

#Region "Members.Privayte"
    Private m_sTempFile As String

    Private m_nContourAfter As Integer
    Private m_nContourBinaryThresholdAfter As Integer
    Private m_nContourTransparencyAfter As Integer
    Private m_ptPrevLocation As Point

    ''' <summary>
    ''' Each of the six selector fields holds its own frmCartoonPartSelecter reference and stays
    ''' Nothing until assigned. Code must check them before use.
    ''' </summary>
    Private m_frmEyeLeft As frmCartoonPartSelecter
    Private m_frmEyeRight As frmCartoonPartSelecter
    Private m_frmNose As frmCartoonPartSelecter
    Private m_frmMouth As frmCartoonPartSelecter
    Private m_frmChin As frmCartoonPartSelecter
    Private m_frmColorChange As frmCartoonPartSelecter

    ''' <summary>
    ''' These Bitmap fields, like the Image fields below, are not released by the Dispose override
    ''' above, which disposes only the components container.
    ''' </summary>
    Private m_bmpEyeLeftCapture As Bitmap
    Private m_bmpEyeRightCapture As Bitmap
    Private m_bmpNoseCapture As Bitmap
    Private m_bmpMouseCapture As Bitmap

    Private m_imgAtom As Image              '建物/人物本体(無色透過)
    Private m_imgOrigin As Image            '元画像
    Private m_imgCapture As Image
    Private m_imgCapturePaste As Image      'キャプチャ貼り付け先(貼り付け時に背景の外部合成の為に必要)
    Private m_imgCartoon As Image           '漫画
    Private m_imgCartoonBackup As Image
    Private m_imgCapturePasteBackup As Image
    Private m_imgChinUppper As Image        'あご輪郭(上)(透過)
    Private m_imgChinLower As Image         'あご輪郭(下)(元画像)
    Private m_imgChin As Image              'あご輪郭
    Private m_imgChinReal As Image          'あご輪郭(ストレッチ)
    Private m_imgContourSrc As Image        '輪郭(背景透過済)
    Private m_imgContour As Image           '輪郭(透過中)

    ''' <summary>
    ''' Integer fields such as this one start at 0 until assigned.
    ''' </summary>
    Private m_nChinY As Integer

    Private m_imgAdjustmentOrigin As Image

    ''' <summary>
    ''' All four color lists start as Nothing. Each must be created with New before items are added
    ''' or read, or a NullReferenceException results.
    ''' </summary>
    Private m_lstColorsOrigin As List(Of Drawing.Color)
    Private m_lstColorsOriginAlt As List(Of Drawing.Color)
    Private m_lstColors As List(Of Drawing.Color)
    Private m_lstColorsAlt As List(Of Drawing.Color)

    ''' <summary>
    ''' These Boolean flags default to False when the form is constructed.
    ''' </summary>
    Private m_bAdjustmentIsOrigin As Boolean
    Private m_bEyesFirst As Boolean
    Private m_bSourceAlt As Boolean

    ''' <summary>
    ''' These integer settings start at 0 rather than at any control's value until code assigns
    ''' them.
    ''' </summary>
    Private m_nBandColorNumber As Integer
    Private m_nContrastBefore As Integer
    Private m_nContrastAfter As Integer
    Private m_nBrightnessBefore As Integer
    Private m_nBrightnessAfter As Integer

    ''' <summary>
    ''' This flag defaults to False.
    ''' </summary>
    Private m_bKeyControl As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent must run before any other setup. Code placed ahead of it would find
    ''' every WithEvents control field still Nothing.
    ''' </summary>
    Public Sub New()

        'この呼び出しはデザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

End Class
