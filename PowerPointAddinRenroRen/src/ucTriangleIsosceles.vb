' Reshapes a selected isosceles triangle so its apex angle matches the input, keeping its width
' and bottom edge where they were.
Imports Microsoft.Office.Interop

Public Class ucTriangleIsosceles

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim shp As PowerPoint.Shape = sel.ShapeRange(1)
            ' Resizing only happens when cShapeUtil.isAngleZero accepts the shape; otherwise the
            ' click does nothing.
            If cShapeUtil.isAngleZero(shp) Then
                If Not shp.AutoShapeType = Microsoft.Office.Core.MsoAutoShapeType.msoShapeIsoscelesTriangle Then
                    MsgBox("二等辺三角形を選択して下さい。", vbExclamation, "三角形")
                    Exit Sub
                End If

                ' The bottom edge is saved first because changing Height moves it.
                Dim posY As Single = shp.Top + shp.Height
                Dim baseHalf As Single = shp.Width / 2
                ' Each base angle is half of what the apex leaves, so apex 90 gives 45; tan 45 is
                ' 1, and a width of 100 gives a height of 50.
                Dim angle As Single = (180 - nudTopAngle.Value) / 2
                shp.Height = Math.Tan(angle * Math.PI / 180) * baseHalf
                shp.Top = posY - shp.Height
            End If
        End If
    End Sub

End Class
