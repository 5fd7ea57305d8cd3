''' <summary>
''' Inserts an arc autoshape on the active slide when OK is pressed, passing the angle from nudAngle
''' to AddArc. AddArc centres a 36-point square arc on the slide and sets its two adjustment values.
''' If AddShape throws, it shows the message and returns Nothing, and the form stays open either
''' way.
''' </summary>
Public Class frmArc

    Private Sub frmArc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Dim sld As Microsoft.Office.Interop.PowerPoint.Slide = cShapeUtil.ActiveSlide()

        AddArc(sld, CSng(nudAngle.Value))

    End Sub

    ''' <summary>円弧を追加する</summary>
    ''' <param name="sld">追加するスライド</param>
    ''' <param name="nAngle">角度</param>
    ''' <returns>円弧オブジェクト</returns>
    Private Function AddArc(ByVal sld As Microsoft.Office.Interop.PowerPoint.Slide, ByVal nAngle As Single) As Microsoft.Office.Interop.PowerPoint.Shape

        Dim pre As Microsoft.Office.Interop.PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation

        Dim shpArc As Microsoft.Office.Interop.PowerPoint.Shape

        Dim sngRange As Single = 18    '円弧の半径

        Try
            ' Subtracting the radius from half the slide size centres the 36×36 box, so a
            ' 720-point-wide slide gives a left edge of 342.
            shpArc = sld.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeArc, pre.PageSetup.SlideWidth / 2 - sngRange, pre.PageSetup.SlideHeight / 2 - sngRange, sngRange * 2, sngRange * 2)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "円弧作成")
            Return Nothing
        End Try

        ' The angle is negated, so 90 becomes −90, and adjustment 2 is fixed at 0.
        shpArc.Adjustments.Item(1) = -1 * nAngle
        shpArc.Adjustments.Item(2) = 0

        Return shpArc
    End Function
End Class
