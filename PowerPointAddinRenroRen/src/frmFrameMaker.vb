' Turns one selected shape into a frame. The shape is duplicated, the copy is made white and
' brought to the front, and both outlines are hidden. The copy is then shrunk by the spinner value
' and centered over the original. Optionally, the copy is subtracted from the original so that
' only the border remains. The OK handler checks the selection before MakeFrame runs, and merging
' is on by default when the form loads.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class frmFrameMaker

    Private Sub frmFrameMaker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ckbxMergeSubtruat.Checked = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' MakeFrame runs only when the selection check passes and the first selected shape is not
        ' a line, since a line cannot be made into a frame.
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            If cShapeUtil.isLine(Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)) Then
                MsgBox("枠化できない図形です。", MsgBoxStyle.Exclamation, "枠作成")
            Else
                MakeFrame()
            End If
        End If
    End Sub

    '-----------------------------------
    '枠を作る
    '選択図形に対して作成
    '-----------------------------------
    Private Sub MakeFrame()
        Dim myCenterX As Single
        Dim myCenterY As Single
        Dim myShape1 As PowerPoint.Shape
        Dim myShape2 As PowerPoint.Shape
        Dim mySelection As PowerPoint.Selection

        mySelection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        If mySelection.Type >= Microsoft.Office.Interop.PowerPoint.PpSelectionType.ppSelectionShapes Then
            '各変数にコピー元とコピーした図形をセット
            myShape1 = mySelection.ShapeRange(1)
            ' Duplicate returns a new ShapeRange, and its first item becomes the inner copy that
            ' is shrunk and placed in front.
            myShape2 = mySelection.ShapeRange.Duplicate(1)
            '白にする
            myShape2.Fill.ForeColor.RGB = RGB(255, 255, 255)
            myShape2.ZOrder(Microsoft.Office.Core.MsoZOrderCmd.msoBringToFront)
            myShape1.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            myShape2.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            '大きさを得て前面の図形を枠の幅だけ縮小
            myShape2.Width = myShape1.Width - CSng(nudSpan.Value)
            myShape2.Height = myShape1.Height - CSng(nudSpan.Value)

            '各図形の真ん中を求める
            myCenterX = myShape1.Left + myShape1.Width / 2
            myCenterY = myShape1.Top + myShape1.Height / 2
            Dim nX As Single
            Dim w As Single
            nX = myShape2.Left
            w = myShape2.Width / 2
            Dim nY As Single
            Dim h As Single
            nY = myShape2.Top
            h = myShape2.Height / 2
            ' The copy is placed so its center matches the original's center; e.g. a center of 150
            ' and an inner width of 180 give Left 60.
            myShape2.Left = myCenterX - myShape2.Width / 2
            myShape2.Top = myCenterY - myShape2.Height / 2

            ' The original is selected first, replacing the selection, and the copy is then added,
            ' so a subtract merge keeps the original minus the copy's area.
            myShape1.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            myShape2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            If ckbxMergeSubtruat.Checked Then
                '図形を型抜きでマージ
                mySelection.ShapeRange.MergeShapes(Microsoft.Office.Core.MsoMergeCmd.msoMergeSubtract, Nothing)
            End If
            mySelection = Nothing
        End If
    End Sub
End Class
