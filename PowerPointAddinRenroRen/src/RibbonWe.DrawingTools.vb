' Handles the ribbon buttons of the RibbonWe class, each wired to a private Sub by its Handles
' clause. Most buttons create a new user control, add it to Globals.ThisAddIn.CustomTaskPanes
' under a Japanese title and show it. The others act on the active window's selection through
' helpers such as isSelectedShapeOver, isSelectedShapeOnly and SaveSelection. Image filters copy a
' shape to the clipboard, then open a modal form that gets file paths under m_sDataPath. The
' trace-paper and graph-paper buttons only prepare and copy the slide and start tmrClipboardCopy;
' its Tick handler then turns the copied image into the slide background and deletes the shapes.
Imports System.Drawing
Imports System.Windows.Forms
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports evnobex
Imports PowerPointAddinRenroRen.cShapeUtil

Partial Public Class RibbonWe
    Inherits Microsoft.Office.Tools.Ribbon.RibbonBase

    '================================================================
    '# 各処理/Callback関数を定義します


#Region "パス編集"

#Region "パス編集"

    ''' <summary>
    ''' Splits each selected shape with shapeDivideHalfUpper and then selects the results in place
    ''' of the originals. The body runs only when isSelectedShapeOver(1, "") returns True.
    ''' </summary>
    Private Sub btnDivideHalfUpper_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDivideHalfUpper.Click
        Dim lng As Integer
        If isSelectedShapeOver(1, "") Then
            Dim shpR As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

            Dim shps As List(Of PowerPoint.Shape) = SaveSelection()
            Dim shp As PowerPoint.Shape
            Dim shpDevideL As PowerPoint.Shape
            Dim shpResult As New List(Of PowerPoint.Shape)
            ' The Then branch is empty, so line shapes are skipped and add nothing to shpResult;
            ' every other shape adds exactly one result.
            For lng = 0 To shps.Count - 1
                shp = shps(lng)
                If isLine(shp) Then
                Else
                    shpDevideL = shapeDivideHalfUpper(shp)
                    shpResult.Add(shpDevideL)
                End If
            Next
            ' The selection becomes the shapes returned by the divide helper, so the user can act
            ' on the new halves at once.
            SelectAllShapes(shpResult)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the upper-half handler, but each non-line shape goes through
    ''' shapeDivideHalfLower.
    ''' </summary>
    Private Sub btnDivideHalfLower_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDivideHalfLower.Click
        Dim lng As Integer

        If isSelectedShapeOver(1, "") Then
            Dim shpR As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection


            Dim shps As List(Of PowerPoint.Shape) = SaveSelection()
            Dim shp As PowerPoint.Shape
            Dim shpDevideL As PowerPoint.Shape
            Dim shpResult As New List(Of PowerPoint.Shape)


            For lng = 0 To shps.Count - 1
                shp = shps(lng)
                If isLine(shp) Then
                Else
                    shpDevideL = shapeDivideHalfLower(shp)
                    shpResult.Add(shpDevideL)

                End If
            Next
            SelectAllShapes(shpResult)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the upper-half handler, but each non-line shape goes through
    ''' shapeDivideHalfLeft.
    ''' </summary>
    Private Sub btnDivideHalfLeft_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDivideHalfLeft.Click
        Dim lng As Integer
        If isSelectedShapeOver(1, "") Then
            Dim shpR As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection


            Dim shps As List(Of PowerPoint.Shape) = SaveSelection()
            Dim shp As PowerPoint.Shape
            Dim shpDevideL As PowerPoint.Shape

            Dim shpResult As New List(Of PowerPoint.Shape)


            For lng = 0 To shps.Count - 1
                shp = shps(lng)
                If isLine(shp) Then
                Else
                    shpDevideL = shapeDivideHalfLeft(shp)
                    shpResult.Add(shpDevideL)
                End If
            Next
            SelectAllShapes(shpResult)
        End If
    End Sub

    ''' <summary>
    ''' Despite the V in its name, this Sub handles btnDivideHalfRight and calls
    ''' shapeDivideHalfRight, following the same skip-lines-then-select flow as the other divide
    ''' handlers.
    ''' </summary>
    Private Sub btnDivideHalfV_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDivideHalfRight.Click
        Dim lng As Integer

        If isSelectedShapeOver(1, "") Then
            Dim shpR As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection


            Dim shps As List(Of PowerPoint.Shape) = SaveSelection()
            Dim shp As PowerPoint.Shape
            Dim shpDevideL As PowerPoint.Shape

            Dim shpResult As New List(Of PowerPoint.Shape)


            For lng = 0 To shps.Count - 1
                shp = shps(lng)
                If isLine(shp) Then
                Else
                    shpDevideL = shapeDivideHalfRight(shp)
                    shpResult.Add(shpDevideL)
                End If
            Next
            SelectAllShapes(shpResult)
        End If
    End Sub

    ''' <summary>
    ''' リージョン追加
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnRegion_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) _
             Handles btnRegion.Click, btnRegion2.Click
        ' Works on the first shape of the selection and only when isSelectedShapeOnly(1, "")
        ' returns True. Line shapes are rejected with a message before RegionAdd is called.
        If isSelectedShapeOnly(1, "") Then
            Dim target As PowerPoint.Shape
            target = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If isLine(target) Then
                MsgBox("線は指定できません。", MsgBoxStyle.Exclamation, "リージョン")
                Exit Sub
            End If

            Dim shp As PowerPoint.Shape = RegionAdd(target)
            ' The shape returned by RegionAdd is brought to the front and selected, so it sits
            ' above the source shape and is ready for the next edit.
            shp.ZOrder(Core.MsoZOrderCmd.msoBringToFront)
            shp.Select(Core.MsoTriState.msoTrue)
        End If
    End Sub

    ''' <summary>
    ''' Every click creates a fresh ucRegionResize and adds a new pane; this handler does not remove
    ''' or reuse panes opened by earlier clicks. Both btnResizeByPoint and btnResizeByPoint2 lead
    ''' here.
    ''' </summary>
    Private Sub btnResizeByPoint_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnResizeByPoint.Click, btnResizeByPoint2.Click
        Dim uc As New ucRegionResize()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "リージョン調整")
        UserPaneNext.Visible = True


    End Sub

    ''' <summary>
    ''' 幅高さ同一
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSameWH_W_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSameWH_W.Click
        ' Makes the single selected shape square by copying its width into its height, for example
        ' 120 x 80 becomes 120 x 120. Line shapes are refused with a message.
        If isSelectedShapeOnly(1, "") Then
            Dim target As PowerPoint.Shape
            target = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If isLine(target) Then
                MsgBox("線は縦横同一にできません。", MsgBoxStyle.Exclamation, "縦横同一")
                Exit Sub
            End If
            target.Height = target.Width
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the width variant: the height is copied into the width, so 120 x 80 becomes 80 x
    ''' 80.
    ''' </summary>
    Private Sub btnSameWH_H_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSameWH_H.Click
        If isSelectedShapeOnly(1, "") Then
            Dim target As PowerPoint.Shape
            target = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
            If isLine(target) Then
                MsgBox("線は縦横同一にできません。", MsgBoxStyle.Exclamation, "縦横同一")
                Exit Sub
            End If
            target.Width = target.Height
        End If
    End Sub


    ''' <summary>
    ''' リサイズ
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnResize_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnResize.Click

        ' Opens the resize pane. As with the other pane buttons, a new control and a new pane are
        ' made on each click.
        Dim uc As New ucResize()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "リサイズ")
        UserPaneNext.Visible = True


    End Sub

