Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents btnRegion As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnTracePaper As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnBringToFront As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSendToBack As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpActivation As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnActivation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnTrial As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpShape As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnAutoShapeReadOnly As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpEtc As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnAbout As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnKaleidoscope As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnZOrder As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnGrouplize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnCopyDistance As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnColorFind As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnFrameSameWidth As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Separator1 As Microsoft.Office.Tools.Ribbon.RibbonSeparator
    Friend WithEvents btnColorPaint As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSliceByRadial As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnShapesCenterH As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnShapesCenterV As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnCurve As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnFreeForm As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnShapesMove As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnResizeByPoint As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu5 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents Box7 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents btnSandPattern As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnBugEatenMoji As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnMaterialPattern As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu11 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents btnGridArrangementMount As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnArrowEndPoint As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnGifAnimation As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnGifAnimationFree As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents TabImage As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents grpImageEdit As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnImgFilterBinaryColor As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnTrimingTool As Microsoft.Office.Tools.Ribbon.RibbonButton

End Class
