' User control that validates the current PowerPoint selection, then passes its first shape, the
' count in nudPices and a start angle of 0 or 90 to cShapeUtil.SliceRadial. Lines and groups are
' rejected with a message.
Imports Microsoft.Office.Interop

Public Class ucSliceAtRadial

    Private Sub ucSliceAtRadial_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        rbtnStarAngle00.Checked = True
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim sln As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            ' The selection goes to the clipboard before the line and group checks, so it is
            ' copied even when those checks then reject the shape.
            sln.Copy()
            Dim shape As PowerPoint.Shape = sln.ShapeRange(1)
            If cShapeUtil.isLine(shape) Then
                MsgBox("線は指定できません。", MsgBoxStyle.Exclamation, "リージョン")
                Return
            End If
            If cShapeUtil.isGroup(shape) Then
                MsgBox("グループは放射分割できません。", MsgBoxStyle.Exclamation, "放射分割")
                Return
            End If

            ' Any state other than rbtnStarAngle90 being checked leaves the start angle at 0.
            Dim angle As Single = 0
            If rbtnStarAngle90.Checked Then
                angle = 90
            End If
            ' CInt turns the control's Decimal value into a whole slice count, rounding halves to
            ' even, so 2.5 becomes 2.
            Call cShapeUtil.SliceRadial(shape, CInt(nudPices.Value), angle)
        End If
    End Sub
End Class
