' Scales the single selected shape by a percentage about its own centre, optionally working on a
' duplicate so that repeated clicks build concentric copies. The OK handler checks the selection
' and passes the rate and copy flag to Zoom. Zoom resizes and re-centres the shape, sets its
' stacking order, advances the rate by the increment and reselects the original shape.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

Public Class frmConcentric

    Private Sub frmZoom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'キーコピー
        ckbxCopy.Checked = True

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            '校正モードがデフォルト(2)以外で選択された図形が1個の時
            If .Type >= PowerPoint.PpSelectionType.ppSelectionShapes Then
                If cShapeUtil.isSelectedShapeOnly(1, "") = True Then
                    '処理を実行
                    Zoom(nudZoom.Value, ckbxCopy.Checked)
                End If
            End If

        End With

    End Sub

    Private Sub Zoom(ByVal nRate As Integer, ByVal bCopy As Boolean)
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim Shp As PowerPoint.Shape = .ShapeRange(1)
            'センター
            Dim Left As Single = Shp.Left + (Shp.Width / 2)
            ' The centre is captured before resizing. For example, a 100 x 50 shape at 0,0 scaled
            ' to 80 becomes 80 x 40 at 10,5, keeping its centre at 50,25.
            Dim Top As Single = Shp.Top + (Shp.Height / 2)

            Dim Shp1 As PowerPoint.Shape = Shp
            If bCopy = True Then
                'コピーを作成
                Dim shpR As PowerPoint.ShapeRange = .ShapeRange.Duplicate
                Shp1 = shpR(1)
                shpR.Select()
            End If
            'サイズ変更
            Dim nHeight As Single = Shp1.Height
            ' Height is read before Width is set, so if the width change also alters the height,
            ' the height still scales from its original value.
            Shp1.Width = Shp1.Width * (nRate / 100)
            Shp1.Height = nHeight * (nRate / 100)

            Shp1.Left = Left - (Shp1.Width / 2)
            Shp1.Top = Top - (Shp1.Height / 2)

            ' Shrunk shapes go to the front and enlarged ones go to the back, so smaller rings
            ' stay visible over larger ones.
            If nRate <= 100 Then
                Shp1.ZOrder(Office.MsoZOrderCmd.msoBringToFront)
            Else
                Shp1.ZOrder(Office.MsoZOrderCmd.msoSendToBack)
            End If

            'コントロール表示用
            nudZoom.Value = Math.Min(nudZoom.Value + nudIncrement.Value, nudZoom.Maximum)

            'フォーカスを戻す
            Shp.Select()

        End With
    End Sub

End Class
