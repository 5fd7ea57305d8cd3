' Shows and sets the size of one selected, unrotated PowerPoint shape in pixels, taking 150 pixels
' per inch against PowerPoint's 72 points per inch. One button reads the shape into the pixel
' boxes. The other converts the boxes to points, resizes the shape and writes the applied size
' back as pixels and centimetres.
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports System.Math

Public Class ucPixelResize

    Private Sub frmShapeResizeFreel_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs) Handles btnCurrentValue.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim shp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If cShapeUtil.isAngleZero(shp) Then
                ' 100/48 equals 150/72, so a 72 pt width shows as 150 px.
                nudPxWidth.Value = Round(shp.Width * 100 / 48, 2)  'ptをピクセルに変換
                nudPxHeight.Value = Round(shp.Height * 100 / 48, 2) 'ptをピクセルに変換
            End If
        End If

    End Sub

    Private Sub btnResize_Click(sender As Object, e As EventArgs) Handles btnResize.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim shp As PowerPoint.Shape = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If cShapeUtil.isAngleZero(shp) Then
                Dim pxWidth As Decimal
                Dim pxHeight As Decimal
                ' A zero box means that side comes from the other one at the shape's current
                ' ratio; e.g. 300 px wide on a 100×50 pt shape gives 144 pt width and 72 pt
                ' height.
                If nudPxWidth.Value = 0 Then
                    If nudPxHeight.Value = 0 Then
                        MsgBox("横幅・高さ共に0にはできません。", vbExclamation, "図形リサイズ")
                        Exit Sub
                    Else
                        '0の場合は縦横比を維持
                        pxHeight = nudPxHeight.Value * 72 / 150   'ピクセルをpt変換
                        pxWidth = shp.Width * pxHeight / shp.Height
                    End If
                Else
                    If nudPxHeight.Value = 0 Then
                        '0の場合は縦横比を維持
                        pxWidth = nudPxWidth.Value * 72 / 150     'ピクセルをpt変換　
                        pxHeight = shp.Height * pxWidth / shp.Width
                    Else
                        pxWidth = nudPxWidth.Value * 72 / 150     'ピクセルをpt変換　
                        pxHeight = nudPxHeight.Value * 72 / 150   'ピクセルをpt変換　
                    End If
                End If
                ' The aspect lock is cleared so that setting Width does not also rescale Height,
                ' then restored afterwards.
                Dim aspectLock As MsoTriState = shp.LockAspectRatio
                shp.LockAspectRatio = MsoTriState.msoFalse
                shp.Width = pxWidth
                shp.Height = pxHeight
                shp.LockAspectRatio = aspectLock

                ' The boxes are refilled from the shape's own size, so they show what PowerPoint
                ' applied.
                Dim ActuallyPxWidth As Decimal = shp.Width * 150 / 72
                Dim ActuallyPxHeight As Decimal = shp.Height * 150 / 72


                nudPxWidth.Value = ActuallyPxWidth
                nudPxHeight.Value = ActuallyPxHeight

                ' There are 2.54 cm per inch, so 150 px shows as 2.54.
                txbCmWidth.Text = Round(ActuallyPxWidth * 2.54 / 150, 2) 'cmに変換
                txbCmHeight.Text = Round(ActuallyPxHeight * 2.54 / 150, 2) 'cmに変換

                shp.Line.Visible = MsoTriState.msoFalse

            End If
        End If

    End Sub
End Class
