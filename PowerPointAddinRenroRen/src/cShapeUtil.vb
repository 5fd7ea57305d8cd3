' Shape-editing helpers for a PowerPoint add-in that cut, reframe, straighten, align, join and
' scatter shapes on the active slide. Most geometry is done by selecting shapes in a set order and
' running a built-in Merge Shapes command through MergeShapes, which reads the result back from
' the window's selection, so these routines depend on and overwrite PowerPoint's current
' selection. ApparentShape turns a shape's unrotated Left/Top/Width/Height into the box it visibly
' occupies, and the slicing, halving, alignment and join routines measure against that box.
' RegionAdd supplies the rectangles used as cutting masks, AngleZero flattens rotated shapes, and
' ActiveSlide gives the slide new shapes are added to.
Imports System.Drawing
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' Every member is Shared and the only field is a constant, so the class holds no state of its own
''' between calls; the state its methods share is the application's selection.
''' </summary>
Public Class cShapeUtil

    ' 図形の結合
    Private Const MERGE_SLEEP_TIME As Integer = 50 ' ウェイト用スリープ時間

    ''' <summary>
    ''' ランダム高さの方向 (CopyRotate の nDirection).
    ''' </summary>
    Public Enum rnddirection
        ''' <summary>
        ''' With value 0, CopyRotate keeps the first group item's top edge and the second item's
        ''' bottom edge in place while their heights change.
        ''' </summary>
        iOutToIn = 0    ' 外側から内側へ
        ''' <summary>
        ''' With value 1 the roles swap: the first item keeps its bottom edge and the second keeps
        ''' its top edge.
        ''' </summary>
        iInToOut = 1    ' 内側から外側へ
    End Enum

    ''' <summary>
    ''' Runs a built-in ribbon command by its control id and returns the first shape of the
    ''' selection afterwards, which for a merge command is the merged result. Callers must have
    ''' selected the shapes beforehand; on any failure a message box is shown and Nothing is
    ''' returned, which is why callers test the result for Nothing.
    ''' </summary>
    Public Shared Function MergeShapes(ByVal sCommand As String) As PowerPoint.Shape
        Try
            ' ExecuteMso acts on what is currently selected in the active window, so the selection
            ' order the caller set up decides which shape leads the merge.
            Globals.ThisAddIn.Application.CommandBars.ExecuteMso(sCommand)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "図の結合")
            Return Nothing
        End Try

        ' The result is only read from the selection after this fixed pause.
        Threading.Thread.Sleep(MERGE_SLEEP_TIME) ' 指定時間スリープ
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpSelect As PowerPoint.Shape = Nothing
        Try
            ' ShapeRange is 1-based; an empty or non-shape selection throws here and ends as
            ' Nothing after the message.
            shpSelect = selSrc.ShapeRange(1)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "図の結合")
            Return Nothing
        End Try
        Return shpSelect
    End Function

    'アングルを0にする
    Public Shared Function AngleZero(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Replaces a shape with an unrotated version of the same outline: an unrotated rectangle
        ' covering the shape's visible bounding box is intersected with it. The rectangle is
        ' selected first and has already been given the source's line and fill, so the merged
        ' shape carries that formatting and the rectangle's zero rotation. The source shape is
        ' consumed by the merge, and Nothing is returned if the merge fails.
        Dim slideSrc = ActiveSlide()
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctApparent As RectangleF = ApparentShape(shpSrc)
        Dim nSpapace As Single = IIf(shpSrc.Width > shpSrc.Height, shpSrc.Width, shpSrc.Height)
        nSpapace *= 4 'cShape.ApparentShape()の計算精度が低いので対策
        ' Because the rectangle covers the whole visible box, the intersection keeps all of the
        ' source's outline.
        Dim shpRect = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, rctApparent.Left, rctApparent.Top, rctApparent.Width, rctApparent.Height)
        ' Line.Visible is a tri-state; comparing it with True matches msoTrue, so a mixed state
        ' falls to the no-outline branch.
        If shpSrc.Line.Visible = True Then ' 元図形の枠線が有り
            shpRect.Line.ForeColor.RGB = shpSrc.Line.ForeColor.RGB
            shpRect.Line.Weight = shpSrc.Line.Weight
            shpRect.Line.Visible = MsoTriState.msoTrue
        Else ' 元図形の枠線が無し
            shpRect.Line.Visible = MsoTriState.msoFalse
        End If
        shpRect.Fill.ForeColor = shpSrc.Fill.ForeColor
        ' Select(True) replaces the selection and Select(False) adds to it, giving the order
        ' rectangle first, source second.
        shpRect.Select(True)
        shpSrc.Select(False)
        Dim shpTarget As PowerPoint.Shape = MergeShapes(MergeShapesType.Intersect)
        If shpTarget Is Nothing Then Return Nothing
        Return shpTarget
    End Function

    ' フレーム図形の作成
    Public Shared Function MakeFrameshape(ByVal shpSrc As PowerPoint.Shape, ByVal nSpan As Single) As PowerPoint.Shape
        ' Turns a shape into a frame nSpan thick: a white copy shrunk by nSpan on every side is
        ' centred on the original and subtracted from it. Example: a 100 x 60 shape with nSpan 5
        ' gets a 90 x 50 hole, leaving a 5-point border. The source's outline is hidden and the
        ' source itself is consumed by the merge; Nothing comes back if the merge fails.
        Dim shpRet As PowerPoint.Shape = Nothing
        Dim fX As Single, fY As Single
        Dim shpBase As PowerPoint.Shape = shpSrc
        ' Duplicate returns a ShapeRange, so the (1) picks the single new shape.
        Dim shpWhite As PowerPoint.Shape = shpSrc.Duplicate(1)
        shpWhite.Fill.ForeColor.RGB = RGB(255, 255, 255)
        ' The white copy is brought to the front so it sits above the base when the two are
        ' merged.
        shpWhite.ZOrder(MsoZOrderCmd.msoBringToFront)
        shpBase.Line.Visible = MsoTriState.msoFalse
        shpWhite.Line.Visible = MsoTriState.msoFalse
        shpWhite.Width = shpBase.Width - (nSpan * 2)
        shpWhite.Height = shpBase.Height - (nSpan * 2)
        fX = shpBase.Left + (shpBase.Width / 2)
        fY = shpBase.Top + (shpBase.Height / 2)
        Dim x2 As Single = shpWhite.Left + (shpWhite.Width / 2)
        Dim y2 As Single = shpWhite.Top + (shpWhite.Height / 2)
        ' Resizing does not keep the copy centred, so it is moved until its centre equals the
        ' base's centre (fX, fY).
        shpWhite.Left = fX - (shpWhite.Width / 2)
        shpWhite.Top = fY - (shpWhite.Height / 2)
        ' The base is selected first because Subtract cuts the later-selected shapes out of the
        ' first one.
        shpBase.Select(True)
        shpWhite.Select(False)
        shpRet = MergeShapes(MergeShapesType.Subtract)
        If shpRet Is Nothing Then Return Nothing
        shpRet.Fill.Visible = MsoTriState.msoTrue
        Return shpRet
    End Function
    ' ライン図形から枠線図形を生成
    Public Shared Function MakeFrameshapeLine(ByVal shpLine As PowerPoint.Shape, ByVal nSpan As Single) As PowerPoint.Shape
        ' Replaces a straight line with a filled bar nSpan thick lying along it. A rectangle as
        ' long as the line is added at the slide origin, rotated to the line's direction,
        ' flattened by AngleZero and moved to the top-left of the line's box. The line is deleted
        ' in every case, even when no bar is produced.
        Dim slideSrc = ActiveSlide()
        Dim shpRet As PowerPoint.Shape = Nothing
        Dim ptStart As PointF, ptEnd As PointF
        Dim fAngle As Single
        ' The line's length is the diagonal of its box: a 30 x 40 line gives 50.
        Dim fLen As Single = Math.Sqrt((shpLine.Width ^ 2) + (shpLine.Height ^ 2))
        ' The flip flags tell which corners of the box the line's ends sit on, and each of the
        ' four combinations picks its own angle; flag values other than msoTrue and msoFalse match
        ' no branch, so no bar is made and Nothing is returned.
        Select Case shpLine.HorizontalFlip
            Case MsoTriState.msoTrue
                Select Case shpLine.VerticalFlip
                    Case MsoTriState.msoTrue
                        ptStart = New PointF(shpLine.Left + shpLine.Width, shpLine.Top + shpLine.Height)
                        ptEnd = New PointF(shpLine.Left, shpLine.Top)
                        fAngle = 270 - (Math.Atan(shpLine.Width / shpLine.Height) * (180 / Math.PI))
                        shpRet = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, fLen, nSpan)
                        shpRet.Rotation = fAngle
                        shpRet = AngleZero(shpRet)
                        ' In all four branches the bar ends up at the line box's Left and Top;
                        ' here ptEnd holds both.
                        shpRet.Left = ptEnd.X
                        shpRet.Top = ptEnd.Y
                    Case MsoTriState.msoFalse
                        ptStart = New PointF(shpLine.Left + shpLine.Width, shpLine.Top)
                        ptEnd = New PointF(shpLine.Left, shpLine.Top + shpLine.Height)
                        fAngle = 90 + (Math.Atan(shpLine.Width / shpLine.Height) * (180 / Math.PI))
                        shpRet = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, fLen, nSpan)
                        shpRet.Rotation = fAngle
                        shpRet = AngleZero(shpRet)
                        shpRet.Left = ptEnd.X
                        shpRet.Top = ptStart.Y
                End Select
            Case MsoTriState.msoFalse
                Select Case shpLine.VerticalFlip
                    Case MsoTriState.msoTrue
                        ptStart = New PointF(shpLine.Left, shpLine.Top + shpLine.Height)
                        ptEnd = New PointF(shpLine.Left + shpLine.Width, shpLine.Top)
                        fAngle = 270 + (Math.Atan(shpLine.Width / shpLine.Height) * (180 / Math.PI))
                        shpRet = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, fLen, nSpan)
                        shpRet.Rotation = fAngle
                        shpRet = AngleZero(shpRet)
                        ' ptStart.X is the box's left edge and ptEnd.Y its top edge, the same
                        ' corner as in the other branches.
                        shpRet.Left = ptStart.X
                        shpRet.Top = ptEnd.Y
                    Case MsoTriState.msoFalse
                        ptStart = New PointF(shpLine.Left, shpLine.Top)
                        ptEnd = New PointF(shpLine.Left + shpLine.Width, shpLine.Top + shpLine.Height)
                        ' Example for an unflipped 30 x 40 line: atan(30/40) is about 36.87
                        ' degrees, so the rotation is about 53.13. For a horizontal line Height is
                        ' 0, Single division gives infinity, Atan gives 90 degrees and the
                        ' rotation becomes 0.
                        fAngle = 90 - (Math.Atan(shpLine.Width / shpLine.Height) * (180 / Math.PI))
                        shpRet = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, fLen, nSpan)
                        shpRet.Rotation = fAngle
                        shpRet = AngleZero(shpRet)
                        shpRet.Left = ptStart.X
                        shpRet.Top = ptStart.Y
                End Select
        End Select
        ' Only the bar's fill is meant to show, so its outline is hidden whenever a bar was made.
        If Not shpRet Is Nothing Then shpRet.Line.Visible = MsoTriState.msoFalse
        shpLine.Delete()
        Return shpRet
    End Function

    ' 指定図形を包含する矩形図形を作成
    Public Shared Function RegionAdd(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Adds an unrotated rectangle exactly covering the shape's visible bounding box, with a
        ' fixed fill and no outline; the slicing and halving routines resize this rectangle into a
        ' cutting mask.
        Dim rctSrc As RectangleF = ApparentShape(shpSrc)
        Dim slideSrc = ActiveSlide()
        Dim shpNew As PowerPoint.Shape = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, rctSrc.Left, rctSrc.Top, rctSrc.Width, rctSrc.Height)
        shpNew.Fill.ForeColor.RGB = RGB(255, 192, 0)
        shpNew.Line.Visible = MsoTriState.msoFalse
        Return shpNew
    End Function

    ' 角度を指定してコピーを回転
    Public Shared Function CopyRotate(ByVal shpSrc As PowerPoint.Shape, ByVal nAngle As Single) As PowerPoint.Shape
        ' Duplicates the shape, puts the copy back exactly over the source by copying Left and
        ' Top, and adds nAngle to the copy's rotation. Returns Nothing if the duplicate fails.
        Dim shpNew As PowerPoint.Shape
        Try
            shpNew = shpSrc.Duplicate(1)
        Catch ex As Exception
            Return Nothing
        End Try
        shpNew.Left = shpSrc.Left
        shpNew.Top = shpSrc.Top
        shpNew.Rotation = shpSrc.Rotation + nAngle
        Return shpNew
    End Function

    ' 角度を指定してコピーを回転(可変)
    Public Shared Function CopyRotate(ByVal shpSrc As PowerPoint.Shape, ByVal nAngle As Single, ByVal nRate1 As Integer, ByVal nRate2 As Integer, ByVal nDirection As Integer) As evnobex.evnobexReturns
        ' Rotated copy with height scaling. A plain shape's copy has its height scaled by nRate1
        ' percent; a group must have exactly two items, neither a group, each at 0 or 180 degrees,
        ' and those are scaled by nRate1 and nRate2 against opposite edges chosen by nDirection,
        ' then regrouped and rotated. The new shape goes in res.Value; each failure sets Code to 1
        ' with a message.
        Dim res As New evnobex.evnobexReturns
        res.Value = Nothing
        Dim shp As PowerPoint.Shape
        ' The target rotation is relative to the source's current rotation, not absolute.
        Dim nAngle2 As Single = shpSrc.Rotation + nAngle
        Dim nIndex As Integer
        If Not isGroup(shpSrc) Then ' 個別図形の場合
            Try
                shp = shpSrc.Duplicate(1)
            Catch ex As Exception
                res.Code = 1
                res.AddErrorMessage(ex.Message)
                Return res
            End Try
            ' Integer percentages: height 40 with nRate1 50 gives 20, and 100 leaves the height
            ' unchanged.
            shp.Height = shp.Height * nRate1 / 100
            shp.Left = shpSrc.Left
            shp.Top = shpSrc.Top
            shp.Rotation = nAngle2
            res.Value = shp
            Return res
        Else ' グループの場合
            Try
                ' Reading GroupItems can throw, in which case the user is told to rebuild the
                ' group.
                nIndex = shpSrc.GroupItems.Count
            Catch ex As Exception
                res.Code = 1
                res.AddErrorMessage("エラーが発生しました。(グループアイテム)" & vbCrLf & "グループを作り直して下さい。")
                Return res
            End Try
            If nIndex <> 2 Then
                res.Code = 1
                res.AddErrorMessage("ランダムを使用する場合はグループ要素数は2でなければなりません。")
                Return res
            Else
                ' A copy of the group is taken apart, leaving the source group untouched.
                Dim grpTarget As PowerPoint.Shape = shpSrc.Duplicate(1)
                grpTarget.Left = shpSrc.Left
                grpTarget.Top = shpSrc.Top
                Dim lstTarget As New List(Of PowerPoint.Shape)
                For n As Integer = 1 To grpTarget.GroupItems.Count
                    shp = grpTarget.GroupItems(n)
                    If isGroup(shp) Then
                        res.Code = 1
                        res.AddErrorMessage("ランダムを使用する場合は要素にグループがあってはいけません。")
                        Return res
                    End If
                    ' Rotations of 0 or 180 keep each item's height on the vertical axis, which
                    ' the top-edge arithmetic below works in.
                    If shp.Rotation <> 0 AndAlso shp.Rotation <> 180 Then
                        res.Code = 1
                        res.AddErrorMessage("ランダムを使用する場合は要素の角度が0又は180度でなければなりません。")
                        Return res
                    End If
                    lstTarget.Add(shp)
                Next
                ' After ungrouping, the items collected in lstTarget are ordinary slide shapes
                ' that can be resized and reselected.
                grpTarget.Ungroup()
                shp = lstTarget(0)
                Dim preLeft As Single = shp.Left
                Dim preTop As Single = shp.Top
                Dim preHeight As Single = shp.Height
                ' Example with nDirection 1: preTop 100 and height 40 with nRate1 50 give height
                ' 20 and Top 120, so the bottom edge stays at 140.
                shp.Height = shp.Height * nRate1 / 100
                shp.Left = preLeft
                Select Case nDirection
                    Case 0
                        shp.Top = preTop
                    Case 1
                        shp.Top = preTop + (preHeight - shp.Height)
                End Select
                ' The first item starts a fresh selection and the second is added to it, so the
                ' Group call below rebuilds exactly this pair.
                shp.Select(True)
                shp = lstTarget(1)
                preLeft = shp.Left
                preTop = shp.Top
                preHeight = shp.Height
                shp.Height = shp.Height * nRate2 / 100
                shp.Left = preLeft
                Select Case nDirection
                    Case 0
                        shp.Top = preTop + (preHeight - shp.Height)
                    Case 1
                        shp.Top = preTop
                End Select
                shp.Select(False)
                ' The regrouped pair receives the target rotation as a whole.
                shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
                shp.Rotation = nAngle2
                res.Value = shp
                Return res
            End If
        End If
    End Function

    ' 図形を行方向にスライス
    Public Shared Function ShapeSliceRow(ByVal shpSrc As PowerPoint.Shape, ByVal nPices As Integer) As List(Of PowerPoint.Shape)
        ' Cuts a shape into nPices horizontal bands of equal height: the source plus nPices - 1
        ' copies stacked on it are each intersected with their own band-shaped RegionAdd
        ' rectangle. Pieces come back top to bottom and are left selected; if any merge fails an
        ' empty list is returned.
        Dim aryPices As New List(Of PowerPoint.Shape)
        Dim n As Integer
        Dim shp As PowerPoint.Shape
        ' The bands are measured from the source's visible box, taken before any copies exist.
        Dim rctSrc As RectangleF = ApparentShape(shpSrc)
        Dim lstDiv As New List(Of PowerPoint.Shape)
        lstDiv.Add(shpSrc)
        For n = 1 To nPices - 1
            ' Each copy is put back over the source so every piece is cut from the same position.
            shp = shpSrc.Duplicate(1)
            shp.Left = shpSrc.Left
            shp.Top = shpSrc.Top
            lstDiv.Add(shp)
        Next
        ' Example: a visible height of 90 cut into 3 gives bands 30 tall at offsets 0, 30 and 60
        ' from the box top.
        Dim fTop As Single = rctSrc.Height / nPices
        For n = 0 To lstDiv.Count - 1
            ' RegionAdd covers the whole box, and only Left, Top and Height are changed, so each
            ' band spans the full visible width.
            Dim shpReg As PowerPoint.Shape = RegionAdd(lstDiv(n))
            shpReg.Left = rctSrc.Left
            shpReg.Top = rctSrc.Top + (n * fTop)
            shpReg.Height = fTop
            ' The piece is selected before the mask so the intersection keeps the piece's
            ' formatting rather than the mask's.
            lstDiv(n).Select(True)
            shpReg.Select(False)
            shp = MergeShapes(MergeShapesType.Intersect)
            If shp Is Nothing Then
                aryPices.Clear()
                Return aryPices
            End If
            aryPices.Add(shp)
        Next
        ' Leaves every piece selected, the first one replacing any earlier selection.
        aryPices(0).Select(True)
        For n = 1 To aryPices.Count - 1
            aryPices(n).Select(False)
        Next
        Return aryPices
    End Function
    ' 図形を列方向にスライス
    Public Shared Function ShapeSliceCol(ByVal shpSrc As PowerPoint.Shape, ByVal nPices As Integer) As List(Of PowerPoint.Shape)
        ' Column counterpart of ShapeSliceRow: the same steps with vertical strips of equal width,
        ' returned left to right, and an empty list if any merge fails.
        Dim aryPices As New List(Of PowerPoint.Shape)
        Dim n As Integer
        Dim shp As PowerPoint.Shape
        Dim rctSrc As RectangleF = ApparentShape(shpSrc)
        Dim lstDiv As New List(Of PowerPoint.Shape)
        lstDiv.Add(shpSrc)
        For n = 1 To nPices - 1
            shp = shpSrc.Duplicate(1)
            shp.Left = shpSrc.Left
            shp.Top = shpSrc.Top
            lstDiv.Add(shp)
        Next
        ' Here fTop holds a strip width: a visible width of 120 cut into 4 gives strips 30 wide at
        ' offsets 0, 30, 60 and 90.
        Dim fTop As Single = rctSrc.Width / nPices
        For n = 0 To lstDiv.Count - 1
            Dim shpReg As PowerPoint.Shape = RegionAdd(lstDiv(n))
            shpReg.Left = rctSrc.Left + (n * fTop)
            shpReg.Top = rctSrc.Top
            shpReg.Width = fTop
            lstDiv(n).Select(True)
            shpReg.Select(False)
            shp = MergeShapes(MergeShapesType.Intersect)
            If shp Is Nothing Then
                aryPices.Clear()
                Return aryPices
            End If
            aryPices.Add(shp)
        Next
        aryPices(0).Select(True)
        For n = 1 To aryPices.Count - 1
            aryPices(n).Select(False)
        Next
        Return aryPices
    End Function
    ' 図形をグリッド状にスライス
    Public Shared Function ShapeSliceGrid(ByVal shpSrc As PowerPoint.Shape, ByVal nRow As Integer, ByVal nCol As Integer) As List(Of PowerPoint.Shape)
        ' Cuts into nRow bands and then each band into nCol strips, so pieces are in row-major
        ' order: with 2 rows and 3 columns, indexes 0 to 2 are the top row left to right and 3 to
        ' 5 the bottom row. Any failed step gives an empty list.
        Dim aryPices As New List(Of PowerPoint.Shape)
        Dim n1 As Integer, n2 As Integer
        Dim arlPiseces As List(Of PowerPoint.Shape) = ShapeSliceRow(shpSrc, nRow)
        Dim arlTmp As List(Of PowerPoint.Shape)
        ' When row slicing failed it returned an empty list, this loop does not run, and the empty
        ' result is returned.
        For n1 = 0 To arlPiseces.Count - 1
            arlTmp = ShapeSliceCol(arlPiseces(n1), nCol)
            If arlTmp.Count = 0 Then
                aryPices.Clear()
                Return aryPices
            Else
                For n2 = 0 To arlTmp.Count - 1
                    aryPices.Add(arlTmp(n2))
                Next
            End If
        Next
        If aryPices.Count > 0 Then
            aryPices(0).Select(True)
            For n1 = 1 To aryPices.Count - 1
                aryPices(n1).Select(False)
            Next
        End If
        Return aryPices
    End Function

    ' 扇形スライス
    Public Shared Function SliceRadial(ByVal shpSrc As PowerPoint.Shape, ByVal nPices As Integer, ByVal nStartAngle As Single) As List(Of PowerPoint.Shape)
        ' Cuts a shape into nPices equal sectors starting at nStartAngle: the source and its
        ' copies are each intersected with an arc shape whose two adjustments bound one sector.
        ' Pieces are left selected; any exception, including a failed merge, yields an empty list.
        Dim aryPices As New List(Of PowerPoint.Shape)
        Dim n As Integer
        Dim slideSrc = ActiveSlide()
        Dim shp As PowerPoint.Shape
        Dim rctSrc As RectangleF = ApparentShape(shpSrc)
        ' Example: 4 pieces give 90 degrees per sector.
        Dim angUnit As Single = 360 / nPices
        Dim lstDiv As New List(Of PowerPoint.Shape)
        lstDiv.Add(shpSrc)
        For n = 1 To nPices - 1
            shp = shpSrc.Duplicate(1)
            shp.Left = shpSrc.Left
            shp.Top = shpSrc.Top
            lstDiv.Add(shp)
        Next
        Dim shpRadial As PowerPoint.Shape
        Try
            Dim nLen As Single = rctSrc.Width
            If rctSrc.Height > rctSrc.Width Then nLen = rctSrc.Height
            For n = 0 To lstDiv.Count - 1
                ' The arc's box is a square centred on the shape, its radius the larger visible side,
                ' so every sector reaches past the shape's corners.
                shpRadial = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeArc, 0, 0, nLen * 2, nLen * 2)
                shpRadial.Left = rctSrc.Left + (rctSrc.Width / 2) - nLen
                shpRadial.Top = rctSrc.Top + (rctSrc.Height / 2) - nLen
                ' Piece n spans from -(angUnit * (n + 1)) - nStartAngle to -(angUnit * n) -
                ' nStartAngle; with 4 pieces and start 0, piece 0 uses -90 and 0, piece 1 uses
                ' -180 and -90.
                shpRadial.Adjustments.Item(1) = (-1 * angUnit * (n + 1)) - nStartAngle
                shpRadial.Adjustments.Item(2) = (-1 * angUnit * n) - nStartAngle
                lstDiv(n).Select(True)
                shpRadial.Select(False)
                shp = MergeShapes(MergeShapesType.Intersect)
                If shp Is Nothing Then
                    aryPices.Clear()
                    Return aryPices
                End If
                aryPices.Add(shp)
            Next
            aryPices(0).Select(True)
            For n = 1 To aryPices.Count - 1
                aryPices(n).Select(False)
            Next
        Catch ex As Exception
            aryPices.Clear()
            Return aryPices
        End Try
        Return aryPices
    End Function

    ' 上分割
    Public Shared Function shapeDivideHalfUpper(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Keeps the upper half of the shape's visible box by intersecting the shape with a
        ' RegionAdd rectangle cut to half height. The source is consumed by the merge, and Nothing
        ' comes back if the merge fails.
        Dim slideSrc = ActiveSlide()
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpReg As PowerPoint.Shape = RegionAdd(shpSrc)
        With shpReg
            .Height = .Height / 2
        End With
        shpSrc.Select(True)
        shpReg.Select(False)
        Dim shpTarget As PowerPoint.Shape = MergeShapes(MergeShapesType.Intersect)
        If shpTarget Is Nothing Then Return Nothing
        Return shpTarget
    End Function
    ' 下分割
    Public Shared Function shapeDivideHalfLower(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Keeps the lower half of the visible box: the mask is moved down by half its height and
        ' then halved.
        Dim slideSrc = ActiveSlide()
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpReg As PowerPoint.Shape = RegionAdd(shpSrc)
        With shpReg
            ' The move must come before the halving, since it uses the full height: a box at Top
            ' 100 with Height 80 moves to 140, then becomes 40 tall, covering 140 to 180.
            .Top = .Top + (shpReg.Height / 2)
        End With
        With shpReg
            .Height = .Height / 2
        End With
        shpSrc.Select(True)
        shpReg.Select(False)
        Dim shpTarget As PowerPoint.Shape = MergeShapes(MergeShapesType.Intersect)
        If shpTarget Is Nothing Then Return Nothing
        Return shpTarget
    End Function
    ' 左分割
    Public Shared Function shapeDivideHalfLeft(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Keeps the left half of the visible box by halving the mask's width.
        Dim slideSrc = ActiveSlide()
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpReg As PowerPoint.Shape = RegionAdd(shpSrc)
        With shpReg
            .Width = .Width / 2
        End With
        shpSrc.Select(True)
        shpReg.Select(False)
        Dim shpTarget As PowerPoint.Shape = MergeShapes(MergeShapesType.Intersect)
        If shpTarget Is Nothing Then Return Nothing
        Return shpTarget
    End Function
    ' 右分割
    Public Shared Function shapeDivideHalfRight(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        ' Keeps the right half of the visible box; as with the lower half, the mask moves by half
        ' its full width before that width is halved.
        Dim slideSrc = ActiveSlide()
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpReg As PowerPoint.Shape = RegionAdd(shpSrc)
        With shpReg
            .Left = .Left + (shpReg.Width / 2)
        End With
        With shpReg
            .Width = .Width / 2
        End With
        shpSrc.Select(True)
        shpReg.Select(False)
        Dim shpTarget As PowerPoint.Shape = MergeShapes(MergeShapesType.Intersect)
        If shpTarget Is Nothing Then Return Nothing
        Return shpTarget
    End Function

    ' 円の折りたたみ分割
    Public Shared Function CircleComponentization(ByVal shpSrc As PowerPoint.Shape, ByVal nLineWidth As Single, ByVal nDirection As Integer, Optional ByVal bConfigureLine As Boolean = False) As PowerPoint.Shape
        ' Flattens the shape with AngleZero, turns it into either an outline-only shape or a frame
        ' nLineWidth thick, and keeps one half: nDirection 0 upper, 1 left, 2 lower, 3 right,
        ' while any other value returns the whole shape. Nothing is returned if flattening fails.
        Dim shp As PowerPoint.Shape
        shp = shpSrc
        shp = AngleZero(shp)
        If shp Is Nothing Then Return Nothing
        If bConfigureLine Then
            ' With bConfigureLine the shape's own outline is drawn and its fill hidden, and
            ' nLineWidth plays no part.
            shp.Line.Visible = MsoTriState.msoTrue
            shp.Fill.Visible = MsoTriState.msoFalse
        Else
            shp = MakeFrameshape(shp, nLineWidth)
        End If
        Select Case nDirection
            Case 0
                shp = shapeDivideHalfUpper(shp)
            Case 1
                shp = shapeDivideHalfLeft(shp)
            Case 2
                shp = shapeDivideHalfLower(shp)
            Case 3
                shp = shapeDivideHalfRight(shp)
        End Select
        Return shp
    End Function

    ' 上方向揃え
    Public Shared Sub AlignTop()
        ' The first selected shape is the reference; every other shape is moved so its visible top
        ' matches the reference's visible top. The gap between a shape's Top and its visible top
        ' is added back: Top 40 with visible top 25 gives a gap of 15, so against a reference top
        ' of 100 the new Top is 115.
        Dim shpSel = SaveSelection()
        Dim rctId As RectangleF = ApparentShape(shpSel(0))
        Dim rct As RectangleF, pointSrc As Single
        For n As Integer = 1 To shpSel.Count - 1
            Dim shp As PowerPoint.Shape = shpSel(n)
            rct = ApparentShape(shp)
            pointSrc = shp.Top - rct.Top
            shp.Top = rctId.Top + pointSrc
        Next
    End Sub
    ' 下方向揃え
    Public Shared Sub AlignBottom()
        ' Matches visible bottoms: Top becomes the reference's visible bottom minus the shape's
        ' visible height plus the same Top gap.
        Dim shpSel = SaveSelection()
        Dim rctId As RectangleF = ApparentShape(shpSel(0))
        Dim bottomId As Single = rctId.Top + rctId.Height
        Dim rct As RectangleF, bottomSrc As Single, pointSrc As Single
        For n As Integer = 1 To shpSel.Count - 1
            Dim shp As PowerPoint.Shape = shpSel(n)
            rct = ApparentShape(shp)
            pointSrc = shp.Top - rct.Top
            shp.Top = bottomId - rct.Height + pointSrc
        Next
    End Sub
    ' 左方向揃え
    Public Shared Sub AlignLeft()
        ' Matches visible left edges, adding back each shape's gap between Left and its visible
        ' left.
        Dim shpSel = SaveSelection()
        Dim rctId As RectangleF = ApparentShape(shpSel(0))
        Dim rct As RectangleF, pointSrc As Single
        For n As Integer = 1 To shpSel.Count - 1
            Dim shp As PowerPoint.Shape = shpSel(n)
            rct = ApparentShape(shp)
            pointSrc = shp.Left - rct.Left
            shp.Left = rctId.Left + pointSrc
        Next
    End Sub
    ' 右方向揃え
    Public Shared Sub AlignRight()
        ' Matches visible right edges: Left becomes the reference's visible right minus the
        ' shape's visible width plus the Left gap.
        Dim shpSel = SaveSelection()
        Dim rctId As RectangleF = ApparentShape(shpSel(0))
        Dim rightId As Single = rctId.Left + rctId.Width
        Dim rct As RectangleF, pointSrc As Single
        For n As Integer = 1 To shpSel.Count - 1
            Dim shp As PowerPoint.Shape = shpSel(n)
            rct = ApparentShape(shp)
            pointSrc = shp.Left - rct.Left
            shp.Left = rightId - rct.Width + pointSrc
        Next
    End Sub

    ' 指定の図形を基本として配置
    ' 左上連結
    Public Shared Sub JoinLeftTop()
        ' The join routines move the second selected shape against the first shape's visible box.
        ' This one puts the mover's visible right edge on the reference's left edge with tops
        ' level: reference left 200 and mover visible width 50 give a visible left of 150, with
        ' the Left gap added back.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
        shp.Top = rctId.Top + pointSrcY
    End Sub
    ' 左中央連結
    Public Shared Sub JoinLeftCenter()
        ' Same horizontal placement, vertically centred: the mover's visible top sits half the
        ' height difference below the reference's top.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
        shp.Top = rctId.Top + ((rctId.Height - rct.Height) / 2) + pointSrcY
    End Sub
    ' 左下連結
    Public Shared Sub JoinLeftBottom()
        ' Same horizontal placement with the visible bottoms level.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY - rct.Height
    End Sub
    ' 左Any連結
    Public Shared Sub JoinLeftAny()
        ' Only the horizontal position changes; the mover keeps its vertical position.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top
        Dim idY As Single = rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
    End Sub
    ' 右上連結
    Public Shared Sub JoinRightTop()
        ' The mover's visible left edge goes on the reference's visible right edge, tops level.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim rightId As Single = rctId.Left + rctId.Width
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rightId + pointSrcX
        shp.Top = rctId.Top + pointSrcY
    End Sub
    ' 右中央連結
    Public Shared Sub JoinRightCenter()
        ' Right side, vertically centred on the reference.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim rightId As Single = rctId.Left + rctId.Width
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rightId + pointSrcX
        shp.Top = rctId.Top + ((rctId.Height - rct.Height) / 2) + pointSrcY
    End Sub
    ' 右下連結
    Public Shared Sub JoinRightBottom()
        ' Right side with the visible bottoms level.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim rightId As Single = rctId.Left + rctId.Width
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rightId + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY - rct.Height
    End Sub
    ' 右Any連結
    Public Shared Sub JoinRightAny()
        ' Right side with only the horizontal position changed.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim rightId As Single = rctId.Left + rctId.Width
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top
        Dim idY As Single = rct.Top
        shp.Left = rightId + pointSrcX
    End Sub
    ' 上左連結
    Public Shared Sub JoinTopLef()
        ' The mover sits directly above the reference, its visible bottom on the reference's top
        ' and left edges aligned.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + pointSrcX
        shp.Top = rctId.Top + pointSrcY - rct.Height
    End Sub
    ' 上中央連結
    Public Shared Sub JoinTopCenter()
        ' Above the reference and horizontally centred on it.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + ((rctId.Width - rct.Width) / 2) + pointSrcX
        shp.Top = rctId.Top + pointSrcY - rct.Height
    End Sub
    ' 上右連結
    Public Shared Sub JoinTopRight()
        ' Above the reference with visible right edges aligned.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + rctId.Width - rct.Width + pointSrcX
        shp.Top = rctId.Top + pointSrcY - rct.Height
    End Sub
    ' 上Any連結
    Public Shared Sub JoinTopAny()
        ' Only the vertical position changes, placing the mover above the reference.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        Dim idX As Single = rct.Left
        shp.Top = rctId.Top + pointSrcY - rct.Height
    End Sub
    ' 下左連結
    Public Shared Sub JoinBottomLeft()
        ' The mover sits directly below the reference, its visible top on the reference's bottom,
        ' left edges aligned.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub
    ' 下中央連結
    Public Shared Sub JoinBottomCenter()
        ' Below the reference and horizontally centred on it.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + ((rctId.Width - rct.Width) / 2) + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub
    ' 下右連結
    Public Shared Sub JoinBottomRight()
        ' Below the reference with visible right edges aligned.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + rctId.Width - rct.Width + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub
    ' 下Any連結
    Public Shared Sub JoinBottomAny()
        ' Only the vertical position changes, placing the mover below the reference.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        Dim idX As Single = rct.Left
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub
    ' 隅上左連結
    Public Shared Sub JoinCornerTopLeft()
        ' The mover goes diagonally outside the reference's top-left corner, the two boxes
        ' touching only at that corner.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
        shp.Top = rctId.Top - rct.Height + pointSrcY
    End Sub
    ' 隅上右連結
    Public Shared Sub JoinCornerCornerTopRight()
        ' Diagonally outside the top-right corner.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + rctId.Width + pointSrcX
        shp.Top = rctId.Top - rct.Height + pointSrcY
    End Sub
    ' 隅下左連結
    Public Shared Sub JoinCornerBottomLeft()
        ' Diagonally outside the bottom-left corner.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left - rct.Width + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub
    ' 隅下右連結
    Public Shared Sub JoinCornerBottomRight()
        ' Diagonally outside the bottom-right corner.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim rctId As RectangleF = ApparentShape(selSrc.ShapeRange(1))
        Dim shp As PowerPoint.Shape = selSrc.ShapeRange(2)
        Dim rct As RectangleF = ApparentShape(shp)

        Dim pointSrcX As Single = shp.Left - rct.Left
        Dim pointSrcY As Single = shp.Top - rct.Top
        shp.Left = rctId.Left + rctId.Width + pointSrcX
        shp.Top = rctId.Top + rctId.Height + pointSrcY
    End Sub

    ' 砂粒子パターン生成
    Public Shared Function BuildSandPattern(ByVal bFigure As Boolean, ByVal szMount As SizeF, ByVal nDots As Integer, ByVal nLengthMin As Single, _
                                            Optional ByVal bLengthRandom As Boolean = False, _
                                            Optional ByVal lstRestrictedArea As List(Of RectangleF) = Nothing, _
                                            Optional ByVal nLengthMax As Single = 10, _
                                            Optional ByVal shpSrc As PowerPoint.Shape = Nothing) As evnobex.evnobexReturns
        ' Scatters nDots black, outline-free dots over a szMount-sized area measured from the
        ' slide's origin, skipping the inside of any restricted rectangle. Dots are ovals, or
        ' copies of shpSrc scaled to the dot size. With bFigure the separate dots are returned;
        ' otherwise they are unioned into one shape returned as a one-element list, and a failed
        ' union sets Code 100.
        Dim res As New evnobex.evnobexReturns
        res.Value = Nothing

        Dim prs As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim fWidth As Single = szMount.Width
        Dim fHeight As Single = szMount.Height
        Dim slideSrc = ActiveSlide()

        Dim rand As New Random
        Dim fX As Single, fY As Single, fDots As Single

        'サウンドパターンの設定
        Dim lstShape As New List(Of PowerPoint.Shape)
        For n = 1 To nDots
            Dim shp As PowerPoint.Shape
RetryPosition:
            ' Positions have 0.01 resolution: a width of 200 gives rand.Next(20000), so fX runs
            ' from 0 to 199.99.
            fX = CInt(rand.Next(fWidth * 100)) / 100
            fY = CInt(rand.Next(fHeight * 100)) / 100
            If Not lstRestrictedArea Is Nothing Then
                Dim rct As RectangleF
                For n1 As Integer = 0 To lstRestrictedArea.Count - 1
                    rct = lstRestrictedArea(n1)
                    Dim rx As Single() = {rct.Left, rct.Left + rct.Width}
                    Dim ry As Single() = {rct.Top, rct.Top + rct.Height}
                    ' Comparisons are strict, so a point on a rectangle's edge is accepted; a
                    ' point strictly inside any rectangle sends the same dot back for new
                    ' coordinates.
                    If fX > rx(0) AndAlso fX < rx(1) AndAlso _
                       fY > ry(0) AndAlso fY < ry(1) Then
                        GoTo RetryPosition
                    End If
                Next
            End If

            If bLengthRandom Then
                ' A random size in 0.01 steps from nLengthMin up to but not including nLengthMax:
                ' 2 and 10 give 2.00 to 9.99.
                fDots = CInt(rand.Next(nLengthMin * 100, nLengthMax * 100)) / 100
            Else
                fDots = (nLengthMin * 100) / 100
            End If
            If shpSrc Is Nothing Then
                shp = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeOval, fX, fY, fDots, fDots)
            Else
                shp = shpSrc.Duplicate(1)
                shp.Left = fX
                shp.Top = fY
                ' Height is scaled while Width still has its old value, keeping the proportions: a
                ' 20 x 10 copy with fDots 4 becomes 4 x 2.
                shp.Height = shp.Height * fDots / shp.Width
                shp.Width = fDots
            End If
            shp.Fill.ForeColor.RGB = RGB(0, 0, 0)
            shp.Line.Visible = MsoTriState.msoFalse
            lstShape.Add(shp)
        Next
        If bFigure Then
            res.Value = lstShape
            Return res
        Else
            ' All dots are selected so the union merges every one of them.
            lstShape(0).Select(True)
            For n As Integer = 1 To lstShape.Count - 1
                lstShape(n).Select(False)
            Next
            Dim shp As PowerPoint.Shape = MergeShapes(MergeShapesType.Union)
            If shp Is Nothing Then
                res.Code = 100
                res.AddErrorMessage("図形の結合でエラーが発生しました。")
                Return res
            End If
            shp.Line.Visible = MsoTriState.msoFalse
            lstShape.Clear()
            lstShape.Add(shp)
            res.Value = lstShape
            Return res
        End If

    End Function

    ' 見かけ上の座標/寸法を取得
    ' PowerPoint.Shapeの.Left/.Topは左上座標では無くローテーションZEROの状態での座標なので注意
    Public Shared Function ApparentShape(ByVal shp As PowerPoint.Shape) As RectangleF
        ' Computes the axis-aligned box a rotated shape visibly occupies. The four corners of the
        ' unrotated box, taken relative to its centre, are rotated with MathRotation, their y
        ' flipped for the slide's downward axis, and the extremes taken; the box is then centred
        ' on the shape's centre, which rotation leaves in place. Example: a 100 x 50 shape at 90
        ' degrees gives a 50 x 100 box at Left + 25, Top - 25.
        Dim angle As Single = 360 - shp.Rotation
        Dim lstPts As New List(Of PointF)
        Dim nX0 As Single, nY0 As Single
        Dim ft As Single, fl As Single, fr As Single, fb As Single
        '右上頂点
        nX0 = shp.Width / 2
        nY0 = shp.Height / 2
        Dim pt As PointF = MathRotation(angle, nX0, nY0)
        lstPts.Add(New PointF(pt.X, -1 * pt.Y))
        '左上頂点
        nX0 = -1 * shp.Width / 2
        nY0 = shp.Height / 2
        pt = MathRotation(angle, nX0, nY0)
        lstPts.Add(New PointF(pt.X, -1 * pt.Y))
        '左下頂点
        nX0 = -1 * shp.Width / 2
        nY0 = -1 * shp.Height / 2
        pt = MathRotation(angle, nX0, nY0)
        lstPts.Add(New PointF(pt.X, -1 * pt.Y))
        '右下頂点
        nX0 = shp.Width / 2
        nY0 = -1 * shp.Height / 2
        pt = MathRotation(angle, nX0, nY0)
        lstPts.Add(New PointF(pt.X, -1 * pt.Y))
        ' Start values that any real corner coordinate replaces on the first comparison.
        fl = Single.MaxValue '十分に大きい値
        fr = Single.MinValue '十分に小さい値
        ft = Single.MaxValue '十分に大きい値
        fb = Single.MinValue '十分に小さい値
        For n As Integer = 0 To lstPts.Count - 1
            If fl > lstPts(n).X Then fl = lstPts(n).X
            If fr < lstPts(n).X Then fr = lstPts(n).X
            If ft > lstPts(n).Y Then ft = lstPts(n).Y
            If fb < lstPts(n).Y Then fb = lstPts(n).Y
        Next
        Dim fMainX As Single, fMainY As Single
        Dim fAppWidth As Single, fAppHeight As Single
        ' Rotation pivots on this centre, so the centre of the unrotated box is also the centre of
        ' the visible box.
        fMainX = shp.Left + (shp.Width / 2)
        fMainY = shp.Top + (shp.Height / 2)
        fAppWidth = fr - fl
        fAppHeight = fb - ft
        Return New Drawing.RectangleF(fMainX - (fAppWidth / 2), fMainY - (fAppHeight / 2), fAppWidth, fAppHeight)
    End Function
    ' 指定された座標を回転
    Public Shared Function MathRotation(ByVal nAngle As Decimal, ByVal nX0 As Decimal, ByVal nY0 As Decimal) As PointF
        ' Standard anticlockwise rotation of a point about the origin, in degrees: (1, 0) at 90
        ' degrees gives about (0, 1). Inputs are Decimal, the trigonometry runs in Double, and the
        ' result ends as Single in the PointF.
        Dim nx As Decimal = Math.Cos((nAngle * Math.PI / 180)) * nX0
        nx -= Math.Sin((nAngle * Math.PI / 180)) * nY0
        Dim ny As Decimal = Math.Sin((nAngle * Math.PI / 180)) * nX0
        ny += Math.Cos((nAngle * Math.PI / 180)) * nY0
        Return New PointF(nx, ny)
    End Function

    ' 指定された図形リストを選択する(成功時:List(0)が選択状態)
    Public Shared Sub SelectShapes(ByVal lstShp As List(Of PowerPoint.Shape))
        ' An empty list does nothing; otherwise the first shape replaces any current selection and
        ' the rest are added.
        If lstShp.Count = 0 Then Exit Sub
        lstShp(0).Select(True)
        If lstShp.Count >= 2 Then
            For n As Integer = 1 To lstShp.Count - 1
                lstShp(n).Select(False)
            Next
        End If
    End Sub

    ' 選択図形をすべて複製
    Public Shared Sub DupulicateRange(ByVal Direction As MsoZOrderCmd)
        ' Duplicates every selected shape in place and leaves the copies selected; each copy gets
        ' the given ZOrder command, applied in selection order.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpSrc As PowerPoint.Shape, shpCopy As PowerPoint.Shape
        Dim shpSel As List(Of PowerPoint.Shape)
        Dim lstCopy As New List(Of PowerPoint.Shape)
        shpSel = SaveSelection()
        For n As Integer = 0 To shpSel.Count - 1
            shpSrc = shpSel(n)
            ' The copy is moved back onto its source so it duplicates in place.
            shpCopy = shpSrc.Duplicate(1)
            lstCopy.Add(shpCopy)
            shpCopy.Left = shpSrc.Left
            shpCopy.Top = shpSrc.Top
        Next
        lstCopy(0).ZOrder(Direction)
        lstCopy(0).Select(True)
        For n As Integer = 1 To lstCopy.Count - 1
            lstCopy(n).ZOrder(Direction)
            lstCopy(n).Select(False)
        Next
    End Sub

    ' 選択図形内のグループを解除
    Public Shared Sub UnGroupAll()
        ' Ungroups every group in the selection, including groups nested inside them; other shapes
        ' are left as they are.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shp As PowerPoint.Shape
        Dim shpSel As List(Of PowerPoint.Shape)
        shpSel = SaveSelection()
        For n As Integer = 0 To shpSel.Count - 1
            shp = shpSel(n)
            If shp.Type = MsoShapeType.msoGroup Then
                UnGroup(shp)
            End If
        Next
    End Sub
    ' 指定された図形内のグループを解除(再帰)
    Public Shared Sub UnGroup(ByVal shpSrc As PowerPoint.Shape)
        ' Ungroup returns the former members, and any of them that is itself a group is taken
        ' apart in turn until no group remains.
        If shpSrc.Type = MsoShapeType.msoGroup Then
            Dim slrSrc As PowerPoint.ShapeRange = shpSrc.Ungroup()
            Dim shp As PowerPoint.Shape
            For n As Integer = 1 To slrSrc.Count
                shp = slrSrc(n)
                If shp.Type = MsoShapeType.msoGroup Then
                    UnGroup(shp)
                End If
            Next
        End If
    End Sub

    ' 図形名から図形オブジェクトを返す
    Public Shared Function SearchShapeByName(ByVal sName As String) As PowerPoint.Shape
        ' Returns the first shape on the active slide whose name equals sName, or Nothing when
        ' none does.
        Dim slideSrc = ActiveSlide()
        For n As Integer = 1 To slideSrc.Shapes.Count
            If slideSrc.Shapes(n).Name = sName Then
                Return slideSrc.Shapes(n)
            End If
        Next
        Return Nothing
    End Function

    ' ピクセルサイズからポイントサイズへの変換
    Public Shared Function PixelToPoint(ByVal nWidthPt As Single, ByVal nHeightPt As Single) As SizeF
        ' Scales both values by 72/150: 300 x 150 becomes 144 x 72.
        Return New SizeF(nWidthPt * 72 / 150, nHeightPt * 72 / 150)
    End Function

    ' 指定図形をスライドの中央へ移動
    Public Shared Sub LocateSlideCenter(ByVal shp As PowerPoint.Shape)
        ' Centres the shape's unrotated box on the slide; since rotation pivots on the centre, the
        ' visible shape is centred too.
        Dim prs As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        shp.Left = (prs.PageSetup.SlideWidth - shp.Width) / 2
        shp.Top = (prs.PageSetup.SlideHeight - shp.Height) / 2
    End Sub

    ' 指定された図形の中央に他の図形を配置
    Public Shared Sub LocateShapeCenter(ByVal shp1 As PowerPoint.Shape, ByVal shp2 As PowerPoint.Shape)
        ' shp2 is brought to the front, then its centre is put on shp1's centre, which holds for
        ' rotated shapes as well.
        shp2.ZOrder(MsoZOrderCmd.msoBringToFront)
        Dim x2 As Single = shp1.Left + (shp1.Width / 2)
        Dim y2 As Single = shp1.Top + (shp1.Height / 2)
        shp2.Left = x2 - (shp2.Width / 2)
        shp2.Top = y2 - (shp2.Height / 2)
    End Sub

    ' 指定ビットマップをスライド上へ貼り付け
    Public Shared Function InsertToSlide(ByVal bmpSrc As Bitmap, _
                                         ByVal bTransparent As Boolean, ByVal clBack As Color, _
                                         ByVal sTempFile As String) As PowerPoint.Shape
        ' Works on a copy so bmpSrc is never changed; the copy is optionally made transparent for
        ' clBack, saved as PNG to sTempFile, inserted as an embedded picture at its own size (the
        ' -1 width and height) and centred on the slide. Nothing is returned if the file cannot be
        ' written.
        Dim bmpConv As New Bitmap(bmpSrc)
        If bTransparent Then bmpConv.MakeTransparent(clBack)
        Try
            ' Written through a FileStream, which maps the backslash path under Mono (MONO_IOMAP);
            ' GDI+'s own save to a file name there does not.
            Using fs As New IO.FileStream(sTempFile, IO.FileMode.Create)
                bmpConv.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "2値画像保存")
            Return Nothing
        End Try
        bmpConv.Dispose()
        ' The picture is read from the file just written, so the insert must follow the save.
        Dim shpConv As PowerPoint.Shape = ActiveSlide().Shapes.AddPicture(sTempFile, MsoTriState.msoFalse, MsoTriState.msoTrue, 0, 0, -1, -1)
        LocateSlideCenter(shpConv)
        Return shpConv
    End Function

    ' 現在の選択状態をリストへ保存
    Public Shared Function SaveSelection() As List(Of PowerPoint.Shape)
        ' Copies the selection into a list in selection order, so later Select calls that change
        ' the selection do not change the list.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim lstShape As New List(Of PowerPoint.Shape)
        For n As Integer = 1 To selSrc.ShapeRange.Count
            lstShape.Add(selSrc.ShapeRange(n))
        Next
        Return lstShape
    End Function

    ' 指定された選択リストを選択(成功時:List(0)が選択状態)
    Public Shared Sub SelectAllShapes(ByVal lstShp As List(Of PowerPoint.Shape))
        ' Selects the listed shapes, the first replacing the current selection and the rest added;
        ' an empty list changes nothing.
        Dim shpSrc As PowerPoint.Shape
        For n As Integer = 0 To lstShp.Count - 1
            shpSrc = lstShp(n)
            If n = 0 Then
                shpSrc.Select(True)
            Else
                shpSrc.Select(False)
            End If
        Next
    End Sub

    ' アクティブスライドの取得
    Public Shared Function ActiveSlide() As PowerPoint.Slide
        ' Finds the slide through the selection of the presentation's first window; any error,
        ' such as no open presentation, yields Nothing.
        Try
            Dim prs = Globals.ThisAddIn.Application.ActivePresentation
            Return prs.Slides.FindBySlideID(prs.Windows(1).Selection.SlideRange.SlideID)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ' 図形範囲にラインが含まれていればTrueを返す
    Public Shared Function haveLine(ByVal shprng As PowerPoint.ShapeRange) As Boolean
        ' True as soon as any shape in the range passes isLine; ShapeRange is 1-based.
        Dim shp As PowerPoint.Shape
        For n As Integer = 1 To shprng.Count
            If isLine(shprng(n)) Then Return True
        Next
        Return False
    End Function

    ' 図形範囲にグループが含まれていればTrueを返す
    Public Shared Function haveGroup(ByVal shprng As PowerPoint.ShapeRange) As Boolean
        ' True as soon as any shape in the range is a group.
        Dim shp As PowerPoint.Shape
        For n As Integer = 1 To shprng.Count
            If isGroup(shprng(n)) Then Return True
        Next
        Return False
    End Function

    ' ラインであればTrueを返す
    Public Shared Function isLine(ByVal shp As PowerPoint.Shape) As Boolean
        'ノード数が3未満のフリーフォームはラインとみなす
        If shp.Type = MsoShapeType.msoFreeform Then
            ' Freeform shapes with fewer than 3 nodes count as lines; every type other than
            ' freeform and line gives False.
            If shp.Nodes.Count < 3 Then Return True
        ElseIf shp.Type = MsoShapeType.msoLine Then
            Return True
        End If
        Return False
    End Function
    ' 矢印ライン判定
    Public Shared Function isArrowLine(ByVal shp As PowerPoint.Shape) As Boolean
        ' True when either end of the shape's line has an arrowhead.
        If shp.Line.BeginArrowheadStyle <> MsoArrowheadStyle.msoArrowheadNone OrElse _
           shp.Line.EndArrowheadStyle <> MsoArrowheadStyle.msoArrowheadNone Then
            Return True
        End If
        Return False
    End Function

    ' 選択図形が指定数であればTrueを返す
    Public Shared Function isSelectedShapeOnly(ByVal nShapes As Integer, Optional ByVal sCustomMsg As String = "") As Boolean
        ' Checks that the selection is of shapes and that exactly nShapes are selected, showing a
        ' message and returning False otherwise. A non-empty sCustomMsg replaces both default
        ' messages, and a count that cannot be read counts as 0.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If selSrc.Type <> PowerPoint.PpSelectionType.ppSelectionShapes Then
            If sCustomMsg.Length = 0 Then
                MsgBox("図形を選択して下さい。", MsgBoxStyle.Exclamation, "図形選択")
            Else
                MsgBox(sCustomMsg, MsgBoxStyle.Exclamation, "図形選択")
            End If
            Return False
        End If
        Dim nElem As Integer = 0
        Try
            nElem = selSrc.ShapeRange.Count
        Catch ex As Exception
            nElem = 0
        End Try
        If nElem <> nShapes Then
            If sCustomMsg.Length > 0 Then
                MsgBox(sCustomMsg, MsgBoxStyle.Exclamation, "図形選択")
            Else
                MsgBox("図形を" & nShapes & "つ選択して下さい。", MsgBoxStyle.Exclamation, "図形選択")
            End If
            Return False
        End If
        Return True
    End Function

    Public Shared Function isSelectedShapeOver(ByVal nShapes As Integer, Optional ByVal sCustomMsg As String = "") As Boolean
        ' Like isSelectedShapeOnly but accepts nShapes or more: a request for 2 passes with 3
        ' selected and fails with 1.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If selSrc.Type <> PowerPoint.PpSelectionType.ppSelectionShapes Then
            If sCustomMsg.Length = 0 Then
                MsgBox("図形を選択して下さい。", MsgBoxStyle.Exclamation, "図形選択")
            Else
                MsgBox(sCustomMsg, MsgBoxStyle.Exclamation, "図形選択")
            End If
            Return False
        End If
        Dim nElem As Integer = 0
        Try
            nElem = selSrc.ShapeRange.Count
        Catch ex As Exception
            nElem = 0
        End Try
        If nElem < nShapes Then
            If sCustomMsg.Length > 0 Then
                MsgBox(sCustomMsg, MsgBoxStyle.Exclamation, "図形選択")
            Else
                MsgBox("図形を" & nShapes & "つ選択して下さい。", MsgBoxStyle.Exclamation, "図形選択")
            End If
            Return False
        End If
        Return True
    End Function


    ' 回転がZEROであればTrueを返す
    Public Shared Function isAngleZero(ByVal shp As PowerPoint.Shape) As Boolean
        ' Exact comparison, so any nonzero rotation warns the user and returns False.
        If shp.Rotation <> 0 Then
            MsgBox("回転角が0度ではありません。", MsgBoxStyle.Exclamation, "角度")
            Return False
        End If
        Return True
    End Function

    ' グループ図形の判定
    Public Shared Function isGroup(ByVal shpSrc As PowerPoint.Shape) As Boolean
        ' True only for shapes whose type is a group.
        If shpSrc.Type = MsoShapeType.msoGroup Then Return True
        Return False
    End Function

    ' 選択図形を左位置でソート
    Public Shared Function SortShapesH() As List(Of PowerPoint.Shape)
        ' Returns the selected shapes ordered by Left, smallest first: for each position the rest
        ' are scanned from the end and swapped in whenever smaller. Lefts 30, 10, 20 become 20,
        ' 10, 30 and then 10, 20, 30 in the first pass.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpSel As List(Of PowerPoint.Shape) = SaveSelection()
        For n As Integer = 0 To shpSel.Count - 1
            For n1 As Integer = shpSel.Count - 1 To 0 Step -1
                If n1 <= n Then
                    Exit For
                End If
                If shpSel(n).Left > shpSel(n1).Left Then
                    Dim sTmp As PowerPoint.Shape = shpSel(n)
                    shpSel(n) = shpSel(n1)
                    shpSel(n1) = sTmp
                End If
            Next
        Next
        Return shpSel
    End Function
    ' 選択図形を上位置でソート
    Public Shared Function SortShapesV() As List(Of PowerPoint.Shape)
        ' Same ordering as SortShapesH, by Top instead of Left.
        Dim selSrc = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shpSel As List(Of PowerPoint.Shape) = SaveSelection()
        For n As Integer = 0 To shpSel.Count - 1
            For n1 As Integer = shpSel.Count - 1 To 0 Step -1
                If n1 <= n Then
                    Exit For
                End If
                If shpSel(n).Top > shpSel(n1).Top Then
                    Dim sTmp As PowerPoint.Shape = shpSel(n)
                    shpSel(n) = shpSel(n1)
                    shpSel(n1) = sTmp
                End If
            Next
        Next
        Return shpSel
    End Function

#Region "推奨されている制限回避方法(???)"
    ' アングル0処理での相対的変形回避
    ' AngleZero呼び出し後に次の処理で変形が発生した場合に使用
    ' 原点付近に小赤丸/微大赤四角を作成した後、スライドの背景色ににしておき
    ' 必要が無くなったら図を削除
    Public Shared Sub OriginAdd(ByVal shpSrc As PowerPoint.Shape)
        ' Adds two 10 x 10 red markers, a square centred on shpSrc's Left/Top point and an oval
        ' centred on its centre; neither is returned, so removing them is up to the caller.
        Dim slideSrc = ActiveSlide()
        Dim shpAngle As PowerPoint.Shape = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, shpSrc.Left - 5, shpSrc.Top - 5, 10, 10)
        shpAngle.Fill.ForeColor.RGB = RGB(255, 0, 0)
        Dim shpAngle2 As PowerPoint.Shape = slideSrc.Shapes.AddShape(MsoAutoShapeType.msoShapeOval, shpSrc.Left + (shpSrc.Width / 2) - 5, shpSrc.Top + (shpSrc.Height / 2) - 5, 10, 10)
        shpAngle2.Fill.ForeColor.RGB = RGB(255, 0, 0)
    End Sub
#End Region

End Class
