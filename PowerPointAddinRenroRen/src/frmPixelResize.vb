' Shows and sets the selected shape's size in pixels, treating points as 72 per inch and pixels as
' 150 per inch. Both buttons first call ShapeCheck, which warns and stops unless exactly one shape
' is selected. The current-value button reads the shape's size into the pixel fields. The resize
' button turns the fields into points, applies them, then writes back the resulting pixel and
' centimetre sizes.
Imports System.Math
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

Public Class frmPixelResize

    Private Sub frmShapeResizeFreel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCurrentValue.Click
        '図形が1つ選択されているか
        If ShapeCheck() = True Then
            Dim Shp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            ' Multiplying by 100/48 equals multiplying by 150/72, the same pixel scale the resize
            ' button uses; results are rounded to two decimals.
            nudPxWidth.Value = Round((Shp.Width * 100) / 48!, 2)
            nudPxHeight.Value = Round((Shp.Height * 100) / 48!, 2)
        End If
    End Sub

    '図形がタスクペイン起動時に選択されていたらロード 
    Private Function ShapeCheck() As Boolean
        Dim pres As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        With Globals.ThisAddIn.Application.ActiveWindow.Selection

            If .Type = PowerPoint.PpSelectionType.ppSelectionNone Or .Type = PowerPoint.PpSelectionType.ppSelectionSlides Then
                MsgBox("リサイズする図形を選択して下さい。", MsgBoxStyle.Exclamation, "図形リサイズ")
                Return False
            End If
            If .ShapeRange.Count <> 1 Then
                MsgBox("リサイズする図形を1つだけ選択して下さい。", MsgBoxStyle.Exclamation, "図形リサイズ")
                Return False
            End If
        End With
        Return True

    End Function

    Private Sub btnResize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResize.Click
        Dim nx As Decimal
        Dim ny As Decimal
        '図形が1つ選択されているか
        If ShapeCheck() = True Then
            Dim Shp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            'wまたはhが0の場合は縦横比を維持してリサイズ
            If nudPxWidth.Value = 0 Then
                If 0 = nudPxHeight.Value Then
                    MsgBox("横幅・高さ共に0にはできません。", MsgBoxStyle.Exclamation, "図形リサイズ")
                    Exit Sub
                End If
                '縦
                ny = nudPxHeight.Value * 72 / 150 'Pixelを150dpiとして変換
                nx = Shp.Width * ny / Shp.Height
            ElseIf 0 = nudPxHeight.Value Then
                '横
                nx = nudPxWidth.Value * 72 / 150 'Pixelを150dpiとして変換
                ny = Shp.Height * nx / Shp.Width
            Else
                nx = nudPxWidth.Value * 72 / 150 'Pixelを150dpiとして変換
                ny = nudPxHeight.Value * 72 / 150 'Pixelを150dpiとして変換
            End If
            Dim aspectLock As Office.MsoTriState = Shp.LockAspectRatio
            ' The aspect lock is lifted so that setting Width does not also change Height, then
            ' restored to its previous state.
            Shp.LockAspectRatio = Office.MsoTriState.msoFalse
            Shp.Width = nx
            Shp.Height = ny
            Shp.LockAspectRatio = aspectLock

            'px変換
            Dim pxw As Decimal = CType(Shp.Width * 150 / 72, Decimal)
            Dim pxh As Decimal = CType(Shp.Height * 150 / 72, Decimal)
            'px表示
            nudPxWidth.Value = pxw
            nudPxHeight.Value = pxh
            'cm表示
            txbCmWidth.Text = Round(pxw * 2.54 / 150, 2)
            txbCmHeight.Text = Round(pxh * 2.54 / 150, 2)
            '枠なし
            Shp.Line.Visible = Office.MsoTriState.msoFalse

        End If
    End Sub

End Class
