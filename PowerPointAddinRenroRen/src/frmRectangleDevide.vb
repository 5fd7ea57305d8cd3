Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports System.Windows.Forms

''' <summary>
''' Splits the one selected rectangle into an equal grid of rows and columns taken from the numeric
''' controls. The original shape is resized to one cell and stays as the top-left cell, and
''' duplicates placed at cell-plus-spacing offsets fill the other cells. Any other shape type only
''' brings up a warning.
''' </summary>
Public Class frmRectangleDevide
  Private Sub frmRectangleDevide_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    If cShapeUtil.isSelectedShapeOnly(1, "") = True Then
      Dim pptShp As PowerPoint.Shape
      Dim nRow, nCol As Integer

      pptShp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)

      If pptShp.AutoShapeType <> Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle Then
        MsgBox("四角形を選択して下さい。", MsgBoxStyle.Exclamation, "四角形分割")
        Exit Sub
      End If

      ' The original shape becomes the top-left cell and copies fill the rest; spacing is added
      ' outside, so width 300, 3 columns, space 10 gives cells of 100 and a grid 320 wide.
      Dim sWidth As Single = pptShp.Width / Convert.ToSingle(nudColumn.Value)
      Dim sHeight As Single = pptShp.Height / Convert.ToSingle(nudRow.Value)
      ' The shape is resized before the loop, so the offsets below use the cell size and every
      ' duplicate inherits it.
      pptShp.Width = sWidth
      pptShp.Height = sHeight

      Dim [sTop] As Single
      For nRow = 1 To Convert.ToInt32(nudRow.Value) Step 1
        ' With cell height 50 and space 10, row 3 sits 120 below the original top.
        [sTop] = pptShp.Top + Math.Round((pptShp.Height + Convert.ToSingle(nudSpace.Value)) * (nRow - 1), 3)
        For nCol = 1 To Convert.ToInt32(nudColumn.Value) Step 1
          ' The top-left cell is skipped because the resized original already fills it.
          If nRow <> 1 OrElse nCol <> 1 Then
            Dim pptShpDupe As PowerPoint.Shape = pptShp.Duplicate(1)
            pptShpDupe.Left = pptShp.Left + Math.Round((pptShp.Width + Convert.ToSingle(nudSpace.Value)) * (nCol - 1), 3)
            pptShpDupe.Top = [sTop]
          End If
        Next
      Next

    End If
  End Sub
End Class
