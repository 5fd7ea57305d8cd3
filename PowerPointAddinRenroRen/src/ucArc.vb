' A user control that rewrites the two adjustment angles of a selected arc from start and end
' inputs and a left or right option. The OK click checks that one arc is selected and that the two
' angles differ, then hands the values to AltArc. AddArc builds a new small arc in the middle of a
' slide, with one end set from an angle.
Imports Microsoft.Office.Interop

Public Class ucArc

    Private Sub frmArc_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Left is preselected so that one option is always checked, since AltArc treats anything
        ' but left as right.
        rbtnLeft.Checked = True
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim shp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)

            ' Adjustments are only written to an arc, so any other shape type is refused with a
            ' warning.
            If Not shp.AutoShapeType = Microsoft.Office.Core.MsoAutoShapeType.msoShapeArc Then
                MsgBox("円弧を選択して下さい。", vbExclamation, "円弧")
                Exit Sub
            End If

            If nudAngleStart.Value = nudAngleEnd.Value Then
                MsgBox("開始角度と終了角度が同じです。", vbExclamation, "円弧")
                Exit Sub
            End If

            AltArc(shp, nudAngleStart.Value, nudAngleEnd.Value)
        End If
    End Sub

    Private Function AddArc(ByVal sld As PowerPoint.Slide, ByVal nAngle As Single) As PowerPoint.Shape
        Dim ppt As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim shp As PowerPoint.Shape
        Dim ALT_ARC_RADIUS As Single = 18

        Try
            ' The 36-point square is centred on the slide, so a 960-wide slide gives a left of 480
            ' - 18 = 462.
            shp = sld.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeArc, ppt.PageSetup.SlideWidth / 2 - ALT_ARC_RADIUS, ppt.PageSetup.SlideHeight / 2 - ALT_ARC_RADIUS, ALT_ARC_RADIUS * 2, ALT_ARC_RADIUS * 2)
        Catch ex As Exception
            ' On failure the user is shown the error and Nothing is returned, so a caller must
            ' check the result before use.
            MsgBox(ex.Message, vbCritical, "円弧作成")
            Return Nothing
        End Try

        ' Adjustment 1 takes the negated angle and adjustment 2 is zero, so an angle of 45 gives
        ' -45 and 0.
        shp.Adjustments(1) = -1 * nAngle
        shp.Adjustments(2) = 0

        Return shp
    End Function

    Private Sub AltArc(ByVal shp As PowerPoint.Shape, ByVal nAngleStart As Single, ByVal nAngleEnd As Single)

        ' Left writes the negated end angle first and the negated start angle second; right writes both as
        ' entered. For example, start 0 and end 90 give -90, 0 for left and 0, 90 for right.
        If rbtnLeft.Checked Then
            shp.Adjustments(1) = -1 * nAngleEnd
            shp.Adjustments(2) = -1 * nAngleStart
        Else
            shp.Adjustments(1) = nAngleStart
            shp.Adjustments(2) = nAngleEnd
        End If
    End Sub

End Class
