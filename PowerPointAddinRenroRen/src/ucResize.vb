' Resizes one selected, unrotated shape by the width and height percentages in the two numeric
' inputs; a zero in one input means the other percentage applies to both sides. The shape's
' aspect-ratio lock is cleared while the new sizes are set and is then restored.
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ucResize
    Private Sub ucResize_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub btnResize_Click(sender As Object, e As EventArgs) Handles btnResize.Click
        '複数選択していたら無処理
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Return
        Dim sel As PowerPoint.Selection
        sel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        '回転なしのときのみ処理する
        If cShapeUtil.isAngleZero(sel.ShapeRange(1)) Then
            '現在の縦横幅を取得
            With sel.ShapeRange(1)
                Dim iHeight As Decimal
                Dim iWidth As Decimal
                iWidth = CDec(.Width)
                iHeight = CDec(.Height)
                ' Example: a 200 by 100 shape with width 50% and height 0 becomes 100 by 50, and
                ' with 50% and 200% it becomes 100 by 200.
                If nudWidthRate.Value = 0 Then 'Decimal型でも等号比較可
                    If nudHeightRate.Value = 0 Then         'Decimal型でも等号比較可
                        MsgBox("横幅・高さ共に0にはできません。", vbExclamation, "図形リサイズ")
                        Exit Sub
                    Else
                        iWidth = iWidth * nudHeightRate.Value / 100
                        iHeight = iHeight * nudHeightRate.Value / 100
                    End If
                Else
                    If nudHeightRate.Value = 0 Then
                        iWidth = iWidth * nudWidthRate.Value / 100
                        iHeight = iHeight * nudWidthRate.Value / 100
                    Else
                        iWidth = iWidth * nudWidthRate.Value / 100
                        iHeight = iHeight * nudHeightRate.Value / 100
                    End If
                End If
                Dim aspectLock As MsoTriState = .LockAspectRatio
                ' With the lock on, setting Width would also rescale Height, so the two
                ' assignments would not give the requested pair.
                .LockAspectRatio = MsoTriState.msoFalse
                .Width = CSng(iWidth)
                .Height = CSng(iHeight)
                .LockAspectRatio = aspectLock
            End With
        End If
    End Sub
End Class
