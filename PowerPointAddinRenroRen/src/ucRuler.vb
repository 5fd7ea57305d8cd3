' Resizes one selected, unrotated shape so its size matches centimetre values divided by a scale
' factor, and can also read such a shape's size back into the inputs. Both buttons check the
' selection through cShapeUtil first. Sizing can hide the outline and add width and height labels
' around the shape.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ucRuler

    Private Sub ucScale_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Starts checked, so the outline is hidden unless the user unchecks the box.
        Me.ckbxNonLine.Checked = True
    End Sub
    Private Sub btnAddScale_Click(sender As Object, e As EventArgs) Handles btnAddScale.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            If cShapeUtil.isAngleZero(Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)) Then
                AltScaleWithLabel()
            End If
        End If
    End Sub
    Private Sub AltScaleWithLabel()
        Dim Pr As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim sl As PowerPoint.Slide = cShapeUtil.ActiveSlide
        ' Centimetres become points as value × 72 / 2.54, then are divided by the scale; for
        ' example, a width of 10 at scale 2 gives 720 / 5.08 ≈ 141.7 points.
        Dim w As Single = (CDbl(Me.nudWidth.Value * 72) / (2.54 * CDbl(Me.nudScale.Value)))
        Dim h As Single = (CDbl(Me.nudHeight.Value * 72) / (2.54 * CDbl(Me.nudScale.Value)))
        Dim sp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
        sp.Width = w
        sp.Height = h
        If Me.ckbxNonLine.Checked Then
            sp.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
        End If
        ' Selecting the shape first lets each label's Select(False) add to the selection, so the
        ' shape and its labels end up selected together.
        sp.Select()
        If Me.ckbxAddAlsoLabel.Checked Then
            Dim tbW As Single = 50
            Dim tbH As Single = 10
            Dim spLbW As PowerPoint.Shape = sl.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, tbW, tbH)
            ' Auto-size runs before positioning so that Width and Height reflect the text when the
            ' label is centred above the shape.
            spLbW.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeShapeToFitText
            spLbW.TextFrame.TextRange.Text = Me.nudWidth.Value.ToString("#,0.0")
            spLbW.Left = sp.Left + (sp.Width / 2) - (spLbW.Width / 2)
            spLbW.Top = sp.Top - (spLbW.Height)
            spLbW.Select(False)
            Dim spLbH As PowerPoint.Shape = sl.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal, 0, 0, tbW, tbH)
            spLbH.TextFrame.AutoSize = PowerPoint.PpAutoSize.ppAutoSizeShapeToFitText
            spLbH.TextFrame.TextRange.Text = Me.nudHeight.Value.ToString("#,0.0")
            ' Sits just right of the shape, centred vertically.
            spLbH.Left = sp.Left + sp.Width
            spLbH.Top = sp.Top + (sp.Height / 2) - (spLbH.Height / 2)
            spLbH.Select(False)
        End If
    End Sub

    Private Sub btnMeasure_Click(sender As Object, e As EventArgs) Handles btnMeasure.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim sp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If cShapeUtil.isAngleZero(sp) Then
                ' Inverts the sizing formula, and the result is raised to the control's Minimum
                ' because a smaller value cannot be assigned.
                Me.nudWidth.Value = Math.Max(Me.nudWidth.Minimum, CDec(((sp.Width * (2.54 * CDbl(Me.nudScale.Value))) / 72)))
                Me.nudHeight.Value = Math.Max(Me.nudHeight.Minimum, CDec(((sp.Height * (2.54 * CDbl(Me.nudScale.Value))) / 72)))
            End If
        End If
    End Sub
End Class
