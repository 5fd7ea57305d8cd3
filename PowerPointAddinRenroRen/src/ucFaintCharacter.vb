' Turns a selected PowerPoint textbox into faint, scratchy text by building a random black pattern
' the size of the box and intersecting the two shapes. The OK handler checks that exactly one
' textbox is selected, then calls one of three builders, chosen by radio button, with the textbox
' width and height. Each builder draws its pattern on the active slide and returns it through an
' evnobexReturns, whose nonzero Code marks a failure. The handler then moves the pattern onto the
' textbox, selects both and runs an intersect merge.
Imports System.Drawing
Imports Microsoft.Office
Imports Microsoft.Office.Interop

Public Class ucFaintCharacter
    ''' <summary>
    ''' Line pattern is the default choice each time the control loads.
    ''' </summary>
    Private Sub ucFaintCharacter_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rbtnLine.Checked = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        '==参照図形の取得、選択状態チェック 
        If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Return
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        ' A textbox is required because the intersect should leave only the letters covered by the
        ' pattern.
        If sel.Type <> PowerPoint.PpSelectionType.ppSelectionShapes OrElse _
            sel.ShapeRange.Type <> Core.MsoShapeType.msoTextBox OrElse _
            sel.ShapeRange.Item(1).Type <> Core.MsoShapeType.msoTextBox Then
            MsgBox("テキストボックスを選択して下さい。", MsgBoxStyle.Exclamation, "かすれ文字")
            Return
        End If
        ' After the type check, more than one textbox in the selection is still refused.
        If sel.ShapeRange.Count <> 1 Then
            MsgBox("テキストボックスを1つだけ選択して下さい。", MsgBoxStyle.Exclamation, "図形選択")
            Return
        End If

        '=選択テキストボックスのサイズを取得
        Dim rtn As evnobex.evnobexReturns
        sel.Copy()
        Dim tbSelect As PowerPoint.Shape = sel.ShapeRange.Item(1)
        ' Only the size is passed to the builders; they draw at slide coordinates from 0 up to
        ' that size, and the result is moved afterwards.
        Dim tbWidth As Single = tbSelect.Width
        Dim tbHeight As Single = tbSelect.Height

        '=パターンの生成
        If rbtnLine.Checked Then
            rtn = UseLine(tbWidth, tbHeight)
        ElseIf rbtnCurve.Checked Then
            rtn = UseCurve(tbWidth, tbHeight)
        Else
            '円は重い
            rtn = UseCircle(tbWidth, tbHeight)
        End If
        ' Of the three builders, only UseCircle sets a nonzero Code, 100, when its union merge
        ' returns Nothing.
        If rtn.Code <> 0 Then
            MsgBox(rtn.ErrorMessage, MsgBoxStyle.Critical, "かすれ文字")
            Return
        End If

        Dim newShape As PowerPoint.Shape
        newShape = rtn.Value
        ' Puts the pattern's top-left corner on the textbox's top-left corner so the two overlap
        ' before intersecting.
        newShape.Left = tbSelect.Left
        newShape.Top = tbSelect.Top
        newShape.Copy()

        ' The textbox is selected first, replacing the selection, and the pattern is added with
        ' msoFalse, so the intersect merge works on exactly these two shapes.
        tbSelect.Select(Core.MsoTriState.msoTrue)
        newShape.Select(Core.MsoTriState.msoFalse)
        '=交差
        cShapeUtil.MergeShapes(MergeShapesType.Intersect)
    End Sub

    ''' <summary>
    ''' Joins nudDotNumbers random points in the order they were drawn into one open freeform of
    ''' straight segments, with a black line of weight nudWeight.
    ''' </summary>
    Private Function UseLine(nWidth As Single, nHeight As Single) As evnobex.evnobexReturns
        '直線をたくさん作る。

        Dim rtn As New evnobex.evnobexReturns
        rtn.Value = Nothing

        '= テキストボックスの大きさで制限する。
        Dim objActive As PowerPoint.Application = Globals.ThisAddIn.Application
        Dim objPres As PowerPoint.Presentation = objActive.ActivePresentation
        Dim objSlide As PowerPoint.Slide
        objSlide = cShapeUtil.ActiveSlide
        Dim rnd As New Random
        '作成する図形の座標を取得
        Dim pointList As New List(Of PointF)
        Dim pX As Single
        Dim pY As Single
        Dim pointIndex As Integer
        For pointIndex = 1 To CInt(nudDotNumbers.Value)
            ' Points have hundredth-point precision: with a width of 120.5, rnd.Next(12050)
            ' returns 0 to 12049, which becomes 0 to 120.49.
            pX = rnd.Next(CInt(nWidth * 100)) / 100
            pY = rnd.Next(CInt(nHeight * 100)) / 100
            pointList.Add(New PointF(pX, pY))
        Next
        Dim bf As PowerPoint.FreeformBuilder
        ' The first point starts the freeform builder, and each later point adds a straight
        ' segment from the point before it.
        For pointIndex = 0 To pointList.Count - 1
            If pointIndex = 0 Then
                bf = objSlide.Shapes.BuildFreeform(Core.MsoEditingType.msoEditingAuto, pointList(pointIndex).X, pointList(pointIndex).Y)
            Else
                bf.AddNodes(Core.MsoSegmentType.msoSegmentLine, Core.MsoEditingType.msoEditingAuto, pointList(pointIndex).X, pointList(pointIndex).Y)
            End If
        Next
        Dim newShape As PowerPoint.Shape
        newShape = bf.ConvertToShape
        newShape.Line.ForeColor.RGB = RGB(0, 0, 0)
        newShape.Line.Weight = CSng(nudWeight.Value)

        rtn.Value = newShape
        Return rtn
    End Function

    ''' <summary>
    ''' Builds the same kind of straight-segment freeform as UseLine, but the loop uses whole-point
    ''' coordinates.
    ''' </summary>
    Private Function UseCurve(nWidth As Single, nHeight As Single) As evnobex.evnobexReturns
        '曲線をたくさん作る

        Dim rtn As New evnobex.evnobexReturns
        rtn.Value = Nothing

        '= テキストボックスの大きさで制限する。
        Dim objActive As PowerPoint.Application = Globals.ThisAddIn.Application
        Dim objPres As PowerPoint.Presentation = objActive.ActivePresentation
        Dim objSlide As PowerPoint.Slide
        objSlide = cShapeUtil.ActiveSlide
        Dim rnd As New Random
        '作成する図形の座標を取得
        Dim pointList As New List(Of PointF)
        Dim pX As Single = rnd.Next(CInt(nWidth * 100))
        pX = pX / 100
        Dim pY As Single = rnd.Next(CInt(nHeight * 100))
        pY = pY / 100
        Dim pointIndex As Integer
        Dim bf As PowerPoint.FreeformBuilder
        For pointIndex = 1 To CInt(nudDotNumbers.Value)
            ' CInt rounds before Next: a width of 120.5 rounds to even, giving 120, so X takes
            ' integers from 0 to 119.
            pX = rnd.Next(CInt(nWidth))
            pY = rnd.Next(CInt(nHeight))
            pointList.Add(New PointF(pX, pY))
        Next
        For pointIndex = 0 To pointList.Count - 1
            If pointIndex = 0 Then
                bf = objSlide.Shapes.BuildFreeform(Core.MsoEditingType.msoEditingAuto, pointList(pointIndex).X, pointList(pointIndex).Y)
            Else
                bf.AddNodes(Core.MsoSegmentType.msoSegmentLine, Core.MsoEditingType.msoEditingAuto, pointList(pointIndex).X, pointList(pointIndex).Y)
            End If
        Next
        Dim newShape As PowerPoint.Shape
        newShape = bf.ConvertToShape
        newShape.Line.ForeColor.RGB = RGB(0, 0, 0)
        newShape.Line.Weight = CSng(nudWeight.Value)

        rtn.Value = newShape
        Return rtn

    End Function

    ''' <summary>
    ''' Scatters nudDotNumbers small filled black ovals over the box area and unions them into one
    ''' shape, so the cost grows with the dot count.
    ''' </summary>
    Private Function UseCircle(nWidth As Single, nHeight As Single) As evnobex.evnobexReturns

        '円をたくさん生成する。
        '=== 重いので作らない
        Dim rtn As New evnobex.evnobexReturns

        '= テキストボックスの大きさで制限する。
        Dim objActive As PowerPoint.Application = Globals.ThisAddIn.Application
        Dim objPres As PowerPoint.Presentation = objActive.ActivePresentation
        Dim objSlide As PowerPoint.Slide
        objSlide = cShapeUtil.ActiveSlide
        Dim rnd As New Random
        '作成する図形の座標を取得

        Dim myShapes As New List(Of PowerPoint.Shape)
        Dim pX As Single = rnd.Next(CInt(nWidth * 100))
        pX = pX / 100
        Dim pY As Single = rnd.Next(CInt(nHeight * 100))
        pY = pY / 100
        Dim newShape As PowerPoint.Shape
        Dim maxIndex As Integer = CInt(nudDotNumbers.Value)
        Dim index As Integer
        For index = 1 To maxIndex
            pX = rnd.Next(CInt(nWidth))
            pY = rnd.Next(CInt(nHeight))
            ' Each dot is a 2-by-2 oval at an integer position, filled black with no outline, so
            ' only the fill shows after merging.
            newShape = objSlide.Shapes.AddShape(Core.MsoAutoShapeType.msoShapeOval, pX, pY, 2, 2)
            newShape.Fill.ForeColor.RGB = RGB(0, 0, 0)
            newShape.Line.Visible = Core.MsoTriState.msoFalse
            myShapes.Add(newShape)
        Next
        '=== 全ての図形を結合の対象に設定
        myShapes.Item(0).Select(Core.MsoTriState.msoTrue)
        ' The first oval replaced the selection, and the rest are added to it, so the union takes
        ' every generated dot.
        For index = 1 To myShapes.Count - 1
            myShapes.Item(index).Select(Core.MsoTriState.msoFalse)
        Next
        newShape = cShapeUtil.MergeShapes(MergeShapesType.Union)
        ' A failed union is reported to the caller through Code 100 and a message rather than a
        ' returned shape.
        If newShape Is Nothing Then
            rtn.Code = 100
            rtn.AddErrorMessage("図形の結合でエラーが発生しました。")
            UseCircle = rtn
            Exit Function
        End If
        rtn.Value = newShape
        UseCircle = rtn


    End Function


End Class
