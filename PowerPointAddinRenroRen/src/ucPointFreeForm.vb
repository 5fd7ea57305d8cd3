''' <summary>
''' Lets the user place small colored oval markers on the active slide and then join them into one
''' freeform shape. Markers come from the two buttons, from the end points of a selected line, or
''' from the nodes of another selected shape, and clicking either color swatch repaints the selected
''' shapes with that swatch's color. The OK handler reads the selected markers in list order, starts
''' a freeform at the first marker's center, and adds a curved segment for each marker filled pure
''' red and a straight one for any other marker. The close check box, ticked on load, makes the path
''' return to its first marker.
''' </summary>
Public Class ucPointFreeForm

    Private Sub ucFreeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Closing is the default, so OK repeats the first marker at the end of the path unless the
        ' user clears this box.
        ckbxLineClose.Checked = True
    End Sub

    Private Sub btnLinePass_Click(sender As Object, e As EventArgs) Handles btnLinePass.Click

        Dim cl As Color = pbxPassPoint.BackColor
        cShapeUtil.LocateSlideCenter(AddPoint(cl))

    End Sub

    Private Sub btnCurvePass_Click(sender As Object, e As EventArgs) Handles btnCurvePass.Click

        Dim cl As Color = pbxTurnPoint.BackColor
        cShapeUtil.LocateSlideCenter(AddPoint(cl))

    End Sub


    ''' <summary>
    ''' Creates an outline-free oval at the slide's top-left corner, nudDiameter points wide and
    ''' high, filled with the given color, and returns it for the caller to position. VB's RGB packs
    ''' the channels as R + G*256 + B*65536, so a swatch of 255,0,0 gives 255, the value OK tests
    ''' for.
    ''' </summary>
    Private Function AddPoint(cl As Color) As Microsoft.Office.Interop.PowerPoint.Shape

        Dim shpNew As Microsoft.Office.Interop.PowerPoint.Shape = cShapeUtil.ActiveSlide.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, 0, 0, nudDiameter.Value, nudDiameter.Value)

        shpNew.Fill.ForeColor.RGB = RGB(cl.R, cl.G, cl.B)
        shpNew.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse

        Return shpNew

    End Function

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim nCount As Integer
        Dim shpPoint As Microsoft.Office.Interop.PowerPoint.Shape
        Dim objScl As Microsoft.Office.Interop.PowerPoint.Selection
        Dim slActivd As Microsoft.Office.Interop.PowerPoint.Slide
        Dim shpNew As Microsoft.Office.Interop.PowerPoint.Shape
        Dim fbCalc As Microsoft.Office.Interop.PowerPoint.FreeformBuilder
        Dim listShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape)

        If cShapeUtil.isSelectedShapeOver(2, "") Then

            objScl = Globals.ThisAddIn.Application.ActiveWindow.Selection


            ' With a group in the selection the handler warns and stops before anything on the
            ' slide is changed.
            If cShapeUtil.haveGroup(objScl.ShapeRange) Then
                MsgBox("選択図形にグループが含まれています。", vbExclamation, "フリーフォーム")
                Exit Sub
            End If

            slActivd = cShapeUtil.ActiveSlide
            listShape = cShapeUtil.SaveSelection
            'シェイプ配列

            With listShape

                If ckbxLineClose.Checked Then
                    '閉じる線なら
                    '最初の要素をもう一度追加
                    shpPoint = .Item(0)
                    ' Appending the first marker again makes the last segment run back to the
                    ' start, so markers A, B, C become A, B, C, A.
                    .Add(shpPoint)

                End If

                For nCount = 0 To .Count - 1

                    shpPoint = .Item(nCount)
                    If nCount = 0 Then
                        ' Every node sits at a marker's center, Left + Width / 2 and Top + Height
                        ' / 2, so a 10-point marker at Left 95, Top 45 contributes (100, 50).
                        fbCalc = slActivd.Shapes.BuildFreeform(Microsoft.Office.Core.MsoEditingType.msoEditingAuto, shpPoint.Left + shpPoint.Width / 2, shpPoint.Top + shpPoint.Height / 2)
                    Else
                        ' Only an exact pure red fill makes a curve segment; any other fill,
                        ' including black node markers, gives a straight segment. With automatic
                        ' editing only the first coordinate pair is used, so the trailing zeros
                        ' are placeholders.
                        If shpPoint.Fill.ForeColor.RGB = RGB(255, 0, 0) Then
                            '曲線を作る
                            fbCalc.AddNodes(Microsoft.Office.Core.MsoSegmentType.msoSegmentCurve, Microsoft.Office.Core.MsoEditingType.msoEditingAuto, shpPoint.Left + shpPoint.Width / 2, shpPoint.Top + shpPoint.Height / 2, 0, 0, 0, 0)
                        Else
                            '直線を作る
                            fbCalc.AddNodes(Microsoft.Office.Core.MsoSegmentType.msoSegmentLine, Microsoft.Office.Core.MsoEditingType.msoEditingAuto, shpPoint.Left + shpPoint.Width / 2, shpPoint.Top + shpPoint.Height / 2, 0, 0, 0, 0)
                        End If
                    End If


                Next
                shpNew = fbCalc.ConvertToShape

                ' The markers go to the clipboard before they are deleted, and the new freeform is
                ' left as the selection.
                objScl.ShapeRange.Copy()
                objScl.Delete()
                shpNew.Select(Microsoft.Office.Core.MsoTriState.msoTrue)

            End With

        End If


    End Sub

    Private Sub btnAddThroughPoint_Click(sender As Object, e As EventArgs) Handles btnAddThroughPoint.Click


        Dim listShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape)

        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            listShape = cShapeUtil.SaveSelection
            ' The single selected shape's end points or nodes become markers of the spinner's
            ' diameter.
            AddPointsOfShapeNodes(listShape(0), nudDiameter.Value)

        End If

    End Sub

    Private Sub AddPointsOfShapeNodes(ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape, nDiameter As Single)

        Dim dX As Single
        Dim dY As Single
        Dim slActivd As Microsoft.Office.Interop.PowerPoint.Slide
        Dim shpCopy As Microsoft.Office.Interop.PowerPoint.Shape
        Dim shpZero As Microsoft.Office.Interop.PowerPoint.Shape
        Dim shpNode As Microsoft.Office.Interop.PowerPoint.Shape

        Dim ptLeftTop As PointF
        Dim ptRightBtm As PointF

        slActivd = cShapeUtil.ActiveSlide

        ' For a line, the flip flags tell which corner of the bounding box each end sits on. For
        ' example, Left 100, Top 50, Width 200, Height 80 with only a horizontal flip gives ends
        ' (300, 50) and (100, 130).
        If cShapeUtil.isLine(shpSrc) Then
            '直線について
            '両端に新しい図形を作る
            Select Case shpSrc.HorizontalFlip
                Case Microsoft.Office.Core.MsoTriState.msoTrue

                    Select Case shpSrc.VerticalFlip

                        Case Microsoft.Office.Core.MsoTriState.msoTrue
                            '垂直水平反転
                            '右下－左上
                            ptLeftTop = New PointF(shpSrc.Left + shpSrc.Width, shpSrc.Top + shpSrc.Height)
                            ptRightBtm = New PointF(shpSrc.Left, shpSrc.Top)

                        Case Microsoft.Office.Core.MsoTriState.msoFalse
                            '水平のみ反転
                            '右上－左下
                            ptLeftTop = New PointF(shpSrc.Left + shpSrc.Width, shpSrc.Top)
                            ptRightBtm = New PointF(shpSrc.Left, shpSrc.Top + shpSrc.Height)

                    End Select

                Case Microsoft.Office.Core.MsoTriState.msoFalse

                    Select Case shpSrc.VerticalFlip

                        Case Microsoft.Office.Core.MsoTriState.msoTrue
                            '垂直のみ反転
                            '左下－右上
                            ptLeftTop = New PointF(shpSrc.Left, shpSrc.Top + shpSrc.Height)
                            ptRightBtm = New PointF(shpSrc.Left + shpSrc.Width, shpSrc.Top)

                        Case Microsoft.Office.Core.MsoTriState.msoFalse

                            '反転なし
                            '左上－右下
                            ptLeftTop = New PointF(shpSrc.Left, shpSrc.Top)
                            ptRightBtm = New PointF(shpSrc.Left + shpSrc.Width, shpSrc.Top + shpSrc.Height)

                    End Select


            End Select

            '図形を追加するが楕円の中心を点に合わせるため調整する
            slActivd.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, ptLeftTop.X - nDiameter / 2, ptLeftTop.Y - nDiameter / 2, nDiameter, nDiameter)
            ' Each oval is shifted by half the diameter so its center lands on the end point.
            ' These ovals keep their default fill and outline.
            slActivd.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, ptRightBtm.X - nDiameter / 2, ptRightBtm.Y - nDiameter / 2, nDiameter, nDiameter)

            Exit Sub

        End If

        '直線でないとき
        'すべてのノードに新しい図形を作る
        '同じものをコピーする
        shpCopy = (shpSrc.Duplicate())(1)
        ' Duplicate places the copy offset from the source, so it is moved back onto the source
        ' before its node coordinates are read.
        shpCopy.Left = shpSrc.Left
        shpCopy.Top = shpSrc.Top
        ' Node coordinates are read from the shape that cShapeUtil.AngleZero returns. That shape
        ' is deleted afterwards, so only the markers remain.
        shpZero = cShapeUtil.AngleZero(shpCopy)
        With shpZero.Nodes

            For nCount As Integer = 1 To .Count
                ' Points returns a one-based two-dimensional array: row 1 is the node's first
                ' point, column 1 its X and column 2 its Y in slide points.
                dX = CType(.Item(nCount).Points, Single(,))(1, 1)
                dY = CType(.Item(nCount).Points, Single(,))(1, 2)
                shpNode = slActivd.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, dX - nDiameter / 2, dY - nDiameter / 2, nDiameter, nDiameter)
                ' Node markers are black, so OK joins them with straight segments unless a swatch
                ' repaints them red.
                shpNode.Fill.ForeColor.RGB = RGB(0, 0, 0)
                shpNode.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
            Next

        End With
        shpZero.Delete()


    End Sub

    ''' <summary>
    ''' This handler serves both swatches. The sender tells which one was clicked, and its back
    ''' color is applied to the selected shapes.
    ''' </summary>
    Private Sub pbxPassPoint_Click(sender As Object, e As EventArgs) Handles pbxPassPoint.Click, pbxTurnPoint.Click

        Dim pbx As PictureBox
        Dim cl As Color

        If cShapeUtil.isSelectedShapeOver(1, "") Then
            pbx = CType(sender, PictureBox)
            cl = pbx.BackColor

            FillColor(cl)

        End If


    End Sub

    Private Sub FillColor(cl As Color)

        Dim nCount As Integer
        Dim listShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape)


        ' Repainting a marker's fill is what moves it between the curve rule and the straight rule
        ' in OK.
        listShape = cShapeUtil.SaveSelection
        For nCount = 0 To listShape.Count - 1
            listShape.Item(nCount).Fill.ForeColor.RGB = RGB(cl.R, cl.G, cl.B)
        Next

    End Sub
End Class
