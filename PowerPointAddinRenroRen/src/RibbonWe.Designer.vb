Partial Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents Tab1 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents Tab4 As Microsoft.Office.Tools.Ribbon.RibbonTab
    Friend WithEvents grpLayout As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnRotationCopy As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnRotateRight90 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnRotateMirrorH As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnRotateMirrorV As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSwap As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSameSize As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnLineSameH As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnLineSameV As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpStandard As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents RemoveSlideObjectAll As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSameWidth As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSameHeight As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents grpConstruction As Microsoft.Office.Tools.Ribbon.RibbonGroup
    Friend WithEvents btnShapeCopyAllSlide As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSpreadV As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnNarrowV As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Box3 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents Label3 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents Box1 As Microsoft.Office.Tools.Ribbon.RibbonBox
    Friend WithEvents btnGridArrangementSlide As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnJoinShape As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnLineNon As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnCenterLocate As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnShapeLine As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnConcentric As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnSpiral As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnDecoMoji As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnColorSame As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Label5 As Microsoft.Office.Tools.Ribbon.RibbonLabel
    Friend WithEvents btnAlignmentTop As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnAlignmentBottom As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnArc As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnRotateLeft90 As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnGraphPaper As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents Menu2 As Microsoft.Office.Tools.Ribbon.RibbonMenu
    Friend WithEvents btnArrowReverse As Microsoft.Office.Tools.Ribbon.RibbonButton
    Friend WithEvents btnArrowNon As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
