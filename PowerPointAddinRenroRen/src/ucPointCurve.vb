' Places coloured dot shapes on the active slide, turns them into curves, and turns curves back
' into dots. Each dot's bounding-box centre is a curve point, read in selection order, and a red
' fill (RGB 255,0,0) marks a dot that btnLocal_Click counts twice. AddPointsOfShapeNodes goes the
' other way, dropping red dots on a shape's anchor nodes, and btnAsCurve_Click splices the nodes
' of two selected shapes into one closed curve. Selection helpers from cShapeUtil guard each
' action and supply the selected shapes as a list.
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports PowerPointAddinRenroRen.cShapeUtil

Public Class ucPointCurve
    ''' <summary>
    ''' Closed curves are the default; btnAllPass_Click and btnLocal_Click read this box to decide
    ''' whether to repeat the first point at the end.
    ''' </summary>
    Private Sub ucCurve_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ckbxLineClose.Checked = True
    End Sub
    ''' <summary>
    ''' The pass and turn buttons differ only in which picture box's back colour fills the new dot.
    ''' </summary>
    Private Sub btnVerticesPass_Click(sender As Object, e As EventArgs) Handles btnVerticesPass.Click
        Dim cl As Color = Me.pbxPassPoint.BackColor
        LocateSlideCenter(Me.AddPoint(cl))
    End Sub

    Private Sub btnVerticesTurn_Click(sender As Object, e As EventArgs) Handles btnVerticesTurn.Click
        Dim cl As Color = Me.pbxTurnPoint.BackColor
        LocateSlideCenter(Me.AddPoint(cl))
    End Sub

    ''' <summary>
    ''' Creates an outline-less oval at the slide origin, sized by nudDiameter; callers position it
    ''' afterwards. The .NET Color is repacked with RGB because Office fill colours take a packed
    ''' RGB value.
    ''' </summary>
    Private Function AddPoint(cl As Color) As PowerPoint.Shape
        Dim shpNode As PowerPoint.Shape = ActiveSlide.Shapes.AddShape( _
            MsoAutoShapeType.msoShapeOval, 0, 0, Me.nudDiameter.Value, Me.nudDiameter.Value _
        )
        shpNode.Fill.ForeColor.RGB = RGB(cl.R, cl.G, cl.B)
        shpNode.Line.Visible = MsoTriState.msoFalse
        Return shpNode
    End Function
    Private Sub btnAllPass_Click(sender As Object, e As EventArgs) Handles btnAllPass.Click
        If Not isSelectedShapeOver(2, "") Then Exit Sub
        Dim slide As PowerPoint.Slide = ActiveSlide()
        Dim shpSelectedRange As List(Of PowerPoint.Shape) = SaveSelection()
        Dim i As Integer
        Dim shape As PowerPoint.Shape
        Dim builder As PowerPoint.FreeformBuilder
        ' Appending the first shape again makes the path end where it began; three selected dots
        ' become four entries.
        If ckbxLineClose.Checked = True Then
            shape = shpSelectedRange(0)
            shpSelectedRange.Add(shape)
        End If
        For i = 0 To shpSelectedRange.Count - 1
            shape = shpSelectedRange(i)
            ' Every point is a dot's centre; BuildFreeform sets the start and each AddNodes call
            ' with auto editing lets PowerPoint smooth the curve through the centres.
            If i = 0 Then builder = slide.Shapes.BuildFreeform(MsoEditingType.msoEditingAuto, shape.Left + shape.Width / 2, shape.Top + shape.Height / 2)
            If shape.Fill.ForeColor.RGB = RGB(255, 0, 0) Then
                builder.AddNodes(MsoSegmentType.msoSegmentCurve, MsoEditingType.msoEditingAuto, shape.Left + shape.Width / 2, shape.Top + shape.Height / 2, 0, 0, 0, 0)
            Else
                builder.AddNodes(MsoSegmentType.msoSegmentCurve, MsoEditingType.msoEditingAuto, shape.Left + shape.Width / 2, shape.Top + shape.Height / 2, 0, 0, 0, 0)
            End If
        Next
        ' Sending the curve to the back keeps the dots drawn above it.
        shape = builder.ConvertToShape()
        shape.ZOrder(MsoZOrderCmd.msoSendToBack)
        shape.Select(MsoTriState.msoTrue)
    End Sub

    ''' <summary>
    ''' Builds a Bezier curve with AddCurve, which reads its points as a start followed by triples
    ''' of control, control and end point.
    ''' </summary>
    Private Sub btnLocal_Click(sender As Object, e As EventArgs) Handles btnLocal.Click
        If Not isSelectedShapeOver(2, "") Then Exit Sub
        Dim slide As PowerPoint.Slide = ActiveSlide()
        Dim shpSelectedRange As List(Of PowerPoint.Shape) = SaveSelection()
        Dim aryCurvePoint As List(Of PowerPoint.Shape) = New List(Of PowerPoint.Shape)
        Dim i As Integer
        Dim shape As PowerPoint.Shape
        For i = 0 To shpSelectedRange.Count - 1
            shape = shpSelectedRange(i)
            aryCurvePoint.Add(shape)
            ' A red dot is listed twice, so it fills two consecutive slots in the Bezier sequence
            ' instead of one.
            If shape.Fill.ForeColor.RGB = RGB(255, 0, 0) Then
                aryCurvePoint.Add(shape)
            End If
        Next
        If ckbxLineClose.Checked = True Then
            shape = shpSelectedRange(0)
            aryCurvePoint.Add(shape)
        End If
        Dim cntNode As Integer = aryCurvePoint.Count
        Dim cntActNode = cntNode
        ' AddCurve needs 3n+1 points. Rounding up to a multiple of 6 and declaring
        ' ary(cntActNode,1), which has cntActNode+1 rows, gives 6k+1 points. Example: four plain
        ' dots, closed, give 5 entries, cntActNode 6 and 7 rows.
        If (cntNode Mod 6 <> 0) Then
            cntActNode = (Math.Floor(cntNode / 6) + 1) * 6
        End If
        Dim ary(cntActNode, 1) As Single
        For i = 0 To aryCurvePoint.Count - 1
            shape = aryCurvePoint(i)
            ary(i, 0) = shape.Left + shape.Width / 2
            ary(i, 1) = shape.Top + shape.Height / 2
        Next
        ' Unused rows are filled with the last point; in the 5-entry example i runs 0 to 1,
        ' filling rows 5 and 6.
        shape = aryCurvePoint(aryCurvePoint.Count - 1)
        For i = 0 To cntActNode - aryCurvePoint.Count
            ary(cntNode + i, 0) = shape.Left + shape.Width / 2
            ary(cntNode + i, 1) = shape.Top + shape.Height / 2
        Next
        shape = slide.Shapes.AddCurve(ary)
        shape.ZOrder(MsoZOrderCmd.msoSendToBack)
        shape.Select(MsoTriState.msoTrue)
    End Sub

    ''' <summary>
    ''' Needs exactly one selected shape and marks its nodes with dots of the chosen diameter.
    ''' </summary>
    Private Sub btnAddThroughPoint_Click(sender As Object, e As EventArgs) Handles btnAddThroughPoint.Click
        If Not isSelectedShapeOnly(1, "") Then Exit Sub
        Dim shpSrc As List(Of PowerPoint.Shape) = SaveSelection()
        AddPointsOfShapeNodes(shpSrc(0), Me.nudDiameter.Value)
    End Sub

    Private Sub AddPointsOfShapeNodes(shpSrc As PowerPoint.Shape, nDiameter As Single)
        Dim slide As PowerPoint.Slide = ActiveSlide()
        ' Works on a duplicate so the source shape stays unchanged; the copy is moved back onto
        ' the source's position before its nodes are read.
        Dim shpNodeSrc As PowerPoint.Shape = shpSrc.Duplicate(1)
        shpNodeSrc.Left = shpSrc.Left
        shpNodeSrc.Top = shpSrc.Top
        ' The shape AngleZero returns is the one whose nodes are read, and it is deleted at the
        ' end.
        Dim shpNode0 As PowerPoint.Shape = AngleZero(shpNodeSrc)
        Dim clRed As Integer = RGB(255, 0, 0)

        ' Nodes are 1-based and grouped anchor, control, control, so i = 1, 4, 7, ... are anchors.
        ' The bound Count-3 leaves out the last node; with 13 nodes, dots go on nodes 1, 4, 7 and
        ' 10.
        For i As Integer = 1 To shpNode0.Nodes.Count - 3
            If i = 1 OrElse (i - 1) Mod 3 = 0 Then
                ' Points returns a 1-based 2D array whose row 1 holds x in column 1 and y in
                ' column 2.
                Dim ary(,) As Single = shpNode0.Nodes(i).Points
                Dim xSIngle As Single = ary(1, 1)
                Dim ySingle As Single = ary(1, 2)
                ' Offsetting by half the diameter centres the oval on the node, and the red fill
                ' makes it a red dot for the other buttons.
                Dim shpNode As PowerPoint.Shape = slide.Shapes.AddShape( _
                    MsoAutoShapeType.msoShapeOval, xSIngle - nDiameter / 2, ySingle - nDiameter / 2, nDiameter, nDiameter _
                )
                shpNode.Fill.ForeColor.RGB = clRed
                shpNode.Line.Visible = MsoTriState.msoFalse
            End If
        Next
        shpNode0.Delete()
    End Sub

    ''' <summary>
    ''' Takes exactly two selected shapes in selection order and splices their node lists into one
    ''' closed freeform.
    ''' </summary>
    Private Sub btnAsCurve_Click(sender As Object, e As EventArgs) Handles btnAsCurve.Click
        If Not isSelectedShapeOnly(2, "") Then Exit Sub
        Dim shpSrc As List(Of PowerPoint.Shape) = SaveSelection()
        Dim shpBase As PowerPoint.Shape = shpSrc(0)
        Dim shpAdd = shpSrc(1)
        Dim slide As PowerPoint.Slide = ActiveSlide()
        Dim xBase, yBase, x0, y0, x1, y1, x2, y2 As Single
        Dim bld As PowerPoint.FreeformBuilder

        Dim listNode = New List(Of PointF)
        Dim listNodeBase As List(Of PointF) = NodesToList(shpBase)
        Dim listNodeAdded As List(Of PointF) = NodesToList(shpAdd)

        Dim i As Integer
        ' The base's last three nodes are dropped and the added shape's first node is skipped, so
        ' the base path runs on into the second shape. Example: two 7-node shapes give 4 + 6 = 10
        ' points, a start plus three segments.
        For i = 0 To listNodeBase.Count - 1 - 3
            listNode.Add(listNodeBase(i))
        Next
        For i = 1 To listNodeAdded.Count - 1
            listNode.Add(listNodeAdded(i))
        Next

        For i = 0 To listNode.Count - 1
            xBase = listNode(i).X
            yBase = listNode(i).Y
            If i = 0 Then
                bld = slide.Shapes.BuildFreeform(MsoEditingType.msoEditingAuto, xBase, yBase)
            Else
                ' After the start point, every three points form one Bezier segment (two control
                ' points, then the end); points left over after the last complete triple are never
                ' added.
                Select Case (i - 1) Mod 3
                    Case 0
                        x0 = xBase
                        y0 = yBase
                    Case 1
                        x1 = xBase
                        y1 = yBase
                    Case 2
                        x2 = xBase
                        y2 = yBase
                        bld.AddNodes(MsoSegmentType.msoSegmentCurve, MsoEditingType.msoEditingCorner, x0, y0, x1, y1, x2, y2)
                End Select
            End If
        Next
        ' A final auto segment returns to the first point, closing the outline.
        bld.AddNodes(MsoSegmentType.msoSegmentCurve, MsoEditingType.msoEditingAuto, listNode(0).X, listNode(0).Y, 0, 0, 0, 0)

        Dim shpCurve As PowerPoint.Shape = bld.ConvertToShape()
        ' Select(msoTrue) replaces the selection and Select(msoFalse) adds to it, so both source
        ' shapes go to the clipboard before they are deleted.
        shpBase.Select(MsoTriState.msoTrue)
        shpAdd.Select(MsoTriState.msoFalse)
        Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Copy()
        shpBase.Delete()
        shpAdd.Delete()
        shpCurve.Select(MsoTriState.msoTrue)
    End Sub
    ''' <summary>
    ''' Rebuilds a curve from dots read in selection order as a start point followed by control,
    ''' control, end triples.
    ''' </summary>
    Private Sub btnBuildCurveShape_Click(sender As Object, e As EventArgs) Handles btnBuildCurveShape.Click
        If Not isSelectedShapeOver(1, "") Then Exit Sub

        Dim shpSrc As List(Of PowerPoint.Shape) = SaveSelection()
        ' The count must be 3k+1, a start plus full triples; 7 dots make two segments. Any other
        ' count shows an error dialog and draws nothing.
        If ((shpSrc.Count - 1) Mod 3) <> 0 Then
            MsgBox("選択したポイントは曲線図形の条件を満たしていません。", vbCritical, "曲線図形再生")
            Exit Sub
        End If
        Dim slide As PowerPoint.Slide = ActiveSlide()
        Dim i As Integer
        Dim shape As PowerPoint.Shape
        Dim xBase, yBase As Single
        Dim x0, y0, x1, y1, x2, y2 As Single
        Dim bld As PowerPoint.FreeformBuilder

        For i = 0 To shpSrc.Count - 1
            shape = shpSrc(i)
            xBase = shape.Left + shape.Width / 2
            yBase = shape.Top + shape.Height / 2
            If i = 0 Then
                bld = slide.Shapes.BuildFreeform(MsoEditingType.msoEditingAuto, xBase, yBase)
            Else
                Select Case (i - 1) Mod 3
                    Case 0
                        x0 = xBase
                        y0 = yBase
                    Case 1
                        x1 = xBase
                        y1 = yBase
                    Case 2
                        x2 = xBase
                        y2 = yBase

                        bld.AddNodes(MsoSegmentType.msoSegmentCurve, MsoEditingType.msoEditingCorner, x0, y0, x1, y1, x2, y2)
                End Select
            End If
        Next
        ' Unlike the other builders, the new shape is neither sent to the back nor selected.
        shape = bld.ConvertToShape()
    End Sub

    ''' <summary>
    ''' Converts a shape's 1-based Nodes into a 0-based list holding each node's first point, in
    ''' node order; btnAsCurve_Click uses it for both shapes.
    ''' </summary>
    Private Function NodesToList(shpSrc As PowerPoint.Shape) As List(Of PointF)
        Dim prmEmpty As List(Of PointF) = New List(Of PointF)

        Dim cntNode As Integer = shpSrc.Nodes.Count
        For i As Integer = 1 To cntNode
            Dim ary(,) As Single = shpSrc.Nodes(i).Points
            Dim x0 As Single = ary(1, 1)
            Dim y0 As Single = ary(1, 2)
            prmEmpty.Add(New PointF(x0, y0))
        Next
        Return prmEmpty
    End Function
    ''' <summary>
    ''' Draws 41 straight segments with x = 50 + 5i and y = 100 - 100*sin(0.157i); since 0.157*40 is
    ''' about 6.28, this spans roughly one sine period over 200 points of width. y0 serves as the x
    ''' origin, and because yRel is Long each offset is rounded to a whole number.
    ''' </summary>
    Private Sub btnSin_Click(sender As Object, e As EventArgs) Handles btnSin.Click
        'SINカーブファイルサンプル
        Dim slide As PowerPoint.Slide = ActiveSlide()
        Dim y0 As Long = 50
        Dim y1 As Long = 100
        Dim n As Long = 5
        Dim f As Decimal = 0.157D
        Dim a As Long = 100
        Dim i As Long = 0
        Dim yRel As Long
        Dim builder As PowerPoint.FreeformBuilder
        Do
            yRel = a * Math.Sin(f * i)
            If i = 0 Then builder = slide.Shapes.BuildFreeform(MsoEditingType.msoEditingAuto, y0, y1 - yRel)
            builder.AddNodes(MsoSegmentType.msoSegmentLine, MsoEditingType.msoEditingAuto, y0 + i * n, y1 - yRel, 0, 0, 0, 0)
            i += 1
        Loop While i <= 40
        builder.ConvertToShape.Select(MsoTriState.msoTrue)
    End Sub

    ''' <summary>
    ''' Both picture boxes share this handler: clicking one recolours every selected shape with its
    ''' back colour, which can switch a dot into or out of the red case used by btnLocal_Click.
    ''' </summary>
    Private Sub pbxPassPoint_Click(sender As Object, e As EventArgs) Handles pbxPassPoint.Click, pbxTurnPoint.Click
        If isSelectedShapeOver(1, "") Then
            Dim pbx As PictureBox = CType(sender, PictureBox)
            FillColor(pbx.BackColor)
        End If
    End Sub

    Private Sub FillColor(cl As Color)
        Dim shpSelectedRange As List(Of PowerPoint.Shape) = SaveSelection()
        For i As Integer = 0 To shpSelectedRange.Count - 1
            shpSelectedRange(i).Fill.ForeColor.RGB = RGB(cl.R, cl.G, cl.B)
        Next
    End Sub

End Class