#End Region

#Region "作図"
    ''' <summary>
    ''' The drawing buttons from here on share one pattern: build the matching user control, add it
    ''' as a custom task pane with a title and make it visible. Any shape work happens inside the
    ''' control, not in this class.
    ''' </summary>
    Private Sub btnTriangleIsosceles_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnTriangleIsosceles.Click
        Dim uc As New ucTriangleIsosceles()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "二等辺三角形")
        UserPaneNext.Visible = True


    End Sub

    Private Sub btnTriangleRight_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnTriangleRight.Click
        Dim uc As New ucTriangleRight()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "直角三角形")
        UserPaneNext.Visible = True

    End Sub

    ''' <summary>
    ''' Opens the equal-division pane; what gets divided is decided inside ucDevideRectangle.
    ''' </summary>
    Private Sub btnDevideRectangle_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDevideRectangle.Click

        Dim uc As New ucDevideRectangle()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "等分割")
        UserPaneNext.Visible = True
    End Sub

    Private Sub btnSliceByRadial_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSliceByRadial.Click
        Dim uc As New ucSliceAtRadial()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "放射分割")
        UserPaneNext.Visible = True

    End Sub

    Private Sub btnConcentric_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnConcentric.Click
        Dim uc As New ucConcentric()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "同心図形")
        UserPaneNext.Visible = True
    End Sub

    Private Sub btnArc_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnArc.Click
        Dim uc As New ucArc()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "円弧変更")
        UserPaneNext.Visible = True
    End Sub

    Private Sub btnSpiral_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSpiral.Click
        Dim uc As New ucSpiral()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "螺旋")
        UserPaneNext.Visible = True
    End Sub


    ''' <summary>
    ''' The control type is spelled uckaleidoscope in lowercase; keep that spelling when changing
    ''' this line.
    ''' </summary>
    Private Sub btnKaleidoscope_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnKaleidoscope.Click
        Dim uc As New uckaleidoscope()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "万華鏡")
        UserPaneNext.Visible = True
    End Sub


    Private Sub btnCurve_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnCurve.Click
        Dim uc As New ucPointCurve()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "曲線")
        UserPaneNext.Visible = True

    End Sub

    Private Sub btnFreeForm_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnFreeForm.Click
        Dim uc As New ucPointFreeForm()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "フリーフォーム")
        UserPaneNext.Visible = True

    End Sub

