' Copies the selected shape and rotates the copy by the angle in nudAngle, either once or
' repeatedly until the copies span 180 degrees. CopyRotate selects each new copy, so successive
' calls rotate from the previous copy rather than the original.
Imports Office = Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class frmRotationCopy

    Private Sub frmCopyRotation_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub btnCopyRotate_Click(sender As System.Object, e As System.EventArgs) Handles btnCopyRotate.Click

        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Call CopyRotate(Decimal.ToSingle(nudAngle.Value))
        End If

    End Sub

    Private Sub btnCopyRotateAll_Click(sender As System.Object, e As System.EventArgs) Handles btnCopyRotateAll.Click

        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            ' A zero step would divide by zero below.
            If nudAngle.Value = 0 Then Exit Sub
            Dim nAngle As Single
            ' A 30 degree step gives 6 copies at 30, 60 ... 180 degrees; a negative step gives no
            ' copies.
            nAngle = Decimal.ToSingle(180 / nudAngle.Value)
            For i As Single = 1 To nAngle
                Call CopyRotate(Decimal.ToSingle(nudAngle.Value))
            Next i
        End If

    End Sub

    Private Sub CopyRotate(nAngle As Single)
        Dim oCurrentSel As PowerPoint.Selection
        oCurrentSel = Globals.ThisAddIn.Application.ActiveWindow.Selection

        If oCurrentSel.Type >= PowerPoint.PpSelectionType.ppSelectionShapes Then

            ' 選択されたものを複製
            Dim dumyShapeRange As PowerPoint.ShapeRange
            ' The duplicate is moved back over the first original shape so only its rotation
            ' differs.
            dumyShapeRange = oCurrentSel.ShapeRange.Duplicate()
            With dumyShapeRange
                .Item(1).Left = oCurrentSel.ShapeRange.Item(1).Left
                .Item(1).Top = oCurrentSel.ShapeRange.Item(1).Top
                .Item(1).Rotation = oCurrentSel.ShapeRange.Item(1).Rotation + nAngle
                .Item(1).Select(Office.MsoTriState.msoTrue)
            End With
            oCurrentSel = Nothing
        End If

    End Sub
End Class
