' Handles the OK click by taking the selected PowerPoint shapes and passing each one, with the
' width from nudLineWidth, to one of two cShapeUtil frame routines.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint

Public Class ucShapeLine

    Private Sub frmFrameMaker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        'pptのプレゼンテーションとシェイプの取得
        If cShapeUtil.isSelectedShapeOver(1, "") Then
            Dim shapes As List(Of Shape) = cShapeUtil.SaveSelection   '選択されたシェイプの退避
            For s As Integer = 0 To shapes.Count - 1
                ' Line shapes and other shapes take different routines, and both receive the same
                ' width converted from Decimal to Single.
                If cShapeUtil.isLine(shapes(s)) = True Then
                    cShapeUtil.MakeFrameshapeLine(shapes(s), CSng(nudLineWidth.Value))
                Else
                    cShapeUtil.MakeFrameshape(shapes(s), CSng(nudLineWidth.Value))

                End If
            Next

        End If

    End Sub

    Private Sub nudSpan_ValueChanged(sender As Object, e As EventArgs) Handles nudLineWidth.ValueChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    
End Class