#End Region

#Region "特殊作図"
    ''' <summary>
    ''' Opens the outlined-text pane, the only button in the special-drawing region.
    ''' </summary>
    Private Sub btnDecoMoji_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnDecoMoji.Click
        Dim uc As New ucDecoMoji()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "袋文字")
        UserPaneNext.Visible = True


    End Sub
#End Region


#End Region

#Region "整列"

    ''' <summary>
    ''' Needs at least three selected shapes. SortShapesV supplies the order. The gap between the
    ''' tops of the first two sets the step, and each later shape is placed one step below the one
    ''' before it. Example: tops 10, 40, 100, 130 give dist 30, so index 2 moves to 70 and index 3
    ''' to 100.
    ''' </summary>
    Private Sub btnAlignmentTop_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignmentTop.Click
        If isSelectedShapeOver(3, "") Then
            Dim shpR As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            Dim lists As List(Of PowerPoint.Shape) = SortShapesV()
            Dim dist As Single = lists(1).Top - lists(0).Top
            Dim lng As Integer
            For lng = 2 To lists.Count - 1
                ' Only shapes whose Rotation Mod 180 is 0 (0 or 180 degrees) are moved; a shape at
                ' 90 degrees keeps its Top. The next shape is still measured from that unmoved
                ' Top.
                If lists(lng).Rotation Mod 180 = 0 Then
                    ' lists(lng - 1).Top has already been updated on the previous pass, so the
                    ' spacing chains down the list.
                    lists(lng).Top = lists(lng - 1).Top + dist
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same three-shape minimum and ordering as the top variant. dist runs from the first shape's
    ''' top to the second shape's bottom, and each later shape's bottom is placed dist below the
    ''' previous shape's top.
    ''' </summary>
    Private Sub btnAlignmentBottom_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAlignmentBottom.Click
        If isSelectedShapeOver(3, "") Then
            Dim lists As List(Of PowerPoint.Shape) = SortShapesV()
            Dim dist As Single = lists(1).Top + lists(1).Height - lists(0).Top
            Dim lng As Integer
            For lng = 2 To lists.Count - 1
                If lists(lng).Rotation Mod 180 = 0 Then
                    ' Worked example: shape 0 top 10; shape 1 top 40, height 20, so dist is 50.
                    ' Shape 2 with height 30 gets top 40 + 50 - 30 = 60, which puts its bottom at
                    ' 90.
                    lists(lng).Top = lists(lng - 1).Top + dist - lists(lng).Height
                End If
            Next

        End If
    End Sub

#End Region

