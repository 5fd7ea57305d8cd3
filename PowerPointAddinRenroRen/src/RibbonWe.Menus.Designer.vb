Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    Friend WithEvents btnArrowBoth As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnFaintCharacter As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnDivideHalfUpper As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnDivideHalfRight As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnDevideRectangle As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu3 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnAutoShape As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu4 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnDivideHalfLower As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnDivideHalfLeft As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btn0degree As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents so As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnMergeUnion As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnMergeCombine As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents bthMergeFragment As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnMergeIntersect As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnergeSubtract As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnResize As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents tmrClipboardCopy As System.Windows.Forms.Timer

    Friend WithEvents btnTriangleIsosceles As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu7 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnCopyLocate As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnSpreadH As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnNarrowH As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Box2 As Microsoft.Office.Tools.Ribbon.RibbonBox

    Friend WithEvents Box4 As Microsoft.Office.Tools.Ribbon.RibbonBox

    Friend WithEvents btnRotateSymmetric As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Box6 As Microsoft.Office.Tools.Ribbon.RibbonBox

    Friend WithEvents btnTriangleRight As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnAdjustCenter As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu6 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnRuler As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu9 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnAlignTop As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnAlignLeft As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnAlignBottom As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnAlignRight As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents btnSameWH_W As Microsoft.Office.Tools.Ribbon.RibbonButton

    Friend WithEvents Menu10 As Microsoft.Office.Tools.Ribbon.RibbonMenu

    Friend WithEvents btnSameWH_H As Microsoft.Office.Tools.Ribbon.RibbonButton
End Class
