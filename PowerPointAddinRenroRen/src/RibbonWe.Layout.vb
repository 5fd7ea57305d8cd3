' Ribbon click handlers that edit the shapes selected in the active PowerPoint window: they
' straighten lines and set arrowheads, align, spread or narrow shapes, lay shapes out on a grid,
' center one shape on another, copy shapes, and open task panes. Most handlers first check the
' selection through cShapeUtil and then read and change the live Selection and its ShapeRange
' directly. Position logic measures shapes with cShapeUtil.ApparentShape rectangles but moves them
' through each shape's own Left and Top. Both grid buttons collect their shapes and a target
' rectangle, then pass them to the shared GridArrangement routine, which asks a dialog for the
' row, column and margin values.
Imports System.Drawing
Imports Office = Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

#Region " on ribbon "

    ''' <summary>
    ''' Makes the selected line horizontal by setting its height to zero. The line check looks only
    ''' at ShapeRange(1), but the height change goes to the whole ShapeRange.
    ''' </summary>
    Private Sub btnLineSameH_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnLineSameH.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isLine(pSel.ShapeRange(1)) Then
            MsgBox("線を指定して下さい。", vbExclamation, "線変更")
            Exit Sub
        End If
        pSel.ShapeRange.Height = 0
    End Sub

    ''' <summary>
    ''' Makes the selected line vertical by setting its width to zero, using the same selection and
    ''' line checks as the horizontal button.
    ''' </summary>
    Private Sub btnLineSameV_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnLineSameV.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isLine(pSel.ShapeRange(1)) Then
            MsgBox("線を指定して下さい。", vbExclamation, "線変更")
            Exit Sub
        End If
        pSel.ShapeRange.Width = 0
    End Sub

    ''' <summary>
    ''' Puts a triangle arrowhead on the end point of the first selected line. Any style already at
    ''' the begin point is left as it is.
    ''' </summary>
    Private Sub btnArrowEndPoint_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnArrowEndPoint.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isLine(pSel.ShapeRange(1)) Then
            MsgBox("線を指定して下さい。", vbExclamation, "線変更")
            Exit Sub
        End If
        pSel.ShapeRange(1).Line.EndArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadTriangle

    End Sub

    ''' <summary>
    ''' Moves a single arrowhead to the opposite end of the line. For example, begin None and end
    ''' Triangle become begin Triangle and end None.
    ''' </summary>
    Private Sub btnArrowReverse_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnArrowReverse.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If cShapeUtil.isLine(pSel.ShapeRange(1)) AndAlso Not cShapeUtil.isArrowLine(pSel.ShapeRange(1)) Then
            MsgBox("矢印付線を指定して下さい。", vbExclamation, "矢印変更")
            Exit Sub
        End If
        Dim pSh As PowerPoint.Shape = pSel.ShapeRange(1)
        ' Select Case True runs only the first case whose test is true. When both ends have heads,
        ' neither case matches and the line stays as it was. When both ends are None, the first
        ' case writes None over None, which changes nothing.
        Select Case True
            Case pSh.Line.BeginArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone
                pSh.Line.BeginArrowheadStyle = pSh.Line.EndArrowheadStyle
                pSh.Line.EndArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone
            Case pSh.Line.EndArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone
                pSh.Line.EndArrowheadStyle = pSh.Line.BeginArrowheadStyle
                pSh.Line.BeginArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone

        End Select
    End Sub

    ''' <summary>
    ''' Gives both ends the same arrowhead. An existing head at the begin point wins and is copied
    ''' to the end. Otherwise an existing end head is copied to the begin point. A line with no
    ''' heads gets triangles at both ends.
    ''' </summary>
    Private Sub btnArrowBoth_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnArrowBoth.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isLine(pSel.ShapeRange(1)) Then
            MsgBox("線を指定して下さい。", vbExclamation, "線変更")
            Exit Sub
        End If
        With pSel.ShapeRange(1)
            ' Each Exit Sub stops after one copy, so the default triangles below are set only when
            ' neither end had a head.
            If .Line.BeginArrowheadStyle <> Office.MsoArrowheadStyle.msoArrowheadNone Then
                .Line.EndArrowheadStyle = .Line.BeginArrowheadStyle
                Exit Sub
            End If
            If .Line.EndArrowheadStyle <> Office.MsoArrowheadStyle.msoArrowheadNone Then
                .Line.BeginArrowheadStyle = .Line.EndArrowheadStyle
                Exit Sub
            End If
            .Line.BeginArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadTriangle
            .Line.EndArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadTriangle
        End With
    End Sub

    ''' <summary>
    ''' Removes the arrowheads from both ends of the first selected line. An end that already shows
    ''' None is not written again.
    ''' </summary>
    Private Sub btnArrowNon_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnArrowNon.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If Not cShapeUtil.isLine(pSel.ShapeRange(1)) Then
            MsgBox("矢印付線を指定して下さい。", vbExclamation, "矢印変更")
            Exit Sub
        End If
        With pSel.ShapeRange(1)
            If .Line.BeginArrowheadStyle <> Office.MsoArrowheadStyle.msoArrowheadNone Then
                .Line.BeginArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone
            End If
            If .Line.EndArrowheadStyle <> Office.MsoArrowheadStyle.msoArrowheadNone Then
                .Line.EndArrowheadStyle = Office.MsoArrowheadStyle.msoArrowheadNone
            End If
        End With
    End Sub

    ''' <summary>
    ''' Each of the four align buttons calls the matching cShapeUtil alignment routine only when
    ''' isSelectedShapeOver accepts the selection. Otherwise the click does nothing.
    ''' </summary>
    Private Sub btnAlignTop_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignTop.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then cShapeUtil.AlignTop()
    End Sub

    Private Sub btnAlignLeft_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignLeft.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then cShapeUtil.AlignLeft()
    End Sub

    Private Sub btnAlignBottom_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignBottom.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then cShapeUtil.AlignBottom()
    End Sub

    Private Sub btnAlignRight_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignRight.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then cShapeUtil.AlignRight()
    End Sub

    ''' <summary>
    ''' Deletes the placeholder shapes on the selected slide range and leaves every other shape in
    ''' place. The same handler serves two ribbon buttons.
    ''' </summary>
    Private Sub RemoveSlideObjectAll_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles RemoveSlideObjectAll.Click, RemoveSlideObjectAll2.Click
        Dim	oSr As PowerPoint.SlideRange
        Dim	i As Long

        oSr = Globals.ThisAddIn.Application.ActiveWindow.Selection.SlideRange
        ' Walks the collection from the last index to the first, so deleting shape i does not
        ' shift the indexes that are still to be visited. A forward loop would skip the shape that
        ' follows each deleted one.
        For i = oSr.Shapes.Count To 1 Step -1
            Dim pSh As PowerPoint.Shape = oSr.Shapes(i)
            If pSh.Type = Office.MsoShapeType.msoPlaceholder Then pSh.Delete()
            pSh = Nothing
        Next i
        oSr = Nothing
    End Sub

    ''' <summary>
    ''' Copies every selected shape onto each slide after the current one, keeping its position. The
    ''' handler returns quietly unless the selection is a shapes selection.
    ''' </summary>
    Private Sub btnShapeCopyAllSlide_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnShapeCopyAllSlide.Click
        Dim pPrs As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If pSel.Type <> PowerPoint.PpSelectionType.ppSelectionShapes Then
            Return
        End If
        Dim pList As New List(Of PowerPoint.Shape)
        ' The list holds only the selected shapes.
        For i As Integer = 1 To pSel.ShapeRange.Count
            pList.Add(pSel.ShapeRange(i))
        Next
        Dim nSlideIndex As Integer = pSel.SlideRange.SlideIndex
        For k As Integer = 0 To pList.Count - 1
            Dim pSh As PowerPoint.Shape = pList(k)
            Try
                pSh.Copy()
                ' When the current slide is the last one, no slide follows it, so nothing is
                ' pasted for this shape.
                If nSlideIndex >= pPrs.Slides.Count Then Continue For
                For i As Integer = nSlideIndex + 1 To pPrs.Slides.Count
                    ' Slide i is selected first, and the paste then goes through pSel.SlideRange.
                    ' The paste therefore relies on the held selection now pointing at slide i.
                    pPrs.Slides(i).Select()
                    pSel.SlideRange.Shapes.Paste()
                Next i
            Catch ex As Exception
                ' A failed copy or paste stops that shape only. The outer loop still goes on to
                ' the next shape in the list.
                MsgBox("クリップボードで異常が発生しました。", vbExclamation, "コピーエラー")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Spreads the shapes vertically by 10 points around a base line. A shape wholly above the base
    ''' moves up 10, and a shape wholly below moves down 10. A shape that the base line crosses
    ''' stays put.
    ''' </summary>
    Private Sub btnSpreadV_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSpreadV.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pVList As List(Of PowerPoint.Shape) = cShapeUtil.SortShapesV
            ' With an even count, the base is the midpoint of the span from the top of the first
            ' sorted shape to the bottom of the last. For example, a first top of 100 and a last
            ' bottom of 300 give a base of 200.
            If pVList.Count Mod 2 = 0 Then
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pVList(0))
                Dim rctLast As RectangleF = cShapeUtil.ApparentShape(pVList(pVList.Count - 1))
                aBase = rct.Top + (rctLast.Bottom - rct.Top) / 2
                For i As Integer = 0 To pVList.Count - 1
                    Dim pSh As PowerPoint.Shape = pVList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Bottom < aBase Then pSh.Top -= 10
                    If rctSh.Top > aBase Then pSh.Top += 10
                Next
            Else
                ' With an odd count, the middle shape anchors the base and is never moved. For 5
                ' shapes, Ceiling(2.5) - 1 gives index 2, the third shape. The base is the
                ' vertical center of its apparent rectangle.
                Dim idx As Integer = Math.Ceiling(pVList.Count / 2) - 1
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pVList(idx))
                aBase = rct.Top + rct.Height / 2
                For i As Integer = 0 To pVList.Count - 1
                    If i = idx Then Continue For
                    Dim pSh As PowerPoint.Shape = pVList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Bottom < aBase Then pSh.Top -= 10
                    If rctSh.Top > aBase Then pSh.Top += 10
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pulls the shapes vertically toward the base line in steps of 10 points, using the same even
    ''' and odd base rules as spreading. A shape moves only if the step keeps it clear of its limit.
    ''' </summary>
    Private Sub btnNarrowV_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnNarrowV.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pVList As List(Of PowerPoint.Shape) = cShapeUtil.SortShapesV
            If pVList.Count Mod 2 = 0 Then
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pVList(0))
                Dim rctLast As RectangleF = cShapeUtil.ApparentShape(pVList(pVList.Count - 1))
                aBase = rct.Top + (rctLast.Bottom - rct.Top) / 2
                For i As Integer = 0 To pVList.Count - 1
                    Dim pSh As PowerPoint.Shape = pVList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    ' In the even case the limit is the base line itself. A shape whose bottom is
                    ' at 185 moves down when the base is 200, because 195 < 200. A shape whose
                    ' bottom is at 195 stays, because 205 is not below 200.
                    If rctSh.Bottom < aBase AndAlso rctSh.Bottom + 10 < aBase Then pSh.Top += 10
                    If rctSh.Top > aBase AndAlso rctSh.Top - 10 > aBase Then pSh.Top -= 10
                Next
            Else
                Dim idx As Integer = Math.Ceiling(pVList.Count / 2) - 1
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pVList(idx))
                aBase = rct.Top + rct.Height / 2
                For i As Integer = 0 To pVList.Count - 1
                    If i = idx Then Continue For
                    Dim pSh As PowerPoint.Shape = pVList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    ' In the odd case the limit is the middle shape's rectangle, not its center.
                    ' With the middle top at 100, a shape whose bottom is at 85 moves to 95. On
                    ' the next click it stops, because 105 is not below 100.
                    If rctSh.Bottom < aBase AndAlso rctSh.Bottom + 10 < rct.Top Then pSh.Top += 10
                    If rctSh.Top > aBase AndAlso rctSh.Top - 10 > rct.Bottom Then pSh.Top -= 10
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns False as soon as any shape on the selected slide range has a rotation that is not a
    ''' multiple of 90 degrees. It checks every shape on the slide, not just the selected ones.
    ''' </summary>
    Private Function IsSquareAll() As Boolean
        Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        For i As Integer = 1 To pSel.SlideRange.Shapes.Count
            If pSel.SlideRange.Shapes(i).Rotation Mod 90 <> 0 Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Horizontal form of the vertical spread. Shapes wholly left of the base move 10 points left,
    ''' shapes wholly right of it move 10 points right, and shapes that the base crosses stay. With
    ''' an odd count the middle shape of the SortShapesH list stays fixed.
    ''' </summary>
    Private Sub btnSpreadH_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSpreadH.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pHList As List(Of PowerPoint.Shape) = cShapeUtil.SortShapesH
            If pHList.Count Mod 2 = 0 Then
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pHList(0))
                Dim rctLast As RectangleF = cShapeUtil.ApparentShape(pHList(pHList.Count - 1))
                ' For an even count, the base is the midpoint between the left edge of the first
                ' sorted shape and the right edge of the last. Left 50 and right 450 give 250.
                aBase = rct.Left + (rctLast.Right - rct.Left) / 2
                For i As Integer = 0 To pHList.Count - 1
                    Dim pSh As PowerPoint.Shape = pHList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Right < aBase Then pSh.Left -= 10
                    If rctSh.Left > aBase Then pSh.Left += 10
                Next
            Else
                Dim idx As Integer = Math.Ceiling(pHList.Count / 2) - 1
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pHList(idx))
                aBase = rct.Left + rct.Width / 2
                For i As Integer = 0 To pHList.Count - 1
                    If i = idx Then Continue For
                    Dim pSh As PowerPoint.Shape = pHList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Right < aBase Then pSh.Left -= 10
                    If rctSh.Left > aBase Then pSh.Left += 10
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Horizontal form of the vertical narrow. Each shape steps 10 points toward the base only
    ''' while that step leaves it short of the base line (even count) or of the middle shape's edges
    ''' (odd count). Repeated clicks therefore stop before shapes overlap the limit.
    ''' </summary>
    Private Sub btnNarrowH_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnNarrowH.Click
        If cShapeUtil.isSelectedShapeOver(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pHList As List(Of PowerPoint.Shape) = cShapeUtil.SortShapesH
            If pHList.Count Mod 2 = 0 Then
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pHList(0))
                Dim rctLast As RectangleF = cShapeUtil.ApparentShape(pHList(pHList.Count - 1))
                aBase = rct.Left + (rctLast.Right - rct.Left) / 2
                For i As Integer = 0 To pHList.Count - 1
                    Dim pSh As PowerPoint.Shape = pHList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Right < aBase AndAlso rctSh.Right + 10 < aBase Then pSh.Left += 10
                    If rctSh.Left > aBase AndAlso rctSh.Left - 10 > aBase Then pSh.Left -= 10
                Next
            Else
                Dim idx As Integer = Math.Ceiling(pHList.Count / 2) - 1
                Dim aBase As Single
                Dim rct As RectangleF = cShapeUtil.ApparentShape(pHList(idx))
                aBase = rct.Left + rct.Width / 2
                For i As Integer = 0 To pHList.Count - 1
                    If i = idx Then Continue For
                    Dim pSh As PowerPoint.Shape = pHList(i)
                    Dim rctSh As RectangleF = cShapeUtil.ApparentShape(pSh)
                    If rctSh.Right < aBase AndAlso rctSh.Right + 10 < rct.Left Then pSh.Left += 10
                    If rctSh.Left > aBase AndAlso rctSh.Left - 10 > rct.Right Then pSh.Left -= 10
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Arranges the selected shapes on a grid that covers the whole slide, starting at the slide
    ''' origin (0, 0). The grid uses the slide width and height from PageSetup.
    ''' </summary>
    Private Sub btnGridArrangementSlide_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnGridArrangementSlide.Click
        If Not cShapeUtil.isSelectedShapeOver(2, "") Then Exit Sub
        Dim pShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim pPrs As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim nMountWidth As Single = pPrs.PageSetup.SlideWidth
        Dim nMountHeight As Single = pPrs.PageSetup.SlideHeight
        GridArrangement(New PointF(0, 0), pShapes, nMountWidth, nMountHeight)
    End Sub

    ''' <summary>
    ''' Treats the first shape in the saved selection as the mount and arranges the rest inside its
    ''' bounds. This is why at least the count passed to isSelectedShapeOver is required.
    ''' </summary>
    Private Sub btnGridArrangementMount_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnGridArrangementMount.Click
        If Not cShapeUtil.isSelectedShapeOver(3, "") Then Exit Sub
        Dim pShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        Dim pShMount As PowerPoint.Shape = pShapes(0)
        ' The mount's Left, Top, Width and Height are used as the grid rectangle as they stand. A
        ' rotated mount would not match that rectangle, so it is refused.
        If pShMount.Rotation <> 0 Then
            MsgBox("台紙の角度は0度にして下さい。", vbExclamation, "グリッド配置")
            Exit Sub
        End If
        Dim nMountWidth As Single = pShMount.Width
        Dim nMountHeight As Single = pShMount.Height
        Dim ptOrigin As New PointF(pShMount.Left, pShMount.Top)
        Dim lstSrc As New List(Of PowerPoint.Shape)
        ' The index starts at 1 to skip the mount at index 0. Only the shapes after it are placed.
        For p As Integer = 1 To pShapes.Count - 1
            lstSrc.Add(pShapes.Item(p))
        Next
        GridArrangement(ptOrigin, lstSrc, nMountWidth, nMountHeight)
    End Sub

    ''' <summary>
    ''' Places shapes in row-major order, each one centered in its grid cell. The cells divide the
    ''' target rectangle after the margin is taken off every side. Row, column and margin values
    ''' come from the frmGridLocation dialog.
    ''' </summary>
    Private Sub GridArrangement(ptOrigin As PointF, lstShpSrc As List(Of PowerPoint.Shape), _
                                nMountWidth As Single, nMountHeight As Single)
        Dim	f As New frmGridLocation
        Dim nShapes As Integer = lstShpSrc.Count
        f.nShapeNumbers = nShapes
        ' Suggests a near-square grid. The column count is the ceiling of the square root of the
        ' count, and the row count drops by one when one fewer row still fits all shapes. For 5
        ' shapes that gives 3 columns and, since 3*2 >= 5, 2 rows. For 7 shapes it gives 3 columns
        ' and 3 rows.
        Dim	nCol As Integer = Math.Ceiling(Math.Sqrt(nShapes))
        f.nudCol.Value = nCol
        If nCol * (nCol - 1) >= nShapes Then nCol = nCol - 1
        f.nudRow.Value = nCol
        ' A cancelled dialog disposes the form and leaves every shape untouched. On OK the values
        ' are read out before the form is disposed.
        If f.ShowDialog <> System.Windows.Forms.DialogResult.OK Then f.Dispose() : Exit Sub
        Dim nRow As Integer = f.nudRow.Value
        nCol = f.nudCol.Value
        Dim	nMargin As Single = f.nudMargin.Value
        Dim ptMainOrg As PointF = New PointF(ptOrigin.X + nMargin, ptOrigin.Y + nMargin)
        f.Dispose()

        '	nMountHeight　：最大高さ
        '	nMountWidth　：最大幅
        Dim nHeight As Single = nMountHeight - nMargin * 2
        Dim	nWidth As Single = nMountWidth - nMargin * 2
        Dim nLeft As Single
        Dim nTop As Single
        Dim nIndex As Integer
        For i As Integer = 1 To nRow
            For	j As Integer = 1 To nCol
                ' Shape index is counted from 1 in row-major order. In a 3-column grid, row 2,
                ' column 1 is shape 4. When the shapes run out, the rest of the row is skipped and
                ' later rows place nothing. If rows times columns is less than the count, the
                ' extra shapes are not moved.
                nIndex = (i - 1) * nCol + j
                If nIndex > lstShpSrc.Count Then Exit For
                Dim pSh As PowerPoint.Shape = lstShpSrc(nIndex - 1)
                ' The cell width is nWidth / nCol, and the shape's left edge is half its width
                ' before the cell center. With a mount width of 720 and a margin of 10, nWidth is
                ' 700. Three columns then make cells of 233.33, so a 100-wide shape in column 2
                ' gets Left = 10 + 233.33 + 116.67 - 50 = 310.
                nLeft = ptMainOrg.X + (j - 1) * (nWidth / nCol) + (nWidth / nCol) / 2 - pSh.Width / 2
                nTop = ptMainOrg.Y + (i - 1) * (nHeight / nRow) + (nHeight / nRow) / 2 - pSh.Height / 2
                pSh.Left = nLeft
                pSh.Top = nTop
            Next
        Next
    End Sub

    ''' <summary>
    ''' Each click adds a new "図形接続" task pane hosting a fresh ucShapeJoin and shows it. Panes
    ''' opened earlier are not reused or closed here.
    ''' </summary>
    Private Sub btnJoinShape_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnJoinShape.Click
        Dim uc As New ucShapeJoin
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "図形接続")
        pPan.Visible = True
    End Sub

    ''' <summary>
    ''' Brings the second selected shape to the front and scales it to the first shape's width plus
    ''' 0.002, keeping its proportions. It then centers the second shape on the first shape's
    ''' center.
    ''' </summary>
    Private Sub btnCenterLocate_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnCenterLocate.Click
        If cShapeUtil.isSelectedShapeOnly(2, "") Then
            Dim pSl As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            If pSl.Type >= PowerPoint.PpSelectionType.ppSelectionShapes Then
                Dim pSh1 As PowerPoint.Shape = pSl.ShapeRange(1)
                Dim pSh2 As PowerPoint.Shape = pSl.ShapeRange(2)
                pSh2.ZOrder(Microsoft.Office.Core.MsoZOrderCmd.msoBringToFront)
                ' The height is scaled before the width is written, because the ratio needs the
                ' old width. A 50 x 20 shape sized to a 100-wide target gets a height of 20 *
                ' 100.002 / 50, about 40.0008, and then a width of 100.002.
                pSh2.Height = pSh2.Height * (pSh1.Width + 0.002) / pSh2.Width
                pSh2.Width = (pSh1.Width + 0.002)
                Dim nx As Single = pSh1.Left + pSh1.Width / 2
                Dim ny As Single = pSh1.Top + pSh1.Height / 2
                pSh2.Left = nx - pSh2.Width / 2
                pSh2.Top = ny - pSh2.Height / 2
                pSl = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' When exactly the expected pair is selected, passes the first and second selected shapes to
    ''' cShapeUtil.LocateShapeCenter. Two ribbon buttons share this handler.
    ''' </summary>
    Private Sub btnAdjustCenter_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAdjustCenter.Click, btnAdjustCenter2.Click
        If cShapeUtil.isSelectedShapeOnly(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pSh1 As PowerPoint.Shape = pSel.ShapeRange(1)
            Dim pSh2 As PowerPoint.Shape = pSel.ShapeRange(2)
            cShapeUtil.LocateShapeCenter(pSh1, pSh2)
        End If
    End Sub

    ''' <summary>
    ''' Moves every other selected shape vertically so that its apparent rectangle is centered on
    ''' the first shape's apparent top-to-bottom span.
    ''' </summary>
    Private Sub btnShapesCenterH_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnShapesCenterH.Click
        Dim pList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection()
        Dim rct As RectangleF = cShapeUtil.ApparentShape(pList(0))
        Dim rct1 As RectangleF
        Dim incY As Single
        For i As Integer = 1 To pList.Count - 1
            Dim pSh1 As PowerPoint.Shape = pList(i)
            rct1 = cShapeUtil.ApparentShape(pSh1)
            ' incY is the gap between the shape's Top property and its apparent top, so the move
            ' is written in Top terms. With a reference top of 100 and height of 50, a shape 20
            ' high whose Top is 200 and apparent top is 210 gets Top = 100 + 15 - 10 = 105. Its
            ' apparent center then lands at 125.
            incY = pSh1.Top - rct1.Top
            pSh1.Top = rct.Top + (rct.Height - rct1.Height) / 2 + incY
        Next
    End Sub

    ''' <summary>
    ''' Horizontal counterpart. Each shape after the first gets a Left that puts its apparent
    ''' rectangle's center on the first shape's apparent center, corrected by incX, the gap between
    ''' Left and the apparent left.
    ''' </summary>
    Private Sub btnShapesCenterV_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnShapesCenterV.Click
        Dim pList As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection()
        Dim rct As RectangleF = cShapeUtil.ApparentShape(pList(0))
        Dim rct1 As RectangleF
        For i As Integer = 1 To pList.Count - 1
            Dim pSh1 As PowerPoint.Shape = pList(i)
            rct1 = cShapeUtil.ApparentShape(pSh1)
            Dim incX As Single = pSh1.Left - rct1.Left
            pSh1.Left = rct.Left + (rct.Width - rct1.Width) / 2 + incX
        Next
    End Sub
    ''' <summary>
    ''' Each click adds and shows a new "移動" task pane hosting a fresh ucShapeMove.
    ''' </summary>
    Private Sub btnShapesMove_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnShapesMove.Click
        Dim uc As New ucShapeMove
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "移動")
        pPan.Visible = True
    End Sub
    ''' <summary>
    ''' Each click adds and shows a new "連続コピー" task pane hosting a fresh ucCopyLocate.
    ''' </summary>
    Private Sub btnCopyLocate_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnCopyLocate.Click
        Dim uc As New ucCopyLocate
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "連続コピー")
        pPan.Visible = True
    End Sub

    ''' <summary>
    ''' Duplicates the second shape and offsets the copy from it by the same step that separates the
    ''' second shape from the first. A first shape at Left 100 and a second at Left 150 put the copy
    ''' at Left 200, and Top works the same way.
    ''' </summary>
    Private Sub btnCopyDistance_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnCopyDistance.Click
        If cShapeUtil.isSelectedShapeOnly(2, "") Then
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim pSh1 As PowerPoint.Shape = pSel.ShapeRange(1)
            Dim pSh2 As PowerPoint.Shape = pSel.ShapeRange(2)
            Dim pt1 As New PointF(pSh1.Left + pSh1.Left / 2, pSh1.Top + pSh1.Height / 2)
            Dim pt2 As New PointF(pSh2.Left + pSh2.Left / 2, pSh2.Top + pSh2.Height / 2)
            Dim pShCopy As PowerPoint.Shape = pSh2.Duplicate()(1)
            pShCopy.Left = pSh2.Left + pSh2.Left - pSh1.Left
            pShCopy.Top = pSh2.Top + pSh2.Top - pSh1.Top
            ' Selecting the second original with msoTrue replaces the selection. Selecting the
            ' copy with msoFalse adds it, so the two are left selected together.
            pSh2.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            pShCopy.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        End If
    End Sub

    ''' <summary>
    ''' Each click adds and shows a new "色検索" task pane hosting a fresh ucColorFind.
    ''' </summary>
    Private Sub btnColorFind_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnColorFind.Click
        Dim uc As New ucColorFind
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "色検索")
        pPan.Visible = True
    End Sub

    ''' <summary>
    ''' Each click adds and shows a new "塗りつぶし" task pane hosting a fresh ucColorPaint.
    ''' </summary>
    Private Sub btnColorPaint_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnColorPaint.Click
        Dim uc As New ucColorPaint
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "塗りつぶし")
        pPan.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a settings object from m_sSysSettingsFile on every click. It passes that object and
    ''' the m_bProduct flag to a new ucAutoShape, then shows it in a 230-wide "図形管理" pane. Two
    ''' buttons share this handler.
    ''' </summary>
    Private Sub btnAutoShape_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAutoShape.Click, btnAutoShape2.Click
        Dim pSysSettings As New evnobex.evnobexSettings(m_sSysSettingsFile)
        Dim uc As New ucAutoShape
        uc.bProduct = m_bProduct
        uc.pSysSettings = pSysSettings
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "図形管理")
        pPan.Width = 230
        pPan.Visible = True

    End Sub

    ''' <summary>
    ''' Same pane as the handler above, titled "図形", except that bProduct is always set to False
    ''' whatever m_bProduct holds.
    ''' </summary>
    Private Sub btnAutoShapeReadOnly_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAutoShapeReadOnly.Click
        Dim pSysSettings As New evnobex.evnobexSettings(m_sSysSettingsFile)
        Dim uc As New ucAutoShape
        uc.bProduct = False
        uc.pSysSettings = pSysSettings
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "図形")
        pPan.Width = 230
        pPan.Visible = True

    End Sub

    ''' <summary>
    ''' Runs cShapeUtil.AngleZero on each saved selected shape and skips lines. Each shape's fill
    ''' color and transparency are read before the call and written onto the shape that AngleZero
    ''' returns.
    ''' </summary>
    Private Sub btn0degree_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btn0degree.Click
        If cShapeUtil.isSelectedShapeOver(1, "") Then
            Dim pSld = cShapeUtil.ActiveSlide()
            Dim pSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim lstShape As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection()
            Dim pShX As PowerPoint.Shape
            Dim nColor As Integer
            Dim nTransparency As Single
            For Each pShape As PowerPoint.Shape In lstShape
                pShX = pShape
                If cShapeUtil.isLine(pShX) Then Continue For
                nColor = pShX.Fill.ForeColor.RGB
                nTransparency = pShX.Fill.Transparency
                ' pShX is replaced by the shape AngleZero returns, so the saved fill values go
                ' onto that returned shape rather than onto the object passed in.
                pShX = cShapeUtil.AngleZero(pShX)
                pShX.Fill.ForeColor.RGB = nColor
                pShX.Fill.Transparency = nTransparency
            Next

        End If
    End Sub

    ''' <summary>
    ''' Each click adds and shows a new "図形枠" task pane hosting a fresh ucShapeLine.
    ''' </summary>
    Private Sub btnShapeLine_Click(ByVal sender As System.Object, ByVal e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnShapeLine.Click
        Dim uc As New ucShapeLine
        Dim pPan As Microsoft.Office.Tools.CustomTaskPane = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "図形枠")
        pPan.Visible = True
    End Sub

#End Region

End Class