#Region "特殊変形"
    ''' <summary>
    ''' Opens the faded-text pane with the pane's default width.
    ''' </summary>
    Private Sub btnFaintCharacter_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnFaintCharacter.Click
        Dim uc As New ucFaintCharacter()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "かすれ文字")
        UserPaneNext.Visible = True

    End Sub

    Private Sub btnBugEatenMoji_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnBugEatenMoji.Click
        Dim uc As New ucBugEatenMoji()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "虫食い文字")
        ' The width is set before Visible, so the pane first appears at 250.
        UserPaneNext.Width = 250
        UserPaneNext.Visible = True

    End Sub


#End Region

#Region "挿入"
    ''' <summary>
    ''' Opens the calendar pane at width 250.
    ''' </summary>
    Private Sub btnCalendar_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnCalendar.Click
        Dim uc As New ucCalendar()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "カレンダー作成")
        UserPaneNext.Width = 250
        UserPaneNext.Visible = True
    End Sub


    ''' <summary>
    ''' Opens the hole-pattern pane at width 260, slightly wider than the other insert panes.
    ''' </summary>
    Private Sub btnSandPattern_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnSandPattern.Click
        Dim uc As New ucSandPattern()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "穴あけパターン作成")
        UserPaneNext.Width = 260
        UserPaneNext.Visible = True
    End Sub


    Private Sub btnMaterialPattern_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnMaterialPattern.Click
        Dim uc As New ucMaterialPattern()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "素材パターン作成")
        UserPaneNext.Width = 250
        UserPaneNext.Visible = True
    End Sub

#End Region

#Region "アニメGIF"
    ''' <summary>
    ''' Both GIF buttons share GifAnimation, so the pane set-up lives in one place.
    ''' </summary>
    Private Sub btnGifAnimation_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnGifAnimation.Click
        GifAnimation()
    End Sub
    Private Sub btnGifAnimation2_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnGifAnimationFree.Click
        GifAnimation()
    End Sub
    ''' <summary>
    ''' Adds a new ucGifAnimation pane at width 250 and shows it.
    ''' </summary>
    Private Sub GifAnimation()

        Dim uc As New ucGifAnimation()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "アニメGIF作成")
        UserPaneNext.Width = 250
        UserPaneNext.Visible = True
    End Sub
#End Region

#Region "画像処理"

    Private Sub btnImgFilterBinaryColor_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImgFilterBinaryColor.Click
        ImgFilterBinaryColor()
    End Sub
    ''' <summary>
    ''' Prepares the clipboard and an optional template bitmap, then opens the binary-colour filter
    ''' form modally. The clipboard is cleared first, so if nothing is copied the form sees an empty
    ''' clipboard rather than stale data.
    ''' </summary>
    Private Sub ImgFilterBinaryColor()
        Clipboard.Clear()
        Dim shapeCount As Integer = 0
        Dim bmp As Bitmap = Nothing
        Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Nothing
        ' If the window has no shape selection, reading ShapeRange throws; the empty Catch leaves
        ' shapeCount at 0 so that nothing is copied and the form still opens.
        Try
            objRange = Globals.ThisAddIn.Application.ActiveWindow.Selection
            shapeCount = objRange.ShapeRange.Count
        Catch ex As Exception
        End Try

        Select Case shapeCount
            Case 1
                objRange.ShapeRange(1).Copy()
            ' With two or more shapes, the second shape is copied first and read as the template,
            ' and then the first shape is copied. This order leaves the first shape on the
            ' clipboard for the form.
            Case Is > 1
                If objRange.ShapeRange(2).Type = Microsoft.Office.Core.MsoShapeType.msoPicture OrElse
                 objRange.ShapeRange(2).Type = Microsoft.Office.Core.MsoShapeType.msoGroup Then
                    objRange.ShapeRange(2).Copy()
                    ' Clipboard.GetImage returns Nothing when no image is present, so bmp stays
                    ' Nothing and the form gets no template.
                    bmp = CType(Clipboard.GetImage, System.Drawing.Bitmap)
                End If
                objRange.ShapeRange(1).Copy()
        End Select

        ' The form gets the product flag, the template, and fixed file names under m_sDataPath for
        ' its profile, temporary and quick images; other filters use the same imgBinary.png path.
        Dim frmIfBinC As frmImageFilterBinary = New frmImageFilterBinary With {
            .bProduct = m_bProduct,
            .imgTemplate = bmp,
            .sProfileXmlFile = m_sDataPath & "\profile.xml",
            .sTempFile = m_sDataPath & "\imgBinary.png",
            .sQuickFile = m_sDataPath & "\QuickFile.png"
        }
        frmIfBinC.ShowDialog()
        frmIfBinC.Dispose()
    End Sub
