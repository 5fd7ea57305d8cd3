Imports Microsoft.Office.Interop

Imports Microsoft.Office.Interop.PowerPoint
Imports System.Windows.Forms


''' <summary>
''' Sets the height of a selected right triangle from the angle in nudTopAngle and its current
''' width, then moves the shape so its bottom edge stays where it was.
''' </summary>
Public Class ucTriangleRight

    ''' <summary>
    ''' Returns silently if either cShapeUtil check fails; other shapes and angles are refused with
    ''' a message.
    ''' </summary>
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim sln As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim shape As PowerPoint.Shape = sln.ShapeRange(1)
            If cShapeUtil.isAngleZero(shape) Then

                If shape.AutoShapeType <> Microsoft.Office.Core.MsoAutoShapeType.msoShapeRightTriangle Then
                    MsgBox("直角三角形を選択して下さい。", MsgBoxStyle.Exclamation, "三角形")
                    Return
                End If

                ' Tan grows without bound near 90 degrees and turns negative past it, so those
                ' values would give a useless height.
                If nudTopAngle.Value >= 90 Then
                    MsgBox("角度は90度未満で指定して下さい。", MsgBoxStyle.Exclamation, "三角形")
                    Return
                End If

                ' Keep the bottom edge so the base stays in place after the height changes.
                Dim top_ As Single = shape.Top + shape.Height
                ' Height is tan(angle) times width, e.g. 60 degrees with width 100 gives about
                ' 173.2.
                shape.Height = System.Math.Tan(CDbl(nudTopAngle.Value) * System.Math.PI / 180) * shape.Width
                ' Subtracting the new height restores the saved bottom, e.g. top 50 and height 40
                ' save 90, and a new height of 173.2 gives top -83.2.
                shape.Top = top_ - shape.Height
            End If
        End If
    End Sub

End Class
