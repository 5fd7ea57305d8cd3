Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ucTransparencyAlt

    ''' <summary>
    ''' Sets the fill transparency of each shape in the list from cShapeUtil.SaveSelection to the
    ''' box's value, but only when cShapeUtil.isSelectedShapeOver(1, "") returns True.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cShapeUtil.isSelectedShapeOver(1, "") Then
            Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim lstSpo As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
            ' An empty list runs the loop zero times, so no shape changes.
            For i As Integer = 0 To lstSpo.Count - 1
                ' The box gives 0 to 100 percent and Fill.Transparency takes 0 to 1, so 30 becomes
                ' 0.3.
                lstSpo(i).Fill.Transparency = CSng((Me.nudTransparency.Value / 100))
            Next
        End If
    End Sub
End Class