#End Region

#Region "カメラ"

#Region "テンプレートトリミング"
    ''' <summary>
    ''' Needs exactly two selected shapes. The first is the image to trim and the second the
    ''' template. Both are read as bitmaps by copying each to the clipboard in turn.
    ''' </summary>
    Private Sub btnTrimingTool_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnTrimingTool.Click
        Dim bmp0 As Bitmap, bmp02 As Bitmap
        If isSelectedShapeOnly(2, "") Then
            Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

            'ステップバイステップでトリミングする
            objRange.ShapeRange(1).Copy()
            bmp0 = CType(Clipboard.GetImage, System.Drawing.Bitmap)
            objRange.ShapeRange(2).Copy()
            bmp02 = CType(Clipboard.GetImage, System.Drawing.Bitmap)


            Dim bmpBgW As Bitmap, bmpBgB As Bitmap, ptBpW As BitmapPlus, ptBpB As BitmapPlus

            'テンプレートに背景白を追加します
            Dim rct As Rectangle = New Rectangle(0, 0, bmp0.Width, bmp0.Height)
            bmpBgW = New Bitmap(rct.Width, rct.Height)
            Dim graph As Graphics = Graphics.FromImage(bmpBgW)
            graph.FillRectangle(Brushes.White, rct)
            graph.DrawImage(bmp02, 0, 0, rct.Width, rct.Height)
            graph.Dispose()
            ptBpW = New BitmapPlus(bmpBgW)
            bmp02.Dispose()

            'テンプレートに背景白を追加します
            bmpBgB = New Bitmap(rct.Width, rct.Height)
            graph = Graphics.FromImage(bmpBgB)
            graph.FillRectangle(Brushes.White, rct)
            graph.DrawImage(bmp0, 0, 0, bmpBgB.Width, bmpBgB.Height)
            graph.Dispose()
            bmp0.Dispose()
            ptBpB = New BitmapPlus(bmpBgB)

            ' BeginAccess and EndAccess bracket every GetPixel and SetPixel call on the BitmapPlus
            ' wrappers; keep all pixel access between them.
            ptBpW.BeginAccess()
            ptBpB.BeginAccess()
            Dim x As Integer, y As Integer, col As Color
            For y = 0 To bmpBgW.Height - 1
                For x = 0 To bmpBgW.Width - 1

                    col = ptBpW.GetPixel(x, y)

                    ' The test uses OrElse, so a pixel matches when any one channel is 255. For
                    ' example, (255, 0, 0) also whites out the image pixel at that spot, as pure
                    ' white does.
                    If col.R = Color.White.R OrElse
                        col.G = Color.White.G OrElse
                        col.B = Color.White.B Then
                        '背景に重なっていたら背景色に置き換える
                        ptBpB.SetPixel(x, y, Color.White)
                    End If

                Next x
            Next y
            ptBpB.EndAccess()
            ptBpW.EndAccess()
            bmpBgW.Dispose()
            ' MakeTransparent turns every white pixel transparent, including white that was
            ' already in the first image, not only pixels cleared by the template.
            bmpBgB.MakeTransparent(Color.White)
            Dim sFile As String = CStr(m_sDataPath & "\imgBinary.png")
            ' InsertToSlide gets the bitmap, True, White and the shared imgBinary.png path under
            ' m_sDataPath.
            InsertToSlide(bmpBgB, True, Color.White, sFile)

            bmpBgB.Dispose()
            MsgBox("テンプレートトリミング完了", MsgBoxStyle.Information, "テンプレートトリミング")

        End If
    End Sub
#End Region

