' Passes the single selected shape and the line-width input, converted to Single, to
' cShapeUtil.CircleComponentization with fixed arguments 0 and False.
Imports Microsoft.Office.Interop

Public Class ucCircleComponentization

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            cShapeUtil.CircleComponentization(Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1), CSng(nudLineWidth.Value), 0, False)
        End If
    End Sub

End Class
