Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core


Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RibbonWe))
        Me.Tab1 = Me.Factory.CreateRibbonTab()
        Me.Tab4 = Me.Factory.CreateRibbonTab()
        Me.grpLayout = Me.Factory.CreateRibbonGroup()
        Me.Menu11 = Me.Factory.CreateRibbonMenu()
        Me.btnGridArrangementSlide = Me.Factory.CreateRibbonButton()
        Me.btnGridArrangementMount = Me.Factory.CreateRibbonButton()
        Me.btnSwap = Me.Factory.CreateRibbonButton()
        Me.btnSameSize = Me.Factory.CreateRibbonButton()
        Me.Box3 = Me.Factory.CreateRibbonBox()
        Me.Label3 = Me.Factory.CreateRibbonLabel()
        Me.btnSameWidth = Me.Factory.CreateRibbonButton()
        Me.btnSameHeight = Me.Factory.CreateRibbonButton()
        Me.Box7 = Me.Factory.CreateRibbonBox()
        Me.Label5 = Me.Factory.CreateRibbonLabel()
        Me.btnAlignmentTop = Me.Factory.CreateRibbonButton()
        Me.btnAlignmentBottom = Me.Factory.CreateRibbonButton()
        Me.Box1 = Me.Factory.CreateRibbonBox()
        Me.btnSpreadV = Me.Factory.CreateRibbonButton()
        Me.btnNarrowV = Me.Factory.CreateRibbonButton()
        Me.btnSpreadH = Me.Factory.CreateRibbonButton()
        Me.btnNarrowH = Me.Factory.CreateRibbonButton()
        Me.Separator1 = Me.Factory.CreateRibbonSeparator()
        Me.Menu9 = Me.Factory.CreateRibbonMenu()
        Me.btnAlignTop = Me.Factory.CreateRibbonButton()
        Me.btnAlignLeft = Me.Factory.CreateRibbonButton()
        Me.btnAlignBottom = Me.Factory.CreateRibbonButton()
        Me.btnAlignRight = Me.Factory.CreateRibbonButton()
        Me.Menu2 = Me.Factory.CreateRibbonMenu()
        Me.btnLineSameH = Me.Factory.CreateRibbonButton()
        Me.btnLineSameV = Me.Factory.CreateRibbonButton()
        Me.btnArrowEndPoint = Me.Factory.CreateRibbonButton()
        Me.btnArrowReverse = Me.Factory.CreateRibbonButton()
        Me.btnArrowBoth = Me.Factory.CreateRibbonButton()
        Me.btnArrowNon = Me.Factory.CreateRibbonButton()
        Me.btnShapeCopyAllSlide = Me.Factory.CreateRibbonButton()
        Me.btnColorSame = Me.Factory.CreateRibbonButton()
        Me.btnFrameSameWidth = Me.Factory.CreateRibbonButton()
        Me.RemoveSlideObjectAll = Me.Factory.CreateRibbonButton()
        Me.grpConstruction = Me.Factory.CreateRibbonGroup()
        Me.btnAutoShape = Me.Factory.CreateRibbonButton()
        Me.btn0degree = Me.Factory.CreateRibbonButton()
        Me.btnShapeLine = Me.Factory.CreateRibbonButton()
        Me.Menu4 = Me.Factory.CreateRibbonMenu()
        Me.btnDivideHalfUpper = Me.Factory.CreateRibbonButton()
        Me.btnDivideHalfRight = Me.Factory.CreateRibbonButton()
        Me.btnDivideHalfLower = Me.Factory.CreateRibbonButton()
        Me.btnDivideHalfLeft = Me.Factory.CreateRibbonButton()
        Me.Menu5 = Me.Factory.CreateRibbonMenu()
        Me.btnRegion = Me.Factory.CreateRibbonButton()
        Me.btnResizeByPoint = Me.Factory.CreateRibbonButton()
        Me.Menu10 = Me.Factory.CreateRibbonMenu()
        Me.btnSameWH_W = Me.Factory.CreateRibbonButton()
        Me.btnSameWH_H = Me.Factory.CreateRibbonButton()
        Me.Menu7 = Me.Factory.CreateRibbonMenu()
        Me.btnTriangleIsosceles = Me.Factory.CreateRibbonButton()
        Me.btnTriangleRight = Me.Factory.CreateRibbonButton()
        Me.btnArc = Me.Factory.CreateRibbonButton()
        Me.Menu6 = Me.Factory.CreateRibbonMenu()
        Me.btnShapesCenterV = Me.Factory.CreateRibbonButton()
        Me.btnShapesCenterH = Me.Factory.CreateRibbonButton()
        Me.btnShapesMove = Me.Factory.CreateRibbonButton()
        Me.btnCenterLocate = Me.Factory.CreateRibbonButton()
        Me.btnJoinShape = Me.Factory.CreateRibbonButton()
        Me.btnAdjustCenter = Me.Factory.CreateRibbonButton()
        Me.btnCopyLocate = Me.Factory.CreateRibbonButton()
        Me.btnCopyDistance = Me.Factory.CreateRibbonButton()
        Me.btnColorPaint = Me.Factory.CreateRibbonButton()
        Me.btnResize = Me.Factory.CreateRibbonButton()
        Me.btnColorFind = Me.Factory.CreateRibbonButton()
        Me.Menu3 = Me.Factory.CreateRibbonMenu()
        Me.btnDevideRectangle = Me.Factory.CreateRibbonButton()
        Me.btnSliceByRadial = Me.Factory.CreateRibbonButton()
        Me.btnRotationCopy = Me.Factory.CreateRibbonButton()
        Me.btnConcentric = Me.Factory.CreateRibbonButton()
        Me.btnSpiral = Me.Factory.CreateRibbonButton()
        Me.btnKaleidoscope = Me.Factory.CreateRibbonButton()
        Me.btnCurve = Me.Factory.CreateRibbonButton()
        Me.btnFreeForm = Me.Factory.CreateRibbonButton()
        Me.btnDecoMoji = Me.Factory.CreateRibbonButton()
        Me.btnFaintCharacter = Me.Factory.CreateRibbonButton()
        Me.btnBugEatenMoji = Me.Factory.CreateRibbonButton()
        Me.btnCalendar = Me.Factory.CreateRibbonButton()
        Me.btnSandPattern = Me.Factory.CreateRibbonButton()
        Me.btnMaterialPattern = Me.Factory.CreateRibbonButton()
        Me.btnGifAnimation = Me.Factory.CreateRibbonButton()
        Me.btnTracePaper = Me.Factory.CreateRibbonButton()
        Me.btnGraphPaper = Me.Factory.CreateRibbonButton()
        Me.btnRuler = Me.Factory.CreateRibbonButton()
        Me.grpStandard = Me.Factory.CreateRibbonGroup()
        Me.Box2 = Me.Factory.CreateRibbonBox()
        Me.btnRotateLeft90 = Me.Factory.CreateRibbonButton()
        Me.btnRotateRight90 = Me.Factory.CreateRibbonButton()
        Me.btnBringToFront = Me.Factory.CreateRibbonButton()
        Me.btnSendToBack = Me.Factory.CreateRibbonButton()
        Me.Box4 = Me.Factory.CreateRibbonBox()
        Me.btnRotateMirrorH = Me.Factory.CreateRibbonButton()
        Me.btnRotateMirrorV = Me.Factory.CreateRibbonButton()
        Me.btnRotateSymmetric = Me.Factory.CreateRibbonButton()
        Me.btnGrouplize = Me.Factory.CreateRibbonButton()
        Me.Box6 = Me.Factory.CreateRibbonBox()
        Me.btnLineNon = Me.Factory.CreateRibbonButton()
        Me.btnZOrder = Me.Factory.CreateRibbonButton()
        Me.so = Me.Factory.CreateRibbonMenu()
        Me.btnMergeUnion = Me.Factory.CreateRibbonButton()
        Me.btnMergeCombine = Me.Factory.CreateRibbonButton()
        Me.bthMergeFragment = Me.Factory.CreateRibbonButton()
        Me.btnMergeIntersect = Me.Factory.CreateRibbonButton()
        Me.btnergeSubtract = Me.Factory.CreateRibbonButton()
        Me.grpShape = Me.Factory.CreateRibbonGroup()
        Me.btnAutoShapeReadOnly = Me.Factory.CreateRibbonButton()
        Me.btnGifAnimationFree = Me.Factory.CreateRibbonButton()
        Me.btnMosaicFree = Me.Factory.CreateRibbonButton()
        Me.grpEtc = Me.Factory.CreateRibbonGroup()
        Me.btnAbout = Me.Factory.CreateRibbonButton()
        Me.grpActivation = Me.Factory.CreateRibbonGroup()
        Me.btnActivation = Me.Factory.CreateRibbonButton()
        Me.btnTrial = Me.Factory.CreateRibbonButton()
        Me.tmrClipboardCopy = New System.Windows.Forms.Timer(Me.components)
        Me.TabImage = Me.Factory.CreateRibbonTab()
        Me.grpImageEdit = Me.Factory.CreateRibbonGroup()
        Me.btnImgFilterBinaryColor = Me.Factory.CreateRibbonButton()
        Me.btnImgFilterSimilarColor = Me.Factory.CreateRibbonButton()
        Me.btnImgFilterCartoon = Me.Factory.CreateRibbonButton()
        Me.btnImgFilterMosaic = Me.Factory.CreateRibbonButton()
        Me.btnImgFilter0degree = Me.Factory.CreateRibbonButton()
        Me.btnTrimingTool = Me.Factory.CreateRibbonButton()
        Me.grpImagePixel = Me.Factory.CreateRibbonGroup()
        Me.btnPixelResize = Me.Factory.CreateRibbonButton()
        Me.Menu13 = Me.Factory.CreateRibbonMenu()
        Me.btnIcon16 = Me.Factory.CreateRibbonButton()
        Me.btnIcon20 = Me.Factory.CreateRibbonButton()
        Me.btnIcon32 = Me.Factory.CreateRibbonButton()
        Me.btnIcon64 = Me.Factory.CreateRibbonButton()
        Me.btnIcon128 = Me.Factory.CreateRibbonButton()
        Me.btnIcon256 = Me.Factory.CreateRibbonButton()
        Me.btnIcon512 = Me.Factory.CreateRibbonButton()
        Me.Menu14 = Me.Factory.CreateRibbonMenu()
        Me.btnImportImageClipboard = Me.Factory.CreateRibbonButton()
        Me.btnImportImageFile = Me.Factory.CreateRibbonButton()
        Me.grpImageTool = Me.Factory.CreateRibbonGroup()
        Me.btnAdjustCenter2 = Me.Factory.CreateRibbonButton()
        Me.Box5 = Me.Factory.CreateRibbonBox()
        Me.btnBringToFront2 = Me.Factory.CreateRibbonButton()
        Me.btnSendToBack2 = Me.Factory.CreateRibbonButton()
        Me.btnZOrder2 = Me.Factory.CreateRibbonButton()
        Me.btnGrouplize2 = Me.Factory.CreateRibbonButton()
        Me.Menu12 = Me.Factory.CreateRibbonMenu()
        Me.btnRegion2 = Me.Factory.CreateRibbonButton()
        Me.btnResizeByPoint2 = Me.Factory.CreateRibbonButton()
        Me.grpImageSlide = Me.Factory.CreateRibbonGroup()
        Me.RemoveSlideObjectAll2 = Me.Factory.CreateRibbonButton()
        Me.grpImageAutoShape = Me.Factory.CreateRibbonGroup()
        Me.btnAutoShape2 = Me.Factory.CreateRibbonButton()
        Me.tmrProtectTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Tab1.SuspendLayout()
        Me.Tab4.SuspendLayout()
        Me.grpLayout.SuspendLayout()
        Me.Box3.SuspendLayout()
        Me.Box7.SuspendLayout()
        Me.Box1.SuspendLayout()
        Me.grpConstruction.SuspendLayout()
        Me.grpStandard.SuspendLayout()
        Me.Box2.SuspendLayout()
        Me.Box4.SuspendLayout()
        Me.Box6.SuspendLayout()
        Me.grpShape.SuspendLayout()
        Me.grpEtc.SuspendLayout()
        Me.grpActivation.SuspendLayout()
        Me.TabImage.SuspendLayout()
        Me.grpImageEdit.SuspendLayout()
        Me.grpImagePixel.SuspendLayout()
        Me.grpImageTool.SuspendLayout()
        Me.Box5.SuspendLayout()
        Me.grpImageSlide.SuspendLayout()
        Me.grpImageAutoShape.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab1
        '
        Me.Tab1.ControlId.ControlIdType = Microsoft.Office.Tools.Ribbon.RibbonControlIdType.Mso
        Me.Tab1.Label = "TabAddIns"
        Me.Tab1.Name = "Tab1"
        '
        'Tab4
        '
        Me.Tab4.Groups.Add(Me.grpLayout)
        Me.Tab4.Groups.Add(Me.grpConstruction)
        Me.Tab4.Groups.Add(Me.grpStandard)
        Me.Tab4.Groups.Add(Me.grpShape)
        Me.Tab4.Groups.Add(Me.grpEtc)
        Me.Tab4.Groups.Add(Me.grpActivation)
        Me.Tab4.Label = "SKB図形"
        Me.Tab4.Name = "Tab4"
        '
        'grpLayout
        '
        Me.grpLayout.Items.Add(Me.Menu11)
        Me.grpLayout.Items.Add(Me.btnSwap)
        Me.grpLayout.Items.Add(Me.btnSameSize)
        Me.grpLayout.Items.Add(Me.Box3)
        Me.grpLayout.Items.Add(Me.Box7)
        Me.grpLayout.Items.Add(Me.Box1)
        Me.grpLayout.Items.Add(Me.Separator1)
        Me.grpLayout.Items.Add(Me.Menu9)
        Me.grpLayout.Items.Add(Me.Menu2)
        Me.grpLayout.Items.Add(Me.btnShapeCopyAllSlide)
        Me.grpLayout.Items.Add(Me.btnColorSame)
        Me.grpLayout.Items.Add(Me.btnFrameSameWidth)
        Me.grpLayout.Items.Add(Me.RemoveSlideObjectAll)
        Me.grpLayout.Label = "レイアウト"
        Me.grpLayout.Name = "grpLayout"
        '
        'Menu11
        '
        Me.Menu11.Image = CType(resources.GetObject("Menu11.Image"), System.Drawing.Image)
        Me.Menu11.Items.Add(Me.btnGridArrangementSlide)
        Me.Menu11.Items.Add(Me.btnGridArrangementMount)
        Me.Menu11.Label = "グリッド配置"
        Me.Menu11.Name = "Menu11"
        Me.Menu11.ShowImage = True
        '
        'btnGridArrangementSlide
        '
        Me.btnGridArrangementSlide.Image = CType(resources.GetObject("btnGridArrangementSlide.Image"), System.Drawing.Image)
        Me.btnGridArrangementSlide.Label = "スライド"
        Me.btnGridArrangementSlide.Name = "btnGridArrangementSlide"
        Me.btnGridArrangementSlide.ScreenTip = "スライドを台紙として、選択した複数図形をグリッド配置します。"
        Me.btnGridArrangementSlide.ShowImage = True
        '
        'btnGridArrangementMount
        '
        Me.btnGridArrangementMount.Image = CType(resources.GetObject("btnGridArrangementMount.Image"), System.Drawing.Image)
        Me.btnGridArrangementMount.Label = "台紙"
        Me.btnGridArrangementMount.Name = "btnGridArrangementMount"
        Me.btnGridArrangementMount.ScreenTip = "選択した複数図形の1番目を台紙として、2番目以降の選択図形をグリッド配置します。"
        Me.btnGridArrangementMount.ShowImage = True
        '
        'btnSwap
        '
        Me.btnSwap.Image = CType(resources.GetObject("btnSwap.Image"), System.Drawing.Image)
        Me.btnSwap.Label = "図形入替"
        Me.btnSwap.Name = "btnSwap"
        Me.btnSwap.ScreenTip = "選択した2つの図形を入替えます"
        Me.btnSwap.ShowImage = True
        '
        'btnSameSize
        '
        Me.btnSameSize.Image = CType(resources.GetObject("btnSameSize.Image"), System.Drawing.Image)
        Me.btnSameSize.Label = "同一サイズ"
        Me.btnSameSize.Name = "btnSameSize"
        Me.btnSameSize.ScreenTip = "選択した図形の2番目以降を1番目と同じサイズにします"
        Me.btnSameSize.ShowImage = True
        '
        'Box3
        '
        Me.Box3.Items.Add(Me.Label3)
        Me.Box3.Items.Add(Me.btnSameWidth)
        Me.Box3.Items.Add(Me.btnSameHeight)
        Me.Box3.Name = "Box3"
        '
        'Label3
        '
        Me.Label3.Label = "同一長"
        Me.Label3.Name = "Label3"
        '
        'btnSameWidth
        '
        Me.btnSameWidth.Image = CType(resources.GetObject("btnSameWidth.Image"), System.Drawing.Image)
        Me.btnSameWidth.Label = "同一幅"
        Me.btnSameWidth.Name = "btnSameWidth"
        Me.btnSameWidth.ScreenTip = "選択した図形の2番目以降の図形を1番目と同じ横幅にします"
        Me.btnSameWidth.ShowImage = True
        Me.btnSameWidth.ShowLabel = False
        Me.btnSameWidth.SuperTip = "回転角が0度を含む90度単位の図形のみ可能です。"
        '
        'btnSameHeight
        '
        Me.btnSameHeight.Image = CType(resources.GetObject("btnSameHeight.Image"), System.Drawing.Image)
        Me.btnSameHeight.Label = "同一高さ"
        Me.btnSameHeight.Name = "btnSameHeight"
        Me.btnSameHeight.ScreenTip = "選択した図形の2番目以降の図形を1番目と同じ高さにします"
        Me.btnSameHeight.ShowImage = True
        Me.btnSameHeight.ShowLabel = False
        Me.btnSameHeight.SuperTip = "回転角が0度を含む90度単位の図形のみ可能です。"
        '
        'Box7
        '
        Me.Box7.Items.Add(Me.Label5)
        Me.Box7.Items.Add(Me.btnAlignmentTop)
        Me.Box7.Items.Add(Me.btnAlignmentBottom)
        Me.Box7.Name = "Box7"
        '
        'Label5
        '
        Me.Label5.Label = "配置"
        Me.Label5.Name = "Label5"
        '
        'btnAlignmentTop
        '
        Me.btnAlignmentTop.Image = CType(resources.GetObject("btnAlignmentTop.Image"), System.Drawing.Image)
        Me.btnAlignmentTop.Label = "トップ"
        Me.btnAlignmentTop.Name = "btnAlignmentTop"
        Me.btnAlignmentTop.ScreenTip = "選択した図形の1番目の上辺と2番目の上辺の差でに3番目以降を配置します。"
        Me.btnAlignmentTop.ShowImage = True
        Me.btnAlignmentTop.ShowLabel = False
        Me.btnAlignmentTop.SuperTip = "対称図形の角度は0又は180度限定です。"
        '
        'btnAlignmentBottom
        '
        Me.btnAlignmentBottom.Image = CType(resources.GetObject("btnAlignmentBottom.Image"), System.Drawing.Image)
        Me.btnAlignmentBottom.Label = "ボトム"
        Me.btnAlignmentBottom.Name = "btnAlignmentBottom"
        Me.btnAlignmentBottom.ScreenTip = "選択した図形の1番目の上辺と2番目の底辺の差で3番目以降を配置します。"
        Me.btnAlignmentBottom.ShowImage = True
        Me.btnAlignmentBottom.ShowLabel = False
        Me.btnAlignmentBottom.SuperTip = "対称図形の角度は0又は180度限定です。"
        '
        'Box1
        '
        Me.Box1.Items.Add(Me.btnSpreadV)
        Me.Box1.Items.Add(Me.btnNarrowV)
        Me.Box1.Items.Add(Me.btnSpreadH)
        Me.Box1.Items.Add(Me.btnNarrowH)
        Me.Box1.Name = "Box1"
        '
        'btnSpreadV
        '
        Me.btnSpreadV.Image = CType(resources.GetObject("btnSpreadV.Image"), System.Drawing.Image)
        Me.btnSpreadV.Label = "垂直に広げる"
        Me.btnSpreadV.Name = "btnSpreadV"
        Me.btnSpreadV.ScreenTip = "選択した複数図形の間隔を縦に広げます"
        Me.btnSpreadV.ShowImage = True
        Me.btnSpreadV.ShowLabel = False
        '
        'btnNarrowV
        '
        Me.btnNarrowV.Image = CType(resources.GetObject("btnNarrowV.Image"), System.Drawing.Image)
        Me.btnNarrowV.Label = "垂直に狭める"
        Me.btnNarrowV.Name = "btnNarrowV"
        Me.btnNarrowV.ScreenTip = "選択した複数図形の間隔を縦に狭めます"
        Me.btnNarrowV.ShowImage = True
        Me.btnNarrowV.ShowLabel = False
        '
        'btnSpreadH
        '
        Me.btnSpreadH.Image = CType(resources.GetObject("btnSpreadH.Image"), System.Drawing.Image)
        Me.btnSpreadH.Label = "水平に広げる"
        Me.btnSpreadH.Name = "btnSpreadH"
        Me.btnSpreadH.ScreenTip = "選択した複数図形の間隔を横に広げます"
        Me.btnSpreadH.ShowImage = True
        Me.btnSpreadH.ShowLabel = False
        '
        'btnNarrowH
        '
        Me.btnNarrowH.Image = CType(resources.GetObject("btnNarrowH.Image"), System.Drawing.Image)
        Me.btnNarrowH.Label = "水平に狭める"
        Me.btnNarrowH.Name = "btnNarrowH"
        Me.btnNarrowH.ScreenTip = "選択した複数図形の間隔を横に狭めます"
        Me.btnNarrowH.ShowImage = True
        Me.btnNarrowH.ShowLabel = False
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        '
        'Menu9
        '
        Me.Menu9.Image = CType(resources.GetObject("Menu9.Image"), System.Drawing.Image)
        Me.Menu9.Items.Add(Me.btnAlignTop)
        Me.Menu9.Items.Add(Me.btnAlignLeft)
        Me.Menu9.Items.Add(Me.btnAlignBottom)
        Me.Menu9.Items.Add(Me.btnAlignRight)
        Me.Menu9.Label = "位置揃え"
        Me.Menu9.Name = "Menu9"
        Me.Menu9.ScreenTip = "一番目に選択した図形に他の選択図形を面揃えします。"
        Me.Menu9.ShowImage = True
        '
        'btnAlignTop
        '
        Me.btnAlignTop.Image = CType(resources.GetObject("btnAlignTop.Image"), System.Drawing.Image)
        Me.btnAlignTop.Label = "上揃え"
        Me.btnAlignTop.Name = "btnAlignTop"
        Me.btnAlignTop.ScreenTip = "一番目に選択した図形の上面に他の選択図形を揃えます。"
        Me.btnAlignTop.ShowImage = True
        '
        'btnAlignLeft
        '
        Me.btnAlignLeft.Image = CType(resources.GetObject("btnAlignLeft.Image"), System.Drawing.Image)
        Me.btnAlignLeft.Label = "左揃え"
        Me.btnAlignLeft.Name = "btnAlignLeft"
        Me.btnAlignLeft.ScreenTip = "一番目に選択した図形の左面に他の選択図形を揃えます。"
        Me.btnAlignLeft.ShowImage = True
        '
        'btnAlignBottom
        '
        Me.btnAlignBottom.Image = CType(resources.GetObject("btnAlignBottom.Image"), System.Drawing.Image)
        Me.btnAlignBottom.Label = "下揃え"
        Me.btnAlignBottom.Name = "btnAlignBottom"
        Me.btnAlignBottom.ScreenTip = "一番目に選択した図形の下面に他の選択図形を揃えます。"
        Me.btnAlignBottom.ShowImage = True
        '
        'btnAlignRight
        '
        Me.btnAlignRight.Image = CType(resources.GetObject("btnAlignRight.Image"), System.Drawing.Image)
        Me.btnAlignRight.Label = "右揃え"
        Me.btnAlignRight.Name = "btnAlignRight"
        Me.btnAlignRight.ScreenTip = "一番目に選択した図形の右面に他の選択図形を揃えます。"
        Me.btnAlignRight.ShowImage = True
        '
        'Menu2
        '
        Me.Menu2.Image = CType(resources.GetObject("Menu2.Image"), System.Drawing.Image)
        Me.Menu2.Items.Add(Me.btnLineSameH)
        Me.Menu2.Items.Add(Me.btnLineSameV)
        Me.Menu2.Items.Add(Me.btnArrowEndPoint)
        Me.Menu2.Items.Add(Me.btnArrowReverse)
        Me.Menu2.Items.Add(Me.btnArrowBoth)
        Me.Menu2.Items.Add(Me.btnArrowNon)
        Me.Menu2.Label = "線変更"
        Me.Menu2.Name = "Menu2"
        Me.Menu2.ScreenTip = "線を様々な方法で変更します。"
        Me.Menu2.ShowImage = True
        '
        'btnLineSameH
        '
        Me.btnLineSameH.Image = CType(resources.GetObject("btnLineSameH.Image"), System.Drawing.Image)
        Me.btnLineSameH.Label = "水平化"
        Me.btnLineSameH.Name = "btnLineSameH"
        Me.btnLineSameH.ScreenTip = "斜めになった線を水平にします"
        Me.btnLineSameH.ShowImage = True
        '
        'btnLineSameV
        '
        Me.btnLineSameV.Image = CType(resources.GetObject("btnLineSameV.Image"), System.Drawing.Image)
        Me.btnLineSameV.Label = "垂直化"
        Me.btnLineSameV.Name = "btnLineSameV"
        Me.btnLineSameV.ScreenTip = "斜めになった線を垂直にします"
        Me.btnLineSameV.ShowImage = True
        '
        'btnArrowEndPoint
        '
        Me.btnArrowEndPoint.Image = CType(resources.GetObject("btnArrowEndPoint.Image"), System.Drawing.Image)
        Me.btnArrowEndPoint.Label = "終点矢印"
        Me.btnArrowEndPoint.Name = "btnArrowEndPoint"
        Me.btnArrowEndPoint.ScreenTip = "終点を矢印にします。"
        Me.btnArrowEndPoint.ShowImage = True
        '
        'btnArrowReverse
        '
        Me.btnArrowReverse.Image = CType(resources.GetObject("btnArrowReverse.Image"), System.Drawing.Image)
        Me.btnArrowReverse.Label = "矢反転"
        Me.btnArrowReverse.Name = "btnArrowReverse"
        Me.btnArrowReverse.ScreenTip = "矢印を反転します。"
        Me.btnArrowReverse.ShowImage = True
        '
        'btnArrowBoth
        '
        Me.btnArrowBoth.Image = CType(resources.GetObject("btnArrowBoth.Image"), System.Drawing.Image)
        Me.btnArrowBoth.Label = "矢両端"
        Me.btnArrowBoth.Name = "btnArrowBoth"
        Me.btnArrowBoth.ScreenTip = "両端に矢印を付けます"
        Me.btnArrowBoth.ShowImage = True
        '
        'btnArrowNon
        '
        Me.btnArrowNon.Label = "矢無し"
        Me.btnArrowNon.Name = "btnArrowNon"
        Me.btnArrowNon.ScreenTip = "両端の矢印を無くします"
        Me.btnArrowNon.ShowImage = True
        '
        'btnShapeCopyAllSlide
        '
        Me.btnShapeCopyAllSlide.Image = CType(resources.GetObject("btnShapeCopyAllSlide.Image"), System.Drawing.Image)
        Me.btnShapeCopyAllSlide.Label = "以降にコピー"
        Me.btnShapeCopyAllSlide.Name = "btnShapeCopyAllSlide"
        Me.btnShapeCopyAllSlide.ScreenTip = "選択した図形を現スライド以降のスライド全てにコピーします。"
        Me.btnShapeCopyAllSlide.ShowImage = True
        '
        'btnColorSame
        '
        Me.btnColorSame.Image = CType(resources.GetObject("btnColorSame.Image"), System.Drawing.Image)
        Me.btnColorSame.Label = "同一色"
        Me.btnColorSame.Name = "btnColorSame"
        Me.btnColorSame.ScreenTip = "選択した図形の2番目以降を1番目と同じ色にします"
        Me.btnColorSame.ShowImage = True
        '
        'btnFrameSameWidth
        '
        Me.btnFrameSameWidth.Image = CType(resources.GetObject("btnFrameSameWidth.Image"), System.Drawing.Image)
        Me.btnFrameSameWidth.Label = "同一枠"
        Me.btnFrameSameWidth.Name = "btnFrameSameWidth"
        Me.btnFrameSameWidth.ScreenTip = "選択した図形の2番目以降を1番目と同じ枠にします"
        Me.btnFrameSameWidth.ShowImage = True
        '
        'RemoveSlideObjectAll
        '
        Me.RemoveSlideObjectAll.Image = CType(resources.GetObject("RemoveSlideObjectAll.Image"), System.Drawing.Image)
        Me.RemoveSlideObjectAll.Label = "プレホ削除"
        Me.RemoveSlideObjectAll.Name = "RemoveSlideObjectAll"
        Me.RemoveSlideObjectAll.ScreenTip = "プレースホルダを削除します"
        Me.RemoveSlideObjectAll.ShowImage = True
        '
        'grpConstruction
        '
        Me.grpConstruction.Items.Add(Me.btnAutoShape)
        Me.grpConstruction.Items.Add(Me.btn0degree)
        Me.grpConstruction.Items.Add(Me.btnShapeLine)
        Me.grpConstruction.Items.Add(Me.Menu4)
        Me.grpConstruction.Items.Add(Me.Menu5)
        Me.grpConstruction.Items.Add(Me.Menu10)
        Me.grpConstruction.Items.Add(Me.Menu7)
        Me.grpConstruction.Items.Add(Me.Menu6)
        Me.grpConstruction.Items.Add(Me.btnJoinShape)
        Me.grpConstruction.Items.Add(Me.btnAdjustCenter)
        Me.grpConstruction.Items.Add(Me.btnCopyLocate)
        Me.grpConstruction.Items.Add(Me.btnCopyDistance)
        Me.grpConstruction.Items.Add(Me.btnColorPaint)
        Me.grpConstruction.Items.Add(Me.btnResize)
        Me.grpConstruction.Items.Add(Me.btnColorFind)
        Me.grpConstruction.Items.Add(Me.Menu3)
        Me.grpConstruction.Label = "図形作成"
        Me.grpConstruction.Name = "grpConstruction"
        '
        'btnAutoShape
        '
        Me.btnAutoShape.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnAutoShape.Image = CType(resources.GetObject("btnAutoShape.Image"), System.Drawing.Image)
        Me.btnAutoShape.Label = "図形"
        Me.btnAutoShape.Name = "btnAutoShape"
        Me.btnAutoShape.ScreenTip = "図形を選択し、追加します。"
        Me.btnAutoShape.ShowImage = True
        '
        'btn0degree
        '
        Me.btn0degree.Image = CType(resources.GetObject("btn0degree.Image"), System.Drawing.Image)
        Me.btn0degree.Label = "0度化"
        Me.btn0degree.Name = "btn0degree"
        Me.btn0degree.ScreenTip = "合成などをした結果、回転角が0度ではなくなった図形を0度にします。"
        Me.btn0degree.ShowImage = True
        Me.btn0degree.SuperTip = "標準で付いているト図形は図形の書式設定にある回転角を使用して下さい。"
        '
        'btnShapeLine
        '
        Me.btnShapeLine.Image = CType(resources.GetObject("btnShapeLine.Image"), System.Drawing.Image)
        Me.btnShapeLine.Label = "図形枠"
        Me.btnShapeLine.Name = "btnShapeLine"
        Me.btnShapeLine.ShowImage = True
        Me.btnShapeLine.SuperTip = "枠線を図形にします。"
        '
        'Menu4
        '
        Me.Menu4.Image = CType(resources.GetObject("Menu4.Image"), System.Drawing.Image)
        Me.Menu4.Items.Add(Me.btnDivideHalfUpper)
        Me.Menu4.Items.Add(Me.btnDivideHalfRight)
        Me.Menu4.Items.Add(Me.btnDivideHalfLower)
        Me.Menu4.Items.Add(Me.btnDivideHalfLeft)
        Me.Menu4.Label = "半分"
        Me.Menu4.Name = "Menu4"
        Me.Menu4.ScreenTip = "図形を半分にします。"
        Me.Menu4.ShowImage = True
        '
        'btnDivideHalfUpper
        '
        Me.btnDivideHalfUpper.Image = CType(resources.GetObject("btnDivideHalfUpper.Image"), System.Drawing.Image)
        Me.btnDivideHalfUpper.Label = "上半分"
        Me.btnDivideHalfUpper.Name = "btnDivideHalfUpper"
        Me.btnDivideHalfUpper.ScreenTip = "図形を上半分にします。"
        Me.btnDivideHalfUpper.ShowImage = True
        '
        'btnDivideHalfRight
        '
        Me.btnDivideHalfRight.Image = CType(resources.GetObject("btnDivideHalfRight.Image"), System.Drawing.Image)
        Me.btnDivideHalfRight.Label = "右半分"
        Me.btnDivideHalfRight.Name = "btnDivideHalfRight"
        Me.btnDivideHalfRight.ScreenTip = "図形を右半分にします。"
        Me.btnDivideHalfRight.ShowImage = True
        '
        'btnDivideHalfLower
        '
        Me.btnDivideHalfLower.Image = CType(resources.GetObject("btnDivideHalfLower.Image"), System.Drawing.Image)
        Me.btnDivideHalfLower.Label = "下半分"
        Me.btnDivideHalfLower.Name = "btnDivideHalfLower"
        Me.btnDivideHalfLower.ScreenTip = "図形を左半分にします。"
        Me.btnDivideHalfLower.ShowImage = True
        '
        'btnDivideHalfLeft
        '
        Me.btnDivideHalfLeft.Image = CType(resources.GetObject("btnDivideHalfLeft.Image"), System.Drawing.Image)
        Me.btnDivideHalfLeft.Label = "左半分"
        Me.btnDivideHalfLeft.Name = "btnDivideHalfLeft"
        Me.btnDivideHalfLeft.ScreenTip = "図形を左半分にします。"
        Me.btnDivideHalfLeft.ShowImage = True
        '
        'Menu5
        '
        Me.Menu5.Image = CType(resources.GetObject("Menu5.Image"), System.Drawing.Image)
        Me.Menu5.Items.Add(Me.btnRegion)
        Me.Menu5.Items.Add(Me.btnResizeByPoint)
        Me.Menu5.Label = "リージョン"
        Me.Menu5.Name = "Menu5"
        Me.Menu5.ShowImage = True
        '
        'btnRegion
        '
        Me.btnRegion.Image = CType(resources.GetObject("btnRegion.Image"), System.Drawing.Image)
        Me.btnRegion.Label = "リージョン"
        Me.btnRegion.Name = "btnRegion"
        Me.btnRegion.ScreenTip = "選択図形の各頂点に接する四角形を追加します。"
        Me.btnRegion.ShowImage = True
        '
        'btnResizeByPoint
        '
        Me.btnResizeByPoint.Image = CType(resources.GetObject("btnResizeByPoint.Image"), System.Drawing.Image)
        Me.btnResizeByPoint.Label = "リージョン調整"
        Me.btnResizeByPoint.Name = "btnResizeByPoint"
        Me.btnResizeByPoint.ScreenTip = "選択したリージョンの辺を指定量移動してリージョンの幅又は長さを調整します。"
        Me.btnResizeByPoint.ShowImage = True
        '
        'Menu10
        '
        Me.Menu10.Image = CType(resources.GetObject("Menu10.Image"), System.Drawing.Image)
        Me.Menu10.Items.Add(Me.btnSameWH_W)
        Me.Menu10.Items.Add(Me.btnSameWH_H)
        Me.Menu10.Label = "縦横同一"
        Me.Menu10.Name = "Menu10"
        Me.Menu10.ScreenTip = "図形の横幅・高さを同じにします。"
        Me.Menu10.ShowImage = True
        '
        'btnSameWH_W
        '
        Me.btnSameWH_W.Image = CType(resources.GetObject("btnSameWH_W.Image"), System.Drawing.Image)
        Me.btnSameWH_W.Label = "縦横同一(横)"
        Me.btnSameWH_W.Name = "btnSameWH_W"
        Me.btnSameWH_W.ShowImage = True
        Me.btnSameWH_W.SuperTip = "選択図形の横幅で縦横を同じにします。"
        '
        'btnSameWH_H
        '
        Me.btnSameWH_H.Image = CType(resources.GetObject("btnSameWH_H.Image"), System.Drawing.Image)
        Me.btnSameWH_H.Label = "縦横同一(縦)"
        Me.btnSameWH_H.Name = "btnSameWH_H"
        Me.btnSameWH_H.ShowImage = True
        Me.btnSameWH_H.SuperTip = "選択図形の高さで縦横を同じにします。"
        '
        'Menu7
        '
        Me.Menu7.Image = CType(resources.GetObject("Menu7.Image"), System.Drawing.Image)
        Me.Menu7.Items.Add(Me.btnTriangleIsosceles)
        Me.Menu7.Items.Add(Me.btnTriangleRight)
        Me.Menu7.Items.Add(Me.btnArc)
        Me.Menu7.Label = "属性"
        Me.Menu7.Name = "Menu7"
        Me.Menu7.ScreenTip = "属性設定が面倒な図形の設定をします。"
        Me.Menu7.ShowImage = True
        '
        'btnTriangleIsosceles
        '
        Me.btnTriangleIsosceles.Image = CType(resources.GetObject("btnTriangleIsosceles.Image"), System.Drawing.Image)
        Me.btnTriangleIsosceles.Label = "二等辺三角形"
        Me.btnTriangleIsosceles.Name = "btnTriangleIsosceles"
        Me.btnTriangleIsosceles.ScreenTip = "三角形の頂点角を指定して変形します。"
        Me.btnTriangleIsosceles.ShowImage = True
        Me.btnTriangleIsosceles.SuperTip = "回転角が0度の二等辺三角形のみ可能です。"
        '
        'btnTriangleRight
        '
        Me.btnTriangleRight.Image = CType(resources.GetObject("btnTriangleRight.Image"), System.Drawing.Image)
        Me.btnTriangleRight.Label = "直角三角形"
        Me.btnTriangleRight.Name = "btnTriangleRight"
        Me.btnTriangleRight.ScreenTip = "直角三角形の底辺角を指定して変形します。"
        Me.btnTriangleRight.ShowImage = True
        Me.btnTriangleRight.SuperTip = "回転角が0度の直角三角形のみ可能です。"
        '
        'btnArc
        '
        Me.btnArc.Image = CType(resources.GetObject("btnArc.Image"), System.Drawing.Image)
        Me.btnArc.Label = "円弧"
        Me.btnArc.Name = "btnArc"
        Me.btnArc.ScreenTip = "円弧の角度を指定して変更します。"
        Me.btnArc.ShowImage = True
        '
        'Menu6
        '
        Me.Menu6.Image = CType(resources.GetObject("Menu6.Image"), System.Drawing.Image)
        Me.Menu6.Items.Add(Me.btnShapesCenterV)
        Me.Menu6.Items.Add(Me.btnShapesCenterH)
        Me.Menu6.Items.Add(Me.btnShapesMove)
        Me.Menu6.Items.Add(Me.btnCenterLocate)
        Me.Menu6.Label = "配置"
        Me.Menu6.Name = "Menu6"
        Me.Menu6.ScreenTip = "図形と図形を接続配置します"
        Me.Menu6.ShowImage = True
        '
        'btnShapesCenterV
        '
        Me.btnShapesCenterV.Image = CType(resources.GetObject("btnShapesCenterV.Image"), System.Drawing.Image)
        Me.btnShapesCenterV.Label = "縦中央合せ"
        Me.btnShapesCenterV.Name = "btnShapesCenterV"
        Me.btnShapesCenterV.ScreenTip = "1つ目に選択した図形の中央X座標に一致するよう2番目以降の図形を配置します。"
        Me.btnShapesCenterV.ShowImage = True
        '
        'btnShapesCenterH
        '
        Me.btnShapesCenterH.Image = CType(resources.GetObject("btnShapesCenterH.Image"), System.Drawing.Image)
        Me.btnShapesCenterH.Label = "横中央合せ"
        Me.btnShapesCenterH.Name = "btnShapesCenterH"
        Me.btnShapesCenterH.ScreenTip = "1つ目に選択した図形の中央Y座標に一致するよう2番目以降の図形を配置します。"
        Me.btnShapesCenterH.ShowImage = True
        '
        'btnShapesMove
        '
        Me.btnShapesMove.Image = CType(resources.GetObject("btnShapesMove.Image"), System.Drawing.Image)
        Me.btnShapesMove.Label = "移動"
        Me.btnShapesMove.Name = "btnShapesMove"
        Me.btnShapesMove.ScreenTip = "選択した図形を指定量移動します。"
        Me.btnShapesMove.ShowImage = True
        '
        'btnCenterLocate
        '
        Me.btnCenterLocate.Image = CType(resources.GetObject("btnCenterLocate.Image"), System.Drawing.Image)
        Me.btnCenterLocate.Label = "中央配置"
        Me.btnCenterLocate.Name = "btnCenterLocate"
        Me.btnCenterLocate.ScreenTip = "2つの選択図形で、1つ目の図形の横幅に2番目の図形の幅を合わせ、中心位置で重ねます。"
        Me.btnCenterLocate.ShowImage = True
        '
        'btnJoinShape
        '
        Me.btnJoinShape.Image = CType(resources.GetObject("btnJoinShape.Image"), System.Drawing.Image)
        Me.btnJoinShape.Label = "辺接続"
        Me.btnJoinShape.Name = "btnJoinShape"
        Me.btnJoinShape.ScreenTip = "辺と辺で接続配置します。"
        Me.btnJoinShape.ShowImage = True
        '
        'btnAdjustCenter
        '
        Me.btnAdjustCenter.Image = CType(resources.GetObject("btnAdjustCenter.Image"), System.Drawing.Image)
        Me.btnAdjustCenter.Label = "中心合せ"
        Me.btnAdjustCenter.Name = "btnAdjustCenter"
        Me.btnAdjustCenter.ScreenTip = "2つの選択図形で、1つ目の図形中心に2番目の図形の中心を重ねます。"
        Me.btnAdjustCenter.ShowImage = True
        '
        'btnCopyLocate
        '
        Me.btnCopyLocate.Image = CType(resources.GetObject("btnCopyLocate.Image"), System.Drawing.Image)
        Me.btnCopyLocate.Label = "接続コピー"
        Me.btnCopyLocate.Name = "btnCopyLocate"
        Me.btnCopyLocate.ScreenTip = "接続配置を連続して行います。"
        Me.btnCopyLocate.ShowImage = True
        '
        'btnCopyDistance
        '
        Me.btnCopyDistance.Image = CType(resources.GetObject("btnCopyDistance.Image"), System.Drawing.Image)
        Me.btnCopyDistance.Label = "距離コピー"
        Me.btnCopyDistance.Name = "btnCopyDistance"
        Me.btnCopyDistance.ScreenTip = "選択した2つの図形間距離で二番目に選択した図形を連続コピーします。"
        Me.btnCopyDistance.ShowImage = True
        '
        'btnColorPaint
        '
        Me.btnColorPaint.Image = CType(resources.GetObject("btnColorPaint.Image"), System.Drawing.Image)
        Me.btnColorPaint.Label = "塗りつぶし"
        Me.btnColorPaint.Name = "btnColorPaint"
        Me.btnColorPaint.ScreenTip = "面や枠線に色を付けます。"
        Me.btnColorPaint.ShowImage = True
        Me.btnColorPaint.SuperTip = "クラッシックカラーが使えます。"
        '
        'btnResize
        '
        Me.btnResize.Image = CType(resources.GetObject("btnResize.Image"), System.Drawing.Image)
        Me.btnResize.Label = "リサイズ"
        Me.btnResize.Name = "btnResize"
        Me.btnResize.ScreenTip = "%指定で図形をリサイズします。"
        Me.btnResize.ShowImage = True
        Me.btnResize.SuperTip = "回転角が0度の図形のみ可能です。"
        '
        'btnColorFind
        '
        Me.btnColorFind.Image = CType(resources.GetObject("btnColorFind.Image"), System.Drawing.Image)
        Me.btnColorFind.Label = "色検索"
        Me.btnColorFind.Name = "btnColorFind"
        Me.btnColorFind.ScreenTip = "一番目に選択した色で同一色の図形を検索します。"
        Me.btnColorFind.ShowImage = True
        '
        'Menu3
        '
        Me.Menu3.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.Menu3.Image = CType(resources.GetObject("Menu3.Image"), System.Drawing.Image)
        Me.Menu3.Items.Add(Me.btnDevideRectangle)
        Me.Menu3.Items.Add(Me.btnSliceByRadial)
        Me.Menu3.Items.Add(Me.btnRotationCopy)
        Me.Menu3.Items.Add(Me.btnConcentric)
        Me.Menu3.Items.Add(Me.btnSpiral)
        Me.Menu3.Items.Add(Me.btnKaleidoscope)
        Me.Menu3.Items.Add(Me.btnCurve)
        Me.Menu3.Items.Add(Me.btnFreeForm)
        Me.Menu3.Items.Add(Me.btnDecoMoji)
        Me.Menu3.Items.Add(Me.btnFaintCharacter)
        Me.Menu3.Items.Add(Me.btnBugEatenMoji)
        Me.Menu3.Items.Add(Me.btnCalendar)
        Me.Menu3.Items.Add(Me.btnSandPattern)
        Me.Menu3.Items.Add(Me.btnMaterialPattern)
        Me.Menu3.Items.Add(Me.btnGifAnimation)
        Me.Menu3.Items.Add(Me.btnTracePaper)
        Me.Menu3.Items.Add(Me.btnGraphPaper)
        Me.Menu3.Items.Add(Me.btnRuler)
        Me.Menu3.Label = "加工"
        Me.Menu3.Name = "Menu3"
        Me.Menu3.ScreenTip = "図形加工"
        Me.Menu3.ShowImage = True
        '
        'btnDevideRectangle
        '
        Me.btnDevideRectangle.Image = CType(resources.GetObject("btnDevideRectangle.Image"), System.Drawing.Image)
        Me.btnDevideRectangle.Label = "等分割"
        Me.btnDevideRectangle.Name = "btnDevideRectangle"
        Me.btnDevideRectangle.ScreenTip = "図形を四角形に分割します。"
        Me.btnDevideRectangle.ShowImage = True
        '
        'btnSliceByRadial
        '
        Me.btnSliceByRadial.Image = CType(resources.GetObject("btnSliceByRadial.Image"), System.Drawing.Image)
        Me.btnSliceByRadial.Label = "放射分割"
        Me.btnSliceByRadial.Name = "btnSliceByRadial"
        Me.btnSliceByRadial.ScreenTip = "図形を放射状に分割します。"
        Me.btnSliceByRadial.ShowImage = True
        '
        'btnRotationCopy
        '
        Me.btnRotationCopy.Image = CType(resources.GetObject("btnRotationCopy.Image"), System.Drawing.Image)
        Me.btnRotationCopy.Label = "コピー回転"
        Me.btnRotationCopy.Name = "btnRotationCopy"
        Me.btnRotationCopy.ScreenTip = "選択した図形をコピーして回転させます。"
        Me.btnRotationCopy.ShowImage = True
        '
        'btnConcentric
        '
        Me.btnConcentric.Image = CType(resources.GetObject("btnConcentric.Image"), System.Drawing.Image)
        Me.btnConcentric.Label = "同心図形"
        Me.btnConcentric.Name = "btnConcentric"
        Me.btnConcentric.ScreenTip = "選択した図形をコピーして同心配置します。"
        Me.btnConcentric.ShowImage = True
        '
        'btnSpiral
        '
        Me.btnSpiral.Image = CType(resources.GetObject("btnSpiral.Image"), System.Drawing.Image)
        Me.btnSpiral.Label = "螺旋"
        Me.btnSpiral.Name = "btnSpiral"
        Me.btnSpiral.ScreenTip = "指定した図形を螺旋にします。"
        Me.btnSpiral.ShowImage = True
        '
        'btnKaleidoscope
        '
        Me.btnKaleidoscope.Image = CType(resources.GetObject("btnKaleidoscope.Image"), System.Drawing.Image)
        Me.btnKaleidoscope.Label = "万華鏡"
        Me.btnKaleidoscope.Name = "btnKaleidoscope"
        Me.btnKaleidoscope.ScreenTip = "選択した図形を接合・図形枠化し、指定頂点数のコピー回転をし、新しい図形を作りま" & _
    "す。グループ化図形は使用できません。"
        Me.btnKaleidoscope.ShowImage = True
        '
        'btnCurve
        '
        Me.btnCurve.Image = CType(resources.GetObject("btnCurve.Image"), System.Drawing.Image)
        Me.btnCurve.Label = "曲線"
        Me.btnCurve.Name = "btnCurve"
        Me.btnCurve.ShowImage = True
        Me.btnCurve.Visible = False
        '
        'btnFreeForm
        '
        Me.btnFreeForm.Image = CType(resources.GetObject("btnFreeForm.Image"), System.Drawing.Image)
        Me.btnFreeForm.Label = "フリーフォーム"
        Me.btnFreeForm.Name = "btnFreeForm"
        Me.btnFreeForm.ShowImage = True
        '
        'btnDecoMoji
        '
        Me.btnDecoMoji.Image = CType(resources.GetObject("btnDecoMoji.Image"), System.Drawing.Image)
        Me.btnDecoMoji.Label = "袋文字"
        Me.btnDecoMoji.Name = "btnDecoMoji"
        Me.btnDecoMoji.ScreenTip = "選択したテキストボックスを袋文字にします。"
        Me.btnDecoMoji.ShowImage = True
        '
        'btnFaintCharacter
        '
        Me.btnFaintCharacter.Image = CType(resources.GetObject("btnFaintCharacter.Image"), System.Drawing.Image)
        Me.btnFaintCharacter.Label = "かすれ文字"
        Me.btnFaintCharacter.Name = "btnFaintCharacter"
        Me.btnFaintCharacter.ScreenTip = "選択したテキストボックスをかすれ文字にします。"
        Me.btnFaintCharacter.ShowImage = True
        '
        'btnBugEatenMoji
        '
        Me.btnBugEatenMoji.Image = CType(resources.GetObject("btnBugEatenMoji.Image"), System.Drawing.Image)
        Me.btnBugEatenMoji.Label = "虫食い文字"
        Me.btnBugEatenMoji.Name = "btnBugEatenMoji"
        Me.btnBugEatenMoji.ScreenTip = "選択したテキストボックスをかすれ文字にします。"
        Me.btnBugEatenMoji.ShowImage = True
        '
        'btnCalendar
        '
        Me.btnCalendar.Image = CType(resources.GetObject("btnCalendar.Image"), System.Drawing.Image)
        Me.btnCalendar.Label = "カレンダー作成"
        Me.btnCalendar.Name = "btnCalendar"
        Me.btnCalendar.ScreenTip = "カレンダーを挿入します。"
        Me.btnCalendar.ShowImage = True
        '
        'btnSandPattern
        '
        Me.btnSandPattern.Image = CType(resources.GetObject("btnSandPattern.Image"), System.Drawing.Image)
        Me.btnSandPattern.Label = "穴あけパターン作成"
        Me.btnSandPattern.Name = "btnSandPattern"
        Me.btnSandPattern.ShowImage = True
        '
        'btnMaterialPattern
        '
        Me.btnMaterialPattern.Image = CType(resources.GetObject("btnMaterialPattern.Image"), System.Drawing.Image)
        Me.btnMaterialPattern.Label = "素材パターン作成"
        Me.btnMaterialPattern.Name = "btnMaterialPattern"
        Me.btnMaterialPattern.ShowImage = True
        '
        'btnGifAnimation
        '
        Me.btnGifAnimation.Image = CType(resources.GetObject("btnGifAnimation.Image"), System.Drawing.Image)
        Me.btnGifAnimation.Label = "アニメーションGIF"
        Me.btnGifAnimation.Name = "btnGifAnimation"
        Me.btnGifAnimation.ScreenTip = "アニメーションGIFを作成します。"
        Me.btnGifAnimation.ShowImage = True
        '
        'btnTracePaper
        '
        Me.btnTracePaper.Image = CType(resources.GetObject("btnTracePaper.Image"), System.Drawing.Image)
        Me.btnTracePaper.Label = "トレース用紙"
        Me.btnTracePaper.Name = "btnTracePaper"
        Me.btnTracePaper.ScreenTip = "トレースする図形をスライド背景にします。"
        Me.btnTracePaper.ShowImage = True
        '
        'btnGraphPaper
        '
        Me.btnGraphPaper.Image = CType(resources.GetObject("btnGraphPaper.Image"), System.Drawing.Image)
        Me.btnGraphPaper.Label = "方眼紙(5グリッド/cm)"
        Me.btnGraphPaper.Name = "btnGraphPaper"
        Me.btnGraphPaper.ScreenTip = "図形を配置していないスライドの背景を方眼紙にします。"
        Me.btnGraphPaper.ShowImage = True
        '
        'btnRuler
        '
        Me.btnRuler.Image = CType(resources.GetObject("btnRuler.Image"), System.Drawing.Image)
        Me.btnRuler.Label = "定規"
        Me.btnRuler.Name = "btnRuler"
        Me.btnRuler.ScreenTip = "製図ツール"
        Me.btnRuler.ShowImage = True
        '
        'grpStandard
        '
        Me.grpStandard.Items.Add(Me.Box2)
        Me.grpStandard.Items.Add(Me.Box4)
        Me.grpStandard.Items.Add(Me.Box6)
        Me.grpStandard.Label = "標準拡張機能"
        Me.grpStandard.Name = "grpStandard"
        '
        'Box2
        '
        Me.Box2.Items.Add(Me.btnRotateLeft90)
        Me.Box2.Items.Add(Me.btnRotateRight90)
        Me.Box2.Items.Add(Me.btnBringToFront)
        Me.Box2.Items.Add(Me.btnSendToBack)
        Me.Box2.Name = "Box2"
        '
        'btnRotateLeft90
        '
        Me.btnRotateLeft90.Image = CType(resources.GetObject("btnRotateLeft90.Image"), System.Drawing.Image)
        Me.btnRotateLeft90.Label = "90度左"
        Me.btnRotateLeft90.Name = "btnRotateLeft90"
        Me.btnRotateLeft90.ScreenTip = "左に90度回転"
        Me.btnRotateLeft90.ShowImage = True
        Me.btnRotateLeft90.ShowLabel = False
        Me.btnRotateLeft90.SuperTip = "Ctrlキーを押しながらクリックすると中心で回転した複製図形を作ります。"
        '
        'btnRotateRight90
        '
        Me.btnRotateRight90.Image = CType(resources.GetObject("btnRotateRight90.Image"), System.Drawing.Image)
        Me.btnRotateRight90.Label = "90度右"
        Me.btnRotateRight90.Name = "btnRotateRight90"
        Me.btnRotateRight90.ScreenTip = "右に90度回転"
        Me.btnRotateRight90.ShowImage = True
        Me.btnRotateRight90.ShowLabel = False
        Me.btnRotateRight90.SuperTip = "Ctrlキーを押しながらクリックすると中心で回転した複製図形を作ります。"
        '
        'btnBringToFront
        '
        Me.btnBringToFront.Image = CType(resources.GetObject("btnBringToFront.Image"), System.Drawing.Image)
        Me.btnBringToFront.Label = "最前面に移動"
        Me.btnBringToFront.Name = "btnBringToFront"
        Me.btnBringToFront.ScreenTip = "最前面に移動"
        Me.btnBringToFront.ShowImage = True
        Me.btnBringToFront.ShowLabel = False
        Me.btnBringToFront.SuperTip = "Ctrlキーを押しながらクリックすると複製図形を作り、最前面に配置します。"
        '
        'btnSendToBack
        '
        Me.btnSendToBack.Image = CType(resources.GetObject("btnSendToBack.Image"), System.Drawing.Image)
        Me.btnSendToBack.Label = "最背面に移動"
        Me.btnSendToBack.Name = "btnSendToBack"
        Me.btnSendToBack.ScreenTip = "最背面に移動"
        Me.btnSendToBack.ShowImage = True
        Me.btnSendToBack.ShowLabel = False
        Me.btnSendToBack.SuperTip = "Ctrlキーを押しながらクリックすると複製図形を作り、最背面に配置します。"
        '
        'Box4
        '
        Me.Box4.Items.Add(Me.btnRotateMirrorH)
        Me.Box4.Items.Add(Me.btnRotateMirrorV)
        Me.Box4.Items.Add(Me.btnRotateSymmetric)
        Me.Box4.Items.Add(Me.btnGrouplize)
        Me.Box4.Name = "Box4"
        '
        'btnRotateMirrorH
        '
        Me.btnRotateMirrorH.Image = CType(resources.GetObject("btnRotateMirrorH.Image"), System.Drawing.Image)
        Me.btnRotateMirrorH.Label = "左右反転"
        Me.btnRotateMirrorH.Name = "btnRotateMirrorH"
        Me.btnRotateMirrorH.ScreenTip = "左右反転"
        Me.btnRotateMirrorH.ShowImage = True
        Me.btnRotateMirrorH.ShowLabel = False
        Me.btnRotateMirrorH.SuperTip = "ctrlキーを押しながらクリックすると図形をコピー・反転して右に配置します。ctrlとshiftキーを押してクリックすると図形" & _
    "をコピー・反転して左に配置します。"
        '
        'btnRotateMirrorV
        '
        Me.btnRotateMirrorV.Image = CType(resources.GetObject("btnRotateMirrorV.Image"), System.Drawing.Image)
        Me.btnRotateMirrorV.Label = "上下反転"
        Me.btnRotateMirrorV.Name = "btnRotateMirrorV"
        Me.btnRotateMirrorV.ScreenTip = "上下反転"
        Me.btnRotateMirrorV.ShowImage = True
        Me.btnRotateMirrorV.ShowLabel = False
        Me.btnRotateMirrorV.SuperTip = "ctrlキーを押しながらクリックすると図形をコピー・反転し下に配置します。ctrlとshiftキーを押してクリックすると図形をコピ・し" & _
    "反転して上に配置します。"
        '
        'btnRotateSymmetric
        '
        Me.btnRotateSymmetric.Image = CType(resources.GetObject("btnRotateSymmetric.Image"), System.Drawing.Image)
        Me.btnRotateSymmetric.Label = "対称反転"
        Me.btnRotateSymmetric.Name = "btnRotateSymmetric"
        Me.btnRotateSymmetric.ScreenTip = "対称反転"
        Me.btnRotateSymmetric.ShowImage = True
        Me.btnRotateSymmetric.ShowLabel = False
        Me.btnRotateSymmetric.SuperTip = "ctrlキーを押しながらクリックすると図形をコピー・反転し右下に配置します。ctrlとshiftキーを押してクリックすると図形をコピー・反転し" & _
    "左上に配置します。"
        '
        'btnGrouplize
        '
        Me.btnGrouplize.Image = CType(resources.GetObject("btnGrouplize.Image"), System.Drawing.Image)
        Me.btnGrouplize.Label = "Button1"
        Me.btnGrouplize.Name = "btnGrouplize"
        Me.btnGrouplize.ScreenTip = "グループ化"
        Me.btnGrouplize.ShowImage = True
        Me.btnGrouplize.ShowLabel = False
        Me.btnGrouplize.SuperTip = "Shiftキー+クリックでグループを1階層解除。Shift+Ctrlキー+クリックで最下位層までグループ解除。Ctrlキー+クリックで複数グループを結合。"
        '
        'Box6
        '
        Me.Box6.Items.Add(Me.btnLineNon)
        Me.Box6.Items.Add(Me.btnZOrder)
        Me.Box6.Items.Add(Me.so)
        Me.Box6.Name = "Box6"
        '
        'btnLineNon
        '
        Me.btnLineNon.Image = CType(resources.GetObject("btnLineNon.Image"), System.Drawing.Image)
        Me.btnLineNon.Label = "枠無し"
        Me.btnLineNon.Name = "btnLineNon"
        Me.btnLineNon.ScreenTip = "枠無し"
        Me.btnLineNon.ShowImage = True
        Me.btnLineNon.ShowLabel = False
        Me.btnLineNon.SuperTip = "Shiftキー+クリックで枠付け"
        '
        'btnZOrder
        '
        Me.btnZOrder.Image = CType(resources.GetObject("btnZOrder.Image"), System.Drawing.Image)
        Me.btnZOrder.Label = "枠無し"
        Me.btnZOrder.Name = "btnZOrder"
        Me.btnZOrder.ScreenTip = "重なり順変更"
        Me.btnZOrder.ShowImage = True
        Me.btnZOrder.ShowLabel = False
        Me.btnZOrder.SuperTip = "選択した順に下から図形を重ねます。"
        '
        'so
        '
        Me.so.Image = CType(resources.GetObject("so.Image"), System.Drawing.Image)
        Me.so.Items.Add(Me.btnMergeUnion)
        Me.so.Items.Add(Me.btnMergeCombine)
        Me.so.Items.Add(Me.bthMergeFragment)
        Me.so.Items.Add(Me.btnMergeIntersect)
        Me.so.Items.Add(Me.btnergeSubtract)
        Me.so.Label = "図形の結合"
        Me.so.Name = "so"
        Me.so.ScreenTip = "図形の結合"
        Me.so.ShowImage = True
        Me.so.ShowLabel = False
        '
        'btnMergeUnion
        '
        Me.btnMergeUnion.Image = CType(resources.GetObject("btnMergeUnion.Image"), System.Drawing.Image)
        Me.btnMergeUnion.Label = "接合"
        Me.btnMergeUnion.Name = "btnMergeUnion"
        Me.btnMergeUnion.ShowImage = True
        '
        'btnMergeCombine
        '
        Me.btnMergeCombine.Image = CType(resources.GetObject("btnMergeCombine.Image"), System.Drawing.Image)
        Me.btnMergeCombine.Label = "型抜き/合成"
        Me.btnMergeCombine.Name = "btnMergeCombine"
        Me.btnMergeCombine.ShowImage = True
        '
        'bthMergeFragment
        '
        Me.bthMergeFragment.Image = CType(resources.GetObject("bthMergeFragment.Image"), System.Drawing.Image)
        Me.bthMergeFragment.Label = "切り出し"
        Me.bthMergeFragment.Name = "bthMergeFragment"
        Me.bthMergeFragment.ShowImage = True
        '
        'btnMergeIntersect
        '
        Me.btnMergeIntersect.Image = CType(resources.GetObject("btnMergeIntersect.Image"), System.Drawing.Image)
        Me.btnMergeIntersect.Label = "重なり抽出"
        Me.btnMergeIntersect.Name = "btnMergeIntersect"
        Me.btnMergeIntersect.ShowImage = True
        '
        'btnergeSubtract
        '
        Me.btnergeSubtract.Image = CType(resources.GetObject("btnergeSubtract.Image"), System.Drawing.Image)
        Me.btnergeSubtract.Label = "単純型抜き"
        Me.btnergeSubtract.Name = "btnergeSubtract"
        Me.btnergeSubtract.ShowImage = True
        '
        'grpShape
        '
        Me.grpShape.Items.Add(Me.btnAutoShapeReadOnly)
        Me.grpShape.Items.Add(Me.btnGifAnimationFree)
        Me.grpShape.Items.Add(Me.btnMosaicFree)
        Me.grpShape.Label = "ツール"
        Me.grpShape.Name = "grpShape"
        '
        'btnAutoShapeReadOnly
        '
        Me.btnAutoShapeReadOnly.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnAutoShapeReadOnly.Image = CType(resources.GetObject("btnAutoShapeReadOnly.Image"), System.Drawing.Image)
        Me.btnAutoShapeReadOnly.Label = "図形"
        Me.btnAutoShapeReadOnly.Name = "btnAutoShapeReadOnly"
        Me.btnAutoShapeReadOnly.ScreenTip = "図形を選択し、追加します。"
        Me.btnAutoShapeReadOnly.ShowImage = True
        '
        'btnGifAnimationFree
        '
        Me.btnGifAnimationFree.Image = CType(resources.GetObject("btnGifAnimationFree.Image"), System.Drawing.Image)
        Me.btnGifAnimationFree.Label = "アニメーションGIF"
        Me.btnGifAnimationFree.Name = "btnGifAnimationFree"
        Me.btnGifAnimationFree.ScreenTip = "アニメーションGIFを作成します。"
        Me.btnGifAnimationFree.ShowImage = True
        '
        'btnMosaicFree
        '
        Me.btnMosaicFree.Image = CType(resources.GetObject("btnMosaicFree.Image"), System.Drawing.Image)
        Me.btnMosaicFree.Label = "モザイク"
        Me.btnMosaicFree.Name = "btnMosaicFree"
        Me.btnMosaicFree.ScreenTip = "モザイクをかけます。"
        Me.btnMosaicFree.ShowImage = True
        Me.btnMosaicFree.SuperTip = "元画像を選択しておきます。"
        '
        'grpEtc
        '
        Me.grpEtc.Items.Add(Me.btnAbout)
        Me.grpEtc.Label = "その他"
        Me.grpEtc.Name = "grpEtc"
        '
        'btnAbout
        '
        Me.btnAbout.Image = CType(resources.GetObject("btnAbout.Image"), System.Drawing.Image)
        Me.btnAbout.Label = "情報"
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.ShowImage = True
        '
        'grpActivation
        '
        Me.grpActivation.Items.Add(Me.btnActivation)
        Me.grpActivation.Items.Add(Me.btnTrial)
        Me.grpActivation.Label = "アクティブ化"
        Me.grpActivation.Name = "grpActivation"
        '
        'btnActivation
        '
        Me.btnActivation.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnActivation.Image = CType(resources.GetObject("btnActivation.Image"), System.Drawing.Image)
        Me.btnActivation.Label = "アクティブ化"
        Me.btnActivation.Name = "btnActivation"
        Me.btnActivation.ShowImage = True
        '
        'btnTrial
        '
        Me.btnTrial.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnTrial.Image = CType(resources.GetObject("btnTrial.Image"), System.Drawing.Image)
        Me.btnTrial.Label = "試用"
        Me.btnTrial.Name = "btnTrial"
        Me.btnTrial.ShowImage = True
        '
        'TabImage
        '
        Me.TabImage.Groups.Add(Me.grpImageEdit)
        Me.TabImage.Groups.Add(Me.grpImagePixel)
        Me.TabImage.Groups.Add(Me.grpImageTool)
        Me.TabImage.Groups.Add(Me.grpImageSlide)
        Me.TabImage.Groups.Add(Me.grpImageAutoShape)
        Me.TabImage.Label = "SKB画像"
        Me.TabImage.Name = "TabImage"
        Me.TabImage.Visible = False
        '
        'grpImageEdit
        '
        Me.grpImageEdit.Items.Add(Me.btnImgFilterBinaryColor)
        Me.grpImageEdit.Items.Add(Me.btnImgFilterSimilarColor)
        Me.grpImageEdit.Items.Add(Me.btnImgFilterCartoon)
        Me.grpImageEdit.Items.Add(Me.btnImgFilterMosaic)
        Me.grpImageEdit.Items.Add(Me.btnImgFilter0degree)
        Me.grpImageEdit.Items.Add(Me.btnTrimingTool)
        Me.grpImageEdit.Label = "画像編集"
        Me.grpImageEdit.Name = "grpImageEdit"
        '
        'btnImgFilterBinaryColor
        '
        Me.btnImgFilterBinaryColor.Image = CType(resources.GetObject("btnImgFilterBinaryColor.Image"), System.Drawing.Image)
        Me.btnImgFilterBinaryColor.Label = "2色画像"
        Me.btnImgFilterBinaryColor.Name = "btnImgFilterBinaryColor"
        Me.btnImgFilterBinaryColor.ScreenTip = "元画像から2値画像を作るエディタを起動します。"
        Me.btnImgFilterBinaryColor.ShowImage = True
        Me.btnImgFilterBinaryColor.SuperTip = "最低元画像を選択しておきます。2番目以降の選択は基本色・パレット1～8の順で選択してから起動します。"
        '
        'btnImgFilterSimilarColor
        '
        Me.btnImgFilterSimilarColor.Image = CType(resources.GetObject("btnImgFilterSimilarColor.Image"), System.Drawing.Image)
        Me.btnImgFilterSimilarColor.Label = "近似色フィルター"
        Me.btnImgFilterSimilarColor.Name = "btnImgFilterSimilarColor"
        Me.btnImgFilterSimilarColor.ScreenTip = "部分指定し、その部分に含まれる類似色部分を切り出します。"
        Me.btnImgFilterSimilarColor.ShowImage = True
        Me.btnImgFilterSimilarColor.SuperTip = "元画像を選択しておきます。"
        '
        'btnImgFilterCartoon
        '
        Me.btnImgFilterCartoon.Image = CType(resources.GetObject("btnImgFilterCartoon.Image"), System.Drawing.Image)
        Me.btnImgFilterCartoon.Label = "アニメ顔エディタ"
        Me.btnImgFilterCartoon.Name = "btnImgFilterCartoon"
        Me.btnImgFilterCartoon.ScreenTip = "顔画像をアニメ調にします。"
        Me.btnImgFilterCartoon.ShowImage = True
        '
        'btnImgFilterMosaic
        '
        Me.btnImgFilterMosaic.Image = CType(resources.GetObject("btnImgFilterMosaic.Image"), System.Drawing.Image)
        Me.btnImgFilterMosaic.Label = "モザイク"
        Me.btnImgFilterMosaic.Name = "btnImgFilterMosaic"
        Me.btnImgFilterMosaic.ScreenTip = "モザイクをかけます。"
        Me.btnImgFilterMosaic.ShowImage = True
        Me.btnImgFilterMosaic.SuperTip = "元画像を選択しておきます。"
        '
        'btnImgFilter0degree
        '
        Me.btnImgFilter0degree.Image = CType(resources.GetObject("btnImgFilter0degree.Image"), System.Drawing.Image)
        Me.btnImgFilter0degree.Label = "簡易トリミング"
        Me.btnImgFilter0degree.Name = "btnImgFilter0degree"
        Me.btnImgFilter0degree.ScreenTip = "矩形にトリミングします。"
        Me.btnImgFilter0degree.ShowImage = True
        Me.btnImgFilter0degree.SuperTip = "元画像が回転している場合、画像を0度の矩形に切り出す事もできます。"
        '
        'btnTrimingTool
        '
        Me.btnTrimingTool.Image = CType(resources.GetObject("btnTrimingTool.Image"), System.Drawing.Image)
        Me.btnTrimingTool.Label = "テンプレートトリミング"
        Me.btnTrimingTool.Name = "btnTrimingTool"
        Me.btnTrimingTool.ScreenTip = "元画像とテンプレート画像（2色画像）で元画像を複雑にトリミングします。"
        Me.btnTrimingTool.ShowImage = True
        Me.btnTrimingTool.SuperTip = "元画像・トリミング用画像の順で2つの画像を指定してからクリックします。元画像をテンプレート画像でトリミングしてスライドに挿入します。"
        '
        'grpImagePixel
        '
        Me.grpImagePixel.Items.Add(Me.btnPixelResize)
        Me.grpImagePixel.Items.Add(Me.Menu13)
        Me.grpImagePixel.Items.Add(Me.Menu14)
        Me.grpImagePixel.Label = "ピクセル単位"
        Me.grpImagePixel.Name = "grpImagePixel"
        '
        'btnPixelResize
        '
        Me.btnPixelResize.Image = CType(resources.GetObject("btnPixelResize.Image"), System.Drawing.Image)
        Me.btnPixelResize.Label = "リサイズ"
        Me.btnPixelResize.Name = "btnPixelResize"
        Me.btnPixelResize.ScreenTip = "選択した図形をピクセルを単位でリサイズします。"
        Me.btnPixelResize.ShowImage = True
        Me.btnPixelResize.SuperTip = "回転角が0度の図形のみ可能です。"
        '
        'Menu13
        '
        Me.Menu13.Image = CType(resources.GetObject("Menu13.Image"), System.Drawing.Image)
        Me.Menu13.Items.Add(Me.btnIcon16)
        Me.Menu13.Items.Add(Me.btnIcon20)
        Me.Menu13.Items.Add(Me.btnIcon32)
        Me.Menu13.Items.Add(Me.btnIcon64)
        Me.Menu13.Items.Add(Me.btnIcon128)
        Me.Menu13.Items.Add(Me.btnIcon256)
        Me.Menu13.Items.Add(Me.btnIcon512)
        Me.Menu13.Label = "アイコン台"
        Me.Menu13.Name = "Menu13"
        Me.Menu13.ScreenTip = "アイコンサイズの四角形を追加します。"
        Me.Menu13.ShowImage = True
        '
        'btnIcon16
        '
        Me.btnIcon16.Label = "16px"
        Me.btnIcon16.Name = "btnIcon16"
        Me.btnIcon16.ShowImage = True
        '
        'btnIcon20
        '
        Me.btnIcon20.Label = "20px"
        Me.btnIcon20.Name = "btnIcon20"
        Me.btnIcon20.ShowImage = True
        '
        'btnIcon32
        '
        Me.btnIcon32.Label = "32px"
        Me.btnIcon32.Name = "btnIcon32"
        Me.btnIcon32.ShowImage = True
        '
        'btnIcon64
        '
        Me.btnIcon64.Label = "64px"
        Me.btnIcon64.Name = "btnIcon64"
        Me.btnIcon64.ShowImage = True
        '
        'btnIcon128
        '
        Me.btnIcon128.Label = "128px"
        Me.btnIcon128.Name = "btnIcon128"
        Me.btnIcon128.ShowImage = True
        '
        'btnIcon256
        '
        Me.btnIcon256.Label = "256px"
        Me.btnIcon256.Name = "btnIcon256"
        Me.btnIcon256.ShowImage = True
        '
        'btnIcon512
        '
        Me.btnIcon512.Label = "512px"
        Me.btnIcon512.Name = "btnIcon512"
        Me.btnIcon512.ShowImage = True
        '
        'Menu14
        '
        Me.Menu14.Image = CType(resources.GetObject("Menu14.Image"), System.Drawing.Image)
        Me.Menu14.Items.Add(Me.btnImportImageClipboard)
        Me.Menu14.Items.Add(Me.btnImportImageFile)
        Me.Menu14.Label = "図の挿入"
        Me.Menu14.Name = "Menu14"
        Me.Menu14.ScreenTip = "画像を拡大縮小せずに挿入します。"
        Me.Menu14.ShowImage = True
        '
        'btnImportImageClipboard
        '
        Me.btnImportImageClipboard.Image = CType(resources.GetObject("btnImportImageClipboard.Image"), System.Drawing.Image)
        Me.btnImportImageClipboard.Label = "クリップボード"
        Me.btnImportImageClipboard.Name = "btnImportImageClipboard"
        Me.btnImportImageClipboard.ScreenTip = "クリップボードから画像を拡大縮小せずに挿入します。"
        Me.btnImportImageClipboard.ShowImage = True
        '
        'btnImportImageFile
        '
        Me.btnImportImageFile.Image = CType(resources.GetObject("btnImportImageFile.Image"), System.Drawing.Image)
        Me.btnImportImageFile.Label = "ファイル"
        Me.btnImportImageFile.Name = "btnImportImageFile"
        Me.btnImportImageFile.ScreenTip = "ファイルから画像を拡大縮小せずに挿入します。"
        Me.btnImportImageFile.ShowImage = True
        '
        'grpImageTool
        '
        Me.grpImageTool.Items.Add(Me.btnAdjustCenter2)
        Me.grpImageTool.Items.Add(Me.Box5)
        Me.grpImageTool.Items.Add(Me.Menu12)
        Me.grpImageTool.Label = "配置"
        Me.grpImageTool.Name = "grpImageTool"
        '
        'btnAdjustCenter2
        '
        Me.btnAdjustCenter2.Image = CType(resources.GetObject("btnAdjustCenter2.Image"), System.Drawing.Image)
        Me.btnAdjustCenter2.Label = "中心合せ"
        Me.btnAdjustCenter2.Name = "btnAdjustCenter2"
        Me.btnAdjustCenter2.ScreenTip = "2つの選択図形で、1つ目の図形の横側が接するように2番目の図形を配置します。"
        Me.btnAdjustCenter2.ShowImage = True
        '
        'Box5
        '
        Me.Box5.Items.Add(Me.btnBringToFront2)
        Me.Box5.Items.Add(Me.btnSendToBack2)
        Me.Box5.Items.Add(Me.btnZOrder2)
        Me.Box5.Items.Add(Me.btnGrouplize2)
        Me.Box5.Name = "Box5"
        '
        'btnBringToFront2
        '
        Me.btnBringToFront2.Image = CType(resources.GetObject("btnBringToFront2.Image"), System.Drawing.Image)
        Me.btnBringToFront2.Label = "最前面に移動"
        Me.btnBringToFront2.Name = "btnBringToFront2"
        Me.btnBringToFront2.ScreenTip = "最前面に移動"
        Me.btnBringToFront2.ShowImage = True
        Me.btnBringToFront2.ShowLabel = False
        Me.btnBringToFront2.SuperTip = "Ctrlキーを押しながらクリックすると複製図形を作り、最前面に配置します。"
        '
        'btnSendToBack2
        '
        Me.btnSendToBack2.Image = CType(resources.GetObject("btnSendToBack2.Image"), System.Drawing.Image)
        Me.btnSendToBack2.Label = "最背面に移動"
        Me.btnSendToBack2.Name = "btnSendToBack2"
        Me.btnSendToBack2.ScreenTip = "最背面に移動"
        Me.btnSendToBack2.ShowImage = True
        Me.btnSendToBack2.ShowLabel = False
        Me.btnSendToBack2.SuperTip = "Ctrlキーを押しながらクリックすると複製図形を作り、最背面に配置します。"
        '
        'btnZOrder2
        '
        Me.btnZOrder2.Image = CType(resources.GetObject("btnZOrder2.Image"), System.Drawing.Image)
        Me.btnZOrder2.Label = "枠無し"
        Me.btnZOrder2.Name = "btnZOrder2"
        Me.btnZOrder2.ScreenTip = "重なり順変更"
        Me.btnZOrder2.ShowImage = True
        Me.btnZOrder2.ShowLabel = False
        Me.btnZOrder2.SuperTip = "選択した順に下から図形を重ねます。"
        '
        'btnGrouplize2
        '
        Me.btnGrouplize2.Image = CType(resources.GetObject("btnGrouplize2.Image"), System.Drawing.Image)
        Me.btnGrouplize2.Label = "Button1"
        Me.btnGrouplize2.Name = "btnGrouplize2"
        Me.btnGrouplize2.ScreenTip = "グループ化"
        Me.btnGrouplize2.ShowImage = True
        Me.btnGrouplize2.ShowLabel = False
        Me.btnGrouplize2.SuperTip = "Shiftキー+クリックでグループを1階層解除。Shift+Ctrlキー+クリックで最下位層までグループ解除。Ctrlキー+クリックで複" & _
    "数グループを結合。"
        '
        'Menu12
        '
        Me.Menu12.Image = CType(resources.GetObject("Menu12.Image"), System.Drawing.Image)
        Me.Menu12.Items.Add(Me.btnRegion2)
        Me.Menu12.Items.Add(Me.btnResizeByPoint2)
        Me.Menu12.Label = "リージョン"
        Me.Menu12.Name = "Menu12"
        Me.Menu12.ShowImage = True
        '
        'btnRegion2
        '
        Me.btnRegion2.Image = CType(resources.GetObject("btnRegion2.Image"), System.Drawing.Image)
        Me.btnRegion2.Label = "リージョン"
        Me.btnRegion2.Name = "btnRegion2"
        Me.btnRegion2.ScreenTip = "選択図形の各頂点に接する四角形を追加します。"
        Me.btnRegion2.ShowImage = True
        '
        'btnResizeByPoint2
        '
        Me.btnResizeByPoint2.Image = CType(resources.GetObject("btnResizeByPoint2.Image"), System.Drawing.Image)
        Me.btnResizeByPoint2.Label = "リージョン調整"
        Me.btnResizeByPoint2.Name = "btnResizeByPoint2"
        Me.btnResizeByPoint2.ScreenTip = "選択したリージョンの辺を指定量移動してリージョンの幅又は長さを調整します。"
        Me.btnResizeByPoint2.ShowImage = True
        '
        'grpImageSlide
        '
        Me.grpImageSlide.Items.Add(Me.RemoveSlideObjectAll2)
        Me.grpImageSlide.Label = "ツール"
        Me.grpImageSlide.Name = "grpImageSlide"
        '
        'RemoveSlideObjectAll2
        '
        Me.RemoveSlideObjectAll2.Image = CType(resources.GetObject("RemoveSlideObjectAll2.Image"), System.Drawing.Image)
        Me.RemoveSlideObjectAll2.Label = "プレホ削除"
        Me.RemoveSlideObjectAll2.Name = "RemoveSlideObjectAll2"
        Me.RemoveSlideObjectAll2.ScreenTip = "プレースホルダを削除します"
        Me.RemoveSlideObjectAll2.ShowImage = True
        '
        'grpImageAutoShape
        '
        Me.grpImageAutoShape.Items.Add(Me.btnAutoShape2)
        Me.grpImageAutoShape.Label = "図形管理"
        Me.grpImageAutoShape.Name = "grpImageAutoShape"
        '
        'btnAutoShape2
        '
        Me.btnAutoShape2.ControlSize = Microsoft.Office.Core.RibbonControlSize.RibbonControlSizeLarge
        Me.btnAutoShape2.Image = CType(resources.GetObject("btnAutoShape2.Image"), System.Drawing.Image)
        Me.btnAutoShape2.Label = "図形"
        Me.btnAutoShape2.Name = "btnAutoShape2"
        Me.btnAutoShape2.ScreenTip = "図形を選択し、追加します。"
        Me.btnAutoShape2.ShowImage = True
        '
        'RibbonWe
        '
        Me.Name = "RibbonWe"
        Me.RibbonType = "Microsoft.PowerPoint.Presentation"
        Me.Tabs.Add(Me.Tab1)
        Me.Tabs.Add(Me.Tab4)
        Me.Tabs.Add(Me.TabImage)
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        Me.Tab4.ResumeLayout(False)
        Me.Tab4.PerformLayout()
        Me.grpLayout.ResumeLayout(False)
        Me.grpLayout.PerformLayout()
        Me.Box3.ResumeLayout(False)
        Me.Box3.PerformLayout()
        Me.Box7.ResumeLayout(False)
        Me.Box7.PerformLayout()
        Me.Box1.ResumeLayout(False)
        Me.Box1.PerformLayout()
        Me.grpConstruction.ResumeLayout(False)
        Me.grpConstruction.PerformLayout()
        Me.grpStandard.ResumeLayout(False)
        Me.grpStandard.PerformLayout()
        Me.Box2.ResumeLayout(False)
        Me.Box2.PerformLayout()
        Me.Box4.ResumeLayout(False)
        Me.Box4.PerformLayout()
        Me.Box6.ResumeLayout(False)
        Me.Box6.PerformLayout()
        Me.grpShape.ResumeLayout(False)
        Me.grpShape.PerformLayout()
        Me.grpEtc.ResumeLayout(False)
        Me.grpEtc.PerformLayout()
        Me.grpActivation.ResumeLayout(False)
        Me.grpActivation.PerformLayout()
        Me.TabImage.ResumeLayout(False)
        Me.TabImage.PerformLayout()
        Me.grpImageEdit.ResumeLayout(False)
        Me.grpImageEdit.PerformLayout()
        Me.grpImagePixel.ResumeLayout(False)
        Me.grpImagePixel.PerformLayout()
        Me.grpImageTool.ResumeLayout(False)
        Me.grpImageTool.PerformLayout()
        Me.Box5.ResumeLayout(False)
        Me.Box5.PerformLayout()
        Me.grpImageSlide.ResumeLayout(False)
        Me.grpImageSlide.PerformLayout()
        Me.grpImageAutoShape.ResumeLayout(False)
        Me.grpImageAutoShape.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