#Region "ルックアップカラー"
    ''' <summary>
    ''' Copies the first selected shape, if any, and opens the similar-colour form. Errors from a
    ''' missing shape range are swallowed, so the form opens even with nothing copied.
    ''' </summary>
    Private Sub btnImgFilterSimilarColor_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImgFilterSimilarColor.Click
        Clipboard.Clear()

        Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Try
            If objRange.ShapeRange.Count > 0 Then
                objRange.ShapeRange(1).Copy()
            End If
        Catch ex As Exception
            '何もしない
        End Try
        Dim ifSC As frmImageFilterSimilarColor
        ' This form reads profilePIcture.xml, a different profile file from the one the binary
        ' filter uses, and shares its temporary and quick paths.
        ifSC = New frmImageFilterSimilarColor With {
            .sTempFile = m_sDataPath & "\imgBinary.png",
            .sProfileXmlFile = m_sDataPath & "\profilePIcture.xml",
            .sQuickFile = m_sDataPath & "\QuickFile.png"
        }
        ifSC.ShowDialog()
        ifSC.Dispose()
    End Sub

#End Region

#Region "モザイク"

    ''' <summary>
    ''' Both mosaic buttons land here. Only the first selected shape is copied, and the form picks
    ''' it up from the clipboard.
    ''' </summary>
    Private Sub btnMosaic_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImgFilterMosaic.Click, btnMosaicFree.Click
        If isSelectedShapeOver(1, "") Then
            Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            objRange.ShapeRange(1).Copy()

            Dim ifMo As frmImageFilterMosaic
            ifMo = New frmImageFilterMosaic With {
                .sTempFile = m_sDataPath & "\imgBinary.png"
            }
            ifMo.ShowDialog()
            ifMo.Dispose()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Same copy-then-open flow as the mosaic handler, using frmIamgeFilter0degree.
    ''' </summary>
    Private Sub btnImgFilter0degree_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImgFilter0degree.Click
        If isSelectedShapeOver(1, "") Then
            Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            objRange.ShapeRange(1).Copy()

            Dim ifMo As frmIamgeFilter0degree
            ifMo = New frmIamgeFilter0degree With {
                .sTempFile = m_sDataPath & "\imgBinary.png"
            }
            ifMo.ShowDialog()
            ifMo.Dispose()
        End If
    End Sub

    Private Sub btnImgFilterCartoon_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImgFilterCartoon.Click
        If isSelectedShapeOver(1, "") Then
            ' This variant clears the clipboard before copying, unlike the mosaic and 0-degree
            ' handlers.
            Clipboard.Clear()
            Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
            objRange.ShapeRange(1).Copy()

            Dim ifMo As frmCartoon
            ifMo = New frmCartoon With {
                .sTempFile = m_sDataPath & "\imgBinary.png"
            }
            ifMo.ShowDialog()
            ifMo.Dispose()
        End If
    End Sub

#End Region
#Region "方眼紙/トレーシングペーパー"
    ''' <summary>
    ''' Puts a white, borderless rectangle the size of the slide behind everything, selects all
    ''' shapes and copies them. The 500 ms timer then finishes the job in tmrClipboardCopy_Tick.
    ''' </summary>
    Private Sub btnTracePaper_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnTracePaper.Click
        Dim pre As Microsoft.Office.Interop.PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim shpBk As Microsoft.Office.Interop.PowerPoint.Shape

        shpBk = ActiveSlide.Shapes.AddShape(
            Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle,
            0, 0,
            pre.PageSetup.SlideWidth, pre.PageSetup.SlideHeight)
        shpBk.Fill.ForeColor.RGB = RGB(255, 255, 255)
        shpBk.Line.Visible = MsoTriState.msoFalse
        ' Sending the rectangle to the back keeps existing shapes visible over a white ground in
        ' the copied image.
        shpBk.ZOrder(MsoZOrderCmd.msoSendToBack)

        objRange.SlideRange.Shapes.SelectAll()

        objRange.Copy()
        tmrClipboardCopy.Interval = 500
        tmrClipboardCopy.Start()

    End Sub
    ''' <summary>
    ''' Refuses to run if the slide already holds any shape; otherwise it draws the grid, selects
    ''' and copies it, and hands off to the same timer as the trace-paper button.
    ''' </summary>
    Private Sub btnGraphPaper_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnGraphPaper.Click
        Dim objRange As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        If objRange.SlideRange.Shapes.Count > 0 Then
            MsgBox("図形があるため方眼紙にできません。", MsgBoxStyle.Exclamation, "方眼紙")
            Exit Sub
        End If

        Dim sld As PowerPoint.Slide = ActiveSlide()

        AddGraphPaper(sld)

        objRange.SlideRange.Shapes.SelectAll()

        objRange.Copy()
        tmrClipboardCopy.Interval = 500
        tmrClipboardCopy.Start()

    End Sub

    ''' <summary>
    ''' Shared second stage of the trace-paper and graph-paper buttons. It stops the timer first, so
    ''' it runs once per Start. It then turns the clipboard image into the slide background and
    ''' deletes the shapes that were selected.
    ''' </summary>
    Private Sub tmrClipboardCopy_Tick(sender As Object, e As EventArgs) Handles tmrClipboardCopy.Tick

        '｛workaround｝タイマーによるクリップボードコピー完了まで待ち
        tmrClipboardCopy.Stop()
        Dim sld As PowerPoint.Slide = ActiveSlide()
        ' The shapes are captured before the background changes; these are the shapes selected by
        ' the first stage, and they are deleted at the end.
        Dim shps As List(Of PowerPoint.Shape) = SaveSelection()

        Dim pic As Image = Clipboard.GetImage()
        Dim path As String = System.IO.Path.GetTempPath & "gp.png"

        Try
            ' If the clipboard holds no image, pic is Nothing and Save throws. The Catch shows the
            ' message and exits before any shape is deleted, so the slide keeps its shapes.
            pic.Save(path, System.Drawing.Imaging.ImageFormat.Png)
            ' FollowMasterBackground must be off, or the slide keeps showing the master background
            ' instead of the picture.
            sld.FollowMasterBackground = MsoTriState.msoFalse
            sld.Background.Fill.UserPicture(path)
            ' The temporary PNG is needed only while UserPicture reads it and is removed right
            ' after.
            System.IO.File.Delete(path)
        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Sub
        End Try

        Dim lng As Integer
        ' Deletes every saved shape, walking the list from its end to its start, so only the new
        ' background picture remains.
        For lng = shps.Count - 1 To 0 Step -1
            shps(lng).Delete()
        Next

    End Sub

    Private Sub AddGraphPaper(sld As PowerPoint.Slide)
        Dim pre As Microsoft.Office.Interop.PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation

        Dim shpBk As Microsoft.Office.Interop.PowerPoint.Shape
        shpBk = sld.Shapes.AddShape(
            Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle,
            0, 0,
            pre.PageSetup.SlideWidth, pre.PageSetup.SlideHeight)
        shpBk.Fill.ForeColor.RGB = RGB(255, 255, 255)
        shpBk.Line.Visible = MsoTriState.msoFalse
        Dim ln As Microsoft.Office.Interop.PowerPoint.Shape

        Dim cnt As Double
        Dim sHalfHeight As Single = pre.PageSetup.SlideHeight / 2
        Dim sHalfWidth As Single = pre.PageSetup.SlideWidth / 2
        ' Example for a slide height of 540: the bound is 540 / 11.34, about 47.62, so cnt runs 0
        ' to 47. The upper lines reach 270 - 47 * 5.67 = 3.51.
        For cnt = 0 To pre.PageSetup.SlideHeight / 11.34
            ln = sld.Shapes.AddLine(0, sHalfHeight - 11.34 / 2 * cnt, pre.PageSetup.SlideWidth, sHalfHeight - 11.34 / 2 * cnt)
            ln.Line.ForeColor.RGB = RGB(217, 217, 217)
        Next
        ' Starting at 1 keeps the centre line, already drawn by the loop above, from being drawn
        ' twice.
        For cnt = 1 To pre.PageSetup.SlideHeight / 11.34
            ln = sld.Shapes.AddLine(0, sHalfHeight + 11.34 / 2 * cnt, pre.PageSetup.SlideWidth, sHalfHeight + 11.34 / 2 * cnt)
            ln.Line.ForeColor.RGB = RGB(217, 217, 217)

        Next
        ' Vertical lines use the same spacing and counts, based on the slide width, from the
        ' horizontal centre leftward.
        For cnt = 0 To pre.PageSetup.SlideWidth / 11.34
            ln = sld.Shapes.AddLine(sHalfWidth - 11.34 / 2 * cnt, 0, sHalfWidth - 11.34 / 2 * cnt, pre.PageSetup.SlideHeight)
            ln.Line.ForeColor.RGB = RGB(217, 217, 217)

        Next
        ' Right-hand vertical lines start at 1 for the same reason as the lower horizontal lines.
        For cnt = 1 To pre.PageSetup.SlideWidth / 11.34
            ln = sld.Shapes.AddLine(sHalfWidth + 11.34 / 2 * cnt, 0, sHalfWidth + 11.34 / 2 * cnt, pre.PageSetup.SlideHeight)
            ln.Line.ForeColor.RGB = RGB(217, 217, 217)
        Next

    End Sub


