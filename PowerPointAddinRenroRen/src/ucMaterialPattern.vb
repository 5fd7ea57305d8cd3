' Fills a rectangular backing sheet with black horizontal bars. The OK handler accepts the first
' selected shape as the sheet only if it is an unrotated rectangle, then adds borderless
' full-width bars at random heights inside it, each with a random or fixed thickness. Finally it
' selects the bars together and, unless the figure form is chosen, unites them into one shape.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

#Region "素材パターン"
Public Class ucMaterialPattern

    Private Sub ucMaterialPattern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbtnLengthRandom.Checked = True
        rbtnFormTemplate.Checked = True
    End Sub

    ''' <summary>
    ''' 素材パターン適用
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        '選択状態チェック
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If sel.Type <> PowerPoint.PpSelectionType.ppSelectionShapes Then
            MsgBox("図形を選択して下さい。", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "素材パターン")
            Exit Sub
        End If
        '台紙を取得
        Dim bg As PowerPoint.Shape
        ' Only the first selected shape is used as the sheet.
        bg = sel.ShapeRange(1)
        If bg.AutoShapeType <> Office.MsoAutoShapeType.msoShapeRectangle Then
            MsgBox("台紙が四角形ではありません。", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "素材パターン")
            Exit Sub
        End If
        ' Bars are placed using the sheet's unrotated Left, Top and Width, so a rotated sheet
        ' would not line up with them.
        If bg.Rotation <> 0 Then
            MsgBox("台紙が0度ではありません。", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "素材パターン")
            Exit Sub
        End If
        '処理
        Dim slide As PowerPoint.Slide
        Dim shape As PowerPoint.Shape
        Dim Top As Single
        Dim Length As Single
        Dim rnd As New System.Random
        Dim i4 As Integer
        slide = cShapeUtil.ActiveSlide
        '直線を作成
        Dim bars As New List(Of PowerPoint.Shape)
        For i4 = 1 To nudLineNumbers.Value
            '線の太さ
            If rbtnLengthRandom.Checked Then
                ' Scaling by 100 keeps two decimals, and Random.Next excludes its upper bound, so
                ' min 1 and max 3 give 1.00 to 2.99.
                Length = rnd.Next(nudLengthRandomMin.Value * 100, nudLengthRandomMax.Value * 100) / 100
            Else
                Length = nudLengthFixed.Value
            End If
            '上位置
            Top = rnd.Next(bg.Height * 100) / 100
            '線追加
            shape = slide.Shapes.AddShape(Office.MsoAutoShapeType.msoShapeRectangle, bg.Left, Top + bg.Top, bg.Width, Length)
            shape.Line.Visible = Office.MsoTriState.msoFalse
            shape.Fill.ForeColor.RGB = RGB(0, 0, 0)
            bars.Add(shape)
        Next i4
        '作成形態
        '結合
        bars.Item(0).Select(Office.MsoTriState.msoTrue)
        For i4 = 1 To bars.Count - 1
            bars.Item(i4).Select(Office.MsoTriState.msoFalse)
        Next i4
        ' A Nothing result means the union failed.
        If Not rbtnFormFigure.Checked Then
            shape = cShapeUtil.MergeShapes(MergeShapesType.Union)
            If shape Is Nothing Then
                MsgBox("図形の結合でエラーが発生しました。", MsgBoxStyle.ApplicationModal Or MsgBoxStyle.Exclamation, "素材パターン")
                Exit Sub
            End If
            shape.Line.Visible = Office.MsoTriState.msoFalse
        End If
    End Sub

End Class
#End Region