#End Region
#Region "定規"

    ''' <summary>
    ''' Opens the ruler pane with a new ucRuler each click.
    ''' </summary>
    Private Sub btnRuler_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnRuler.Click
        Dim uc As New ucRuler()
        Dim UserPaneNext As Microsoft.Office.Tools.CustomTaskPane

        UserPaneNext = Globals.ThisAddIn.CustomTaskPanes.Add(uc, "定規")
        UserPaneNext.Visible = True

    End Sub

#End Region


#Region "画像取込"

    ''' <summary>
    ''' Pastes the clipboard image onto the slide, resizes it to the image's pixel size converted by
    ''' PixelToPoint, centres it and selects it. If the clipboard has no image, it warns and stops.
    ''' </summary>
    Private Sub btnImportImageClipboard_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImportImageClipboard.Click

        If System.Windows.Forms.Clipboard.ContainsImage = False Then
            MsgBox("画像データがクリップボードにありません。", MsgBoxStyle.Exclamation, "画像の挿入")
            Exit Sub
        End If
        Dim ImgOriginal As System.Drawing.Image = System.Windows.Forms.Clipboard.GetImage()
        Dim pntW As System.Drawing.SizeF = cShapeUtil.PixelToPoint(ImgOriginal.Width, ImgOriginal.Height)


        'PowerPointに画像として貼り付け
        Dim shps As PowerPoint.ShapeRange = Globals.ThisAddIn.Application.ActiveWindow.Selection.SlideRange.Shapes.Paste
        ' Only the first pasted shape is resized and centred, but the whole pasted range is
        ' selected.
        Dim shp As PowerPoint.Shape = shps(1)

        shp.Width = pntW.Width
        shp.Height = pntW.Height
        cShapeUtil.LocateSlideCenter(shp)
        shps.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
    End Sub

    Private Sub btnImportImageFile_Click(sender As Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnImportImageFile.Click
        Dim ofd As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()

        ofd.Filter =
        "画像ファイル(*.png;*.jpg;*.gif;*.bmp)|*.png;*.jpg;*.gif;*.bmp"
        ofd.Title = "ファイルを選択してください"
        ofd.RestoreDirectory = True

        If ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            ' The file is loaded only to read its pixel size. It is disposed at once because
            ' Image.FromFile keeps the file locked until disposal.
            Dim ImgOriginal As System.Drawing.Image = System.Drawing.Bitmap.FromFile(ofd.FileName)
            Dim pntW As System.Drawing.SizeF = cShapeUtil.PixelToPoint(ImgOriginal.Width, ImgOriginal.Height)
            ImgOriginal.Dispose()

            'PowerPointに画像として貼り付け
            Dim shp As PowerPoint.Shape = cShapeUtil.ActiveSlide.Shapes.AddPicture(ofd.FileName, Core.MsoTriState.msoFalse, Core.MsoTriState.msoTrue, 0, 0, -1, -1)
            shp.Width = pntW.Width
            shp.Height = pntW.Height
            cShapeUtil.LocateSlideCenter(shp)
            shp.Select(Core.MsoTriState.msoTrue)
        End If
    End Sub

#End Region

#Region "ヘルプ"
    ''' <summary>
    ''' Shows the about form modally, passing m_dExpiredDate, and disposes it after it closes.
    ''' </summary>
    Private Sub btnAbout_Click(sender As System.Object, e As Microsoft.Office.Tools.Ribbon.RibbonControlEventArgs) Handles btnAbout.Click
        Dim FrmAbt As New frmAbout With {
            .dExpiredDate = m_dExpiredDate
        }
        FrmAbt.ShowDialog()
        FrmAbt.Dispose()
    End Sub
#End Region



End Class
