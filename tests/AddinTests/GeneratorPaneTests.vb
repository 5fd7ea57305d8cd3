Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core

''' <summary>
''' The generator panes: each opened from its ribbon button, its fields set and its
''' button pressed as a user does, then the shapes it made are checked in the stand-in host.
''' </summary>
Public Class GeneratorPaneTests

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so every test gets its own host. The
    ''' refusal checks below expect it to start with no shapes on slide 1.
    ''' </summary>
    Private ReadOnly m_host As New AddinHost()

    Private ReadOnly Property Slide As PowerPoint.Slide
        Get
            ' Slide is looked up again on each read. It stays slide 1 even after the calendar adds
            ' more slides.
            Return m_host.App.ActivePresentation.Slides(1)
        End Get
    End Property

    Private Function AddShape(nType As MsoAutoShapeType, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single) As PowerPoint.Shape
        Return Slide.Shapes.AddShape(nType, fLeft, fTop, fWidth, fHeight)
    End Function

    <Fact>
    Public Sub RotationCopy_FullTurnMakesCopiesAtEachAngle()
        ' The source is a 20 x 80 rectangle with its left edge at 100.
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 20, 80)
        shp.Select()
        Dim uc = OpenPane("btnRotationCopy")
        ' A 30 degree step over a full turn gives 360 / 30 = 12 shapes, counting the source at 0
        ' degrees.
        SetField(uc, "nudAngle", 30)
        ' The random range is not used at a fixed length, so its minimum may equal its maximum.
        SetField(uc, "nudRandomMax", 80)
        Press(uc, "btnCopyRotateFull")
        Assert.Empty(m_host.Messages)
        Assert.Equal(12, Slide.Shapes.Count)
        For n = 1 To 12
            ' Shape n carries rotation (n - 1) * 30, so the values run 0, 30, ..., 330 in z-order.
            Assert.Equal((n - 1) * 30, Slide.Shapes(n).Rotation)
            ' Left stays 100 for every shape, so each copy turns in place about the source's own
            ' centre.
            Assert.Equal(100, Slide.Shapes(n).Left)
        Next
    End Sub

    <Fact>
    Public Sub Concentric_ProgressionMakesGrowingCopiesAroundTheCentreAndGroupsThem()
        ' The 40 x 20 oval at (200, 200) has its centre at (220, 210).
        Dim shp = AddShape(MsoAutoShapeType.msoShapeOval, 200, 200, 40, 20)
        shp.Select()
        Dim uc = OpenPane("btnConcentric")
        SetField(uc, "nudTimes", 3)
        SetField(uc, "nudIncrement", 50)
        SetField(uc, "rbtnJointGroup", True)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        ' Joint grouping leaves one shape on the slide: the source and its 3 copies.
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoGroup, grp.Type)
        Assert.Equal(4, grp.GroupItems.Count)
        ' copies at 150 %, 200 %, 250 % of the source, largest at the back, all centred on (220, 210)
        Assert.Equal({100.0F, 80.0F, 60.0F, 40.0F}, Enumerable.Range(1, 4).Select(Function(n) grp.GroupItems(n).Width).ToArray())
        For n = 1 To 4
            Assert.Equal(220, grp.GroupItems(n).Left + grp.GroupItems(n).Width / 2, 2)
            Assert.Equal(210, grp.GroupItems(n).Top + grp.GroupItems(n).Height / 2, 2)
        Next
    End Sub

    <Fact>
    Public Sub Spiral_LineSourceGroupsHalfArcsAndCentresThem()
        ' No shape is selected, because the default line source needs none.
        Dim uc = OpenPane("btnSpiral")
        SetField(uc, "nudRadius", 10)
        SetField(uc, "nudTimes", 2)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        Assert.Equal(4, grp.GroupItems.Count)
        ' arcs of radius 10, 20, 30, 40 on one centre line, the ends of each meeting the next: left ends for 1-2, right for 2-3
        Assert.Equal({20.0F, 40.0F, 60.0F, 80.0F}, Enumerable.Range(1, 4).Select(Function(n) grp.GroupItems(n).Width).ToArray())
        For n = 1 To 4
            Assert.Equal(grp.Top + grp.Height / 2, grp.GroupItems(n).Top + grp.GroupItems(n).Height / 2, 2)
        Next
        ' The 10-radius and 20-radius arcs share their left edge, so their left ends meet.
        Assert.Equal(grp.GroupItems(1).Left, grp.GroupItems(2).Left, 2)
        ' The 20-radius arc's right edge (left + 40) meets the 30-radius arc's right edge (left +
        ' 60).
        Assert.Equal(grp.GroupItems(2).Left + 40, grp.GroupItems(3).Left + 60, 2)
        Dim prs = m_host.App.ActivePresentation
        ' The whole group is then centred on the slide, to 2 decimals.
        Assert.Equal(prs.PageSetup.SlideWidth / 2, grp.Left + grp.Width / 2, 2)
        Assert.Equal(prs.PageSetup.SlideHeight / 2, grp.Top + grp.Height / 2, 2)
    End Sub

    <Fact>
    Public Sub Kaleidoscope_FullTurnUnionsRotatedFrames()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 300, 100, 40, 100)
        shp.Select()
        Dim uc = OpenPane("btnKaleidoscope")
        ' Six rotated frames over a full turn are unioned into one shape, so the count alone shows
        ' the union ran.
        SetField(uc, "nudTimes", 6)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
    End Sub

    ''' <summary>Adds 6 pt dots centred on the points and selects them in that order.</summary>
    Private Sub SelectDots(pts As PointF())
        For n = 0 To pts.Length - 1
            ' Each 6 pt dot's top-left corner sits 3 pt left of and above its point. The first
            ' Select replaces the selection (msoTrue) and later ones add to it (msoFalse), which
            ' keeps the order.
            AddShape(MsoAutoShapeType.msoShapeOval, pts(n).X - 3, pts(n).Y - 3, 6, 6).Select(If(n = 0, MsoTriState.msoTrue, MsoTriState.msoFalse))
        Next
    End Sub

    Private Function AddTextBox(sText As String) As PowerPoint.Shape
        ' This 100, 120, 200 x 60 box is the rectangle the lettering results are checked against.
        Dim shp = Slide.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 100, 120, 200, 60)
        shp.TextFrame.TextRange.Text = sText
        Return shp
    End Function

    <Fact>
    Public Sub FreeForm_DrawsThroughTheSelectedDotsAndDeletesThem()
        Dim pts = {New PointF(100, 100), New PointF(200, 100), New PointF(150, 180)}
        SelectDots(pts)
        Dim uc = OpenPane("btnFreeForm")
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        ' One shape remains, so the three dots were deleted after drawing.
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        ' closed: back to the first dot
        Assert.Equal(4, shp.Nodes.Count)
        For n = 1 To 4
            ' Points is a 1-based array with row 1 holding X in column 1 and Y in column 2.
            Dim ary As Single(,) = shp.Nodes(n).Points
            ' For node 4, (4 - 1) Mod 3 = 0 maps back to the first dot, which checks the closing
            ' node.
            Assert.Equal(pts((n - 1) Mod 3).X, ary(1, 1), 2)
            Assert.Equal(pts((n - 1) Mod 3).Y, ary(1, 2), 2)
        Next
    End Sub

    <Fact>
    Public Sub DecoMoji_TripleOutlinesTwoCopiesBehindTheTextAndGroups()
        Dim txb = AddTextBox("袋文字")
        txb.Select()
        Dim uc = OpenPane("btnDecoMoji")
        ' The triple option adds two outlined copies behind the text, with weights 6 and 12.
        SetField(uc, "ckbxTriple", True)
        SetField(uc, "nudWeight1", 6)
        SetField(uc, "nudWeight2", 12)
        ' the front colour from the palette (frmColorSelecter) that the button opens: the swatch in row 1, column 6
        Press(uc, "btnColorFront")
        Dim frmPalette As Form = Application.OpenForms.OfType(Of PowerPointAddinRenroRen.frmColorSelecter)().Single()
        ' The point (5 * 18 + 6, 6) = (96, 6) assumes swatches 18 px apart and lands 6 px inside
        ' the one named above.
        Dim pbxSwatch As Control = frmPalette.Controls.Find("tpColor", True)(0).GetChildAtPoint(New Point(5 * 18 + 6, 6))
        ' OnMouseDown is protected on Control, so it is invoked through reflection, the same way a
        ' pressed mouse button raises it.
        GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pbxSwatch, {New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)})
        ' Choosing a swatch hides the palette.
        Assert.False(frmPalette.Visible)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        Assert.Equal(3, grp.GroupItems.Count)
        ' Item 1, at the back, has the 12 pt outline and item 2 has the 6 pt one. The wider stroke
        ' therefore shows around the narrower one.
        Assert.Equal({12.0F, 6.0F}, {grp.GroupItems(1).TextFrame2.TextRange.Font.Line.Weight, grp.GroupItems(2).TextFrame2.TextRange.Font.Line.Weight})
        Dim clSwatch As Color = pbxSwatch.BackColor
        ' A black swatch would make the next check pass without a real pick, so black is ruled out
        ' first.
        Assert.NotEqual(Color.Black.ToArgb(), clSwatch.ToArgb())
        ' The back copy keeps a black outline (RGB 0) and the middle copy takes the swatch colour.
        ' RGB packs the colour as R + G * 256 + B * 65536.
        Assert.Equal({0, RGB(clSwatch.R, clSwatch.G, clSwatch.B)}, {grp.GroupItems(1).TextFrame2.TextRange.Font.Line.ForeColor.RGB, grp.GroupItems(2).TextFrame2.TextRange.Font.Line.ForeColor.RGB})
        ' The front item is the original text box object itself, not a copy.
        Assert.Same(txb, grp.GroupItems(3))
        For n = 1 To 2
            ' The copies keep the text box's left and top, to 3 decimals.
            Assert.Equal(txb.Left, grp.GroupItems(n).Left, 3)
            Assert.Equal(txb.Top, grp.GroupItems(n).Top, 3)
        Next
    End Sub

    <Fact>
    Public Sub FaintCharacter_StrokesIntersectedWithTheText()
        AddTextBox("かすれ").Select()
        Dim uc = OpenPane("btnFaintCharacter")
        ' The pane added last is the one just opened, and its title must match.
        Assert.Equal("かすれ文字", m_host.AddIn.CustomTaskPanes(m_host.AddIn.CustomTaskPanes.Count - 1).Title)
        SetField(uc, "nudDotNumbers", 3000)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        ' Contains(RectangleF) holds only if the freeform lies wholly inside the text box's
        ' bounds, so strokes outside the text were cut away.
        Assert.True(New RectangleF(100, 120, 200, 60).Contains(New RectangleF(shp.Left, shp.Top, shp.Width, shp.Height)))
    End Sub

    <Fact>
    Public Sub BugEatenMoji_PunchesHolesIntoTheTextBox()
        Dim txb = AddTextBox("虫食い")
        txb.Select()
        Dim uc = OpenPane("btnBugEatenMoji")
        SetField(uc, "nudDotNumbers", 300)
        ' The settings are 300 holes at a fixed length of 4. The text box is replaced by one
        ' freeform inside its bounds.
        SetField(uc, "nudLengthFixed", 4)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        Assert.True(New RectangleF(100, 120, 200, 60).Contains(New RectangleF(shp.Left, shp.Top, shp.Width, shp.Height)))
    End Sub

    <Fact>
    Public Sub Calendar_OneSlidePerMonthFromTheTemplate()
        ' This 30 x 20 rectangle at (20, 20) is the template the calendar is built from.
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 20, 20, 30, 20)
        shp.Select()
        Dim uc = OpenPane("btnCalendar")
        SetField(uc, "cbxStyle", 1)
        uc.Controls.Find("pbxColorDirect", True)(0).BackColor = Color.FromArgb(200, 30, 40)
        SetField(uc, "nudTransparency", 30)
        DirectCast(uc.Controls.Find("dtpFirst", True)(0), DateTimePicker).Value = New Date(2027, 1, 1)
        ' January through March inclusive is three months, so the presentation ends with three
        ' slides.
        DirectCast(uc.Controls.Find("dtpLast", True)(0), DateTimePicker).Value = New Date(2027, 3, 1)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Dim prs = m_host.App.ActivePresentation
        Assert.Equal(3, prs.Slides.Count)
        For n = 1 To 3
            ' one group a slide (placeholders gone): title, 7 weekday cells, 42 day cells; 2027/01 starts on a Friday
            Assert.Equal(1, prs.Slides(n).Shapes.Count)
            Dim grp = prs.Slides(n).Shapes(1)
            ' Each month's group keeps the template's left of 20.
            Assert.Equal(20, grp.Left)
            ' Group item 1 holds the 7 weekday cells and item 2 holds the 42 day cells, which is 6
            ' rows of 7.
            Assert.Equal(7, grp.GroupItems(1).GroupItems.Count)
            Assert.Equal(42, grp.GroupItems(2).GroupItems.Count)
            ' The "2027/0" prefix fits only months 1 to 9, which covers the three months here.
            Assert.Equal("2027/0" & n, grp.GroupItems(3).TextFrame.TextRange.Text)
        Next
        ' Cells 5 to 7 of January read "", "1", "2". The 1st, a Friday, falls in cell 6, so the
        ' rows start on Sunday.
        Assert.Equal({"", "1", "2"}, {5, 6, 7}.Select(Function(n) prs.Slides(1).Shapes(1).GroupItems(2).GroupItems(n).TextFrame.TextRange.Text))
        ' the day cells show the chosen background colour and transparency (the fill's fore colour)
        Dim fill = prs.Slides(2).Shapes(1).GroupItems(2).GroupItems(9).Fill
        ' A transparency value of 30 reaches the fill as 0.3.
        Assert.Equal({RGB(200, 30, 40), 0.3F}, {fill.ForeColor.RGB, fill.Transparency})
    End Sub

    <Theory>
    <InlineData("rbtnPatternSurface")>
    <InlineData("rbtnPatternDiagonal")>
    <InlineData("rbtnPatternConcentric")>
    <InlineData("rbtnPatternTop")>
    Public Sub SandPattern_FigureGroupsTheDotsOnTheMount(sDistribution As String)
        ' The 300 x 200 mount at (50, 60) has its centre at (200, 160).
        AddShape(MsoAutoShapeType.msoShapeRectangle, 50, 60, 300, 200).Select()
        Dim uc = OpenPane("btnSandPattern")
        SetField(uc, sDistribution, True)
        SetField(uc, "rbtnFormFigure", True)
        SetField(uc, "rbtnLengthFixed", True)
        SetField(uc, "nudDotNumbers", 500)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        ' The mount stays in place and the 500 dots are added as one group, which becomes shape 2.
        Assert.Equal(2, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(2)
        Assert.Equal(500, grp.GroupItems.Count)
        For Each dot As PowerPoint.Shape In grp.GroupItems
            Assert.True(New RectangleF(50, 60, 300, 200).Contains(dot.Left + dot.Width / 2, dot.Top + dot.Height / 2))
        Next
        ' The group is centred on the mount (50 + 150, 60 + 100) to within 1 pt.
        Assert.Equal(200, grp.Left + grp.Width / 2, 1)
        Assert.Equal(160, grp.Top + grp.Height / 2, 1)
    End Sub

    <Fact>
    Public Sub SandPattern_PatternCutsTenThousandDotsFromTheMountInSeconds()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 50, 60, 300, 200).Select()
        Dim uc = OpenPane("btnSandPattern")
        ' Only the dot count is changed, so the pane's other options keep their starting values.
        SetField(uc, "nudDotNumbers", 10000)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Press(uc, "btnOK")
        ' The timing covers only the Press call, with a limit of 10 seconds.
        Assert.InRange(sw.ElapsedMilliseconds, 0, 10000)
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim res = Slide.Shapes(1)
        ' One shape with exactly the mount's bounds remains, so the result replaced the mount.
        Assert.Equal(New RectangleF(50, 60, 300, 200), New RectangleF(res.Left, res.Top, res.Width, res.Height))
    End Sub

    <Fact>
    Public Sub MaterialPattern_UnionsBarsAcrossTheMount()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 50, 60, 300, 200).Select()
        Dim uc = OpenPane("btnMaterialPattern")
        SetField(uc, "nudLineNumbers", 20)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(2, Slide.Shapes.Count)
        Dim res = Slide.Shapes(2)
        Assert.Equal(MsoShapeType.msoFreeform, res.Type)
        ' The bars are unioned into one freeform that spans the mount's full width, from 50 to
        ' 350.
        Assert.Equal(50, res.Left)
        Assert.Equal(300, res.Width)
        Assert.InRange(res.Top, 60, 260)
    End Sub

    <Fact>
    Public Sub FreeForm_ThroughPointsSitOnTheShapesNodes()
        ' An 80 x 60 triangle at (100, 100) has its apex at (140, 100) and its base corners at
        ' (180, 160) and (100, 160).
        AddShape(MsoAutoShapeType.msoShapeIsoscelesTriangle, 100, 100, 80, 60).Select()
        Dim uc = OpenPane("btnFreeForm")
        Press(uc, "btnAddThroughPoint")
        ' The shapes from 2 on are the added points. Left + 3 and Top + 3 give the centre of a 6
        ' pt dot, and Distinct makes dots on a repeated node count once.
        Dim lstCentres = Enumerable.Range(2, Slide.Shapes.Count - 1).Select(Function(n) New PointF(Slide.Shapes(n).Left + 3, Slide.Shapes(n).Top + 3)).Distinct().ToArray()
        Assert.Equal({New PointF(140, 100), New PointF(180, 160), New PointF(100, 160)}, lstCentres)
    End Sub

    <Fact>
    Public Sub Curve_AllPassCurveRunsThroughTheSelectedDotsBehindThem()
        SelectDots({New PointF(100, 100), New PointF(200, 120), New PointF(150, 200)})
        Dim uc = OpenPane("btnCurve")
        Press(uc, "btnAllPass")
        Assert.Empty(m_host.Messages)
        ' The three dots stay, so there are 4 shapes, and the curve is shape 1, at the back.
        Assert.Equal(4, Slide.Shapes.Count)
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        ' The last node lies on the first dot at (100, 100), so the curve closes on itself.
        Dim ary As Single(,) = shp.Nodes(shp.Nodes.Count).Points
        Assert.Equal({100.0F, 100.0F}, {ary(1, 1), ary(1, 2)})
        ' The new curve is left as the selection.
        Assert.Same(shp, m_host.App.ActiveWindow.Selection.ShapeRange(1))
    End Sub

    <Fact>
    Public Sub Spiral_LargerThanTheSlideIsFittedWithItsProportions()
        Dim uc = OpenPane("btnSpiral")
        SetField(uc, "nudRadius", 50)
        ' Radius 50 over 5 turns gives 10 half arcs of growing radius.
        SetField(uc, "nudTimes", 5)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        ' about 1000 x 1000 before, so 540 x 540 on the 960 x 540 slide, at the top left
        Dim grp = Slide.Shapes(1)
        Assert.Equal({0.0F, 0.0F}, {grp.Left, grp.Top})
        ' The group is scaled to the 540 pt slide height, and equal width and height keep its
        ' square proportion.
        Assert.Equal(540, grp.Height, 1)
        Assert.Equal(grp.Height, grp.Width, 1)
    End Sub

    <Fact>
    Public Sub Spiral_ShapeSourceChainsHalfFramesAndFitsTheSlide()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeOval, 100, 100, 200, 200)
        shp.Select()
        Dim uc = OpenPane("btnSpiral")
        ' The shape source with 3 turns chains two half frames per turn.
        SetField(uc, "rbtnSrcShape", True)
        SetField(uc, "nudTimes", 3)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        ' the source is gone; six half frames grouped, 700 x 650: too tall for the slide, so fitted at the top left
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        Assert.Equal(6, grp.GroupItems.Count)
        Dim prs = m_host.App.ActivePresentation
        Assert.Equal({0.0F, 0.0F}, {grp.Left, grp.Top})
        Assert.Equal(prs.PageSetup.SlideHeight, grp.Height, 2)
        ' The 700 / 650 width-to-height ratio is kept, to 3 decimals, after the height is fitted.
        Assert.Equal(700 / 650, grp.Width / grp.Height, 3)
    End Sub

    <Fact>
    Public Sub Spiral_ThreeDViewFlattensTheArcCoil()
        Dim uc = OpenPane("btnSpiral")
        SetField(uc, "rbtn3D", True)
        SetField(uc, "nudRadius", 30)
        SetField(uc, "nudTimes", 3)
        ' The 3D view uses radius 30, 3 turns and a 45 degree view angle.
        SetField(uc, "nudAngleView", 45)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Dim grp = Slide.Shapes(1)
        ' a left and a right half a turn, the right one squashed by the view (45 / 90), in the same circle box
        Assert.Equal(6, grp.GroupItems.Count)
        ' The items pair up as (1, 2), (3, 4) and (5, 6). Each pair shares its left edge, and the
        ' second item is half as tall, matching 45 / 90 = 0.5.
        For n = 1 To 5 Step 2
            Assert.Equal(grp.GroupItems(n).Left, grp.GroupItems(n + 1).Left, 2)
            Assert.Equal(grp.GroupItems(n).Height / 2, grp.GroupItems(n + 1).Height, 2)
        Next
    End Sub

    <Fact>
    Public Sub Kaleidoscope_HalfTurnGroupsCopiesOverHalfACircle()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 300, 100, 40, 100).Select()
        Dim uc = OpenPane("btnKaleidoscope")
        SetField(uc, "nudTimes", 8)
        SetField(uc, "rbtnRotateHalf", True)
        SetField(uc, "rbtnGroup", True)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        ' Eight steps per full turn give 45 degrees each, and half a turn keeps 0, 45, 90 and 135.
        Assert.Equal({0.0F, 45.0F, 90.0F, 135.0F}, Enumerable.Range(1, grp.GroupItems.Count).Select(Function(n) grp.GroupItems(n).Rotation).ToArray())
    End Sub

    <Fact>
    Public Sub RotationCopy_HalfTurnDeletesTheRedMarkedPieces()
        ' Two 20 x 40 pieces stack into a 20 x 80 column from y 100 to 180, centred on (110, 140).
        Dim shpKeep = AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 20, 40)
        Dim shpMark = AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 140, 20, 40)
        shpMark.Select()
        Dim uc = OpenPane("btnRotationCopy")
        ' The colour-set button is pressed while only the lower piece is selected, which makes it
        ' the marked piece.
        Press(uc, "btnDeleteColorSet")
        shpKeep.Select()
        ' Both pieces are reselected, the kept one first.
        shpMark.Select(MsoTriState.msoFalse)
        SetField(uc, "nudAngle", 30)
        ' Steps of 30 degrees over half a turn give six placements, at 0 to 150 degrees.
        Press(uc, "btnCopyRotateHalf")
        Assert.Empty(m_host.Messages)
        ' the group and 5 copies up to 150 degrees are opened, the red pieces deleted, the others kept
        ' turned about the group's centre (110, 140)
        Assert.Equal(6, Slide.Shapes.Count)
        For n = 1 To 6
            Dim shp = Slide.Shapes(n)
            Assert.Equal((n - 1) * 30.0F, shp.Rotation)
            Dim a As Double = shp.Rotation * Math.PI / 180
            ' The upper piece's centre sits 20 pt above (110, 140), and turning it by a moves that
            ' centre to (110 + 20 sin a, 140 - 20 cos a). Left + 10 and Top + 20 give the centre
            ' of the unrotated 20 x 40 box. At 90 degrees this gives (130, 140).
            Assert.Equal(110 + 20 * Math.Sin(a), shp.Left + 10, 2)
            Assert.Equal(140 - 20 * Math.Cos(a), shp.Top + 20, 2)
        Next
    End Sub

    <Fact>
    Public Sub Curve_LocalCurveIsAddedThroughTheDots()
        SelectDots({New PointF(100, 100), New PointF(200, 120), New PointF(150, 200), New PointF(120, 160)})
        Press(OpenPane("btnCurve"), "btnLocal")
        Assert.Empty(m_host.Messages)
        Dim shp = Slide.Shapes(1)
        ' 4 dots and the closing one padded to 7 points (3n + 1)
        Assert.Equal(7, shp.Nodes.Count)
        Dim ary As Single(,) = shp.Nodes(5).Points
        ' The fifth node sits back on the first dot at (100, 100).
        Assert.Equal({100.0F, 100.0F}, {ary(1, 1), ary(1, 2)})
    End Sub

    <Fact>
    Public Sub Calendar_MemoStyleMakesDayCellsFromTheTemplatePair()
        ' The day template is 40 x 20 at (20, 40), with the 40 x 30 memo template directly below
        ' it at (20, 60). The day template is selected first.
        Dim shpDay = AddShape(MsoAutoShapeType.msoShapeRectangle, 20, 40, 40, 20)
        Dim shpMemo = AddShape(MsoAutoShapeType.msoShapeRectangle, 20, 60, 40, 30)
        shpDay.Select()
        shpMemo.Select(MsoTriState.msoFalse)
        Dim uc = OpenPane("btnCalendar")
        SetField(uc, "cbxStyle", 2)
        SetField(uc, "txbMemoInitValue", "メモ")
        uc.Controls.Find("pbxColorDirect", True)(0).BackColor = Color.FromArgb(10, 120, 90)
        DirectCast(uc.Controls.Find("dtpFirst", True)(0), DateTimePicker).Value = New Date(2027, 2, 1)
        ' The first and last months are the same, so a single month is built and a single shape
        ' results.
        DirectCast(uc.Controls.Find("dtpLast", True)(0), DateTimePicker).Value = New Date(2027, 2, 1)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim lstTexts As New List(Of String)
        Dim setColours As New HashSet(Of Integer)
        ' The recursive walk is declared as Nothing first so the lambda can call itself. It
        ' descends through nested groups and records the text and fill colour of each leaf.
        Dim addTexts As Action(Of PowerPoint.Shape) = Nothing
        addTexts = Sub(shp)
                       If shp.Type = MsoShapeType.msoGroup Then
                           For Each m As PowerPoint.Shape In shp.GroupItems : addTexts(m) : Next
                       Else
                           lstTexts.Add(shp.TextFrame.TextRange.Text)
                           setColours.Add(shp.Fill.ForeColor.RGB)
                       End If
                   End Sub
        addTexts(Slide.Shapes(1))
        ' 2027/02 has 28 days, each with its memo
        Assert.Contains("2027/02", lstTexts)
        Assert.Contains("28", lstTexts)
        Assert.DoesNotContain("29", lstTexts)
        ' February 2027 has 28 days, so the memo text appears on exactly 28 leaves.
        Assert.Equal(28, lstTexts.Where(Function(t) t = "メモ").Count())
        ' every cell in the chosen background colour (the fill's fore colour)
        Assert.Equal({RGB(10, 120, 90)}, setColours)
    End Sub

    ' ---- each pane's own input check ----

    ''' <summary>The pane showed only this message and left the slide with this many shapes.</summary>
    Private Sub AssertRefused(sMessage As String, nShapes As Integer)
        ' The check requires exactly one message with exactly this text.
        Assert.Equal({sMessage}, m_host.Messages)
        Assert.Equal(nShapes, Slide.Shapes.Count)
    End Sub

    <Fact>
    Public Sub RotationCopy_RandomMinimumNotBelowMaximumIsRefused()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 20, 80).Select()
        Dim uc = OpenPane("btnRotationCopy")
        SetField(uc, "rbtnRandomOuter", True)
        ' Only the maximum is set to 80, so the minimum keeps its starting value. The pane refuses
        ' the run and the single source stays.
        SetField(uc, "nudRandomMax", 80)
        Press(uc, "btnCopyRotate")
        AssertRefused("長さランダム: ランダム値の最小値は最大値より小さくして下さい。", 1)
    End Sub

    <Fact>
    Public Sub Concentric_TwoSelectedShapesAreRefused()
        AddShape(MsoAutoShapeType.msoShapeOval, 10, 10, 20, 20).Select()
        ' Two ovals are selected, so the pane refuses and both stay on the slide.
        AddShape(MsoAutoShapeType.msoShapeOval, 50, 10, 20, 20).Select(MsoTriState.msoFalse)
        Press(OpenPane("btnConcentric"), "btnOK")
        AssertRefused("図形選択: 図形を1つ選択して下さい。", 2)
    End Sub

    <Fact>
    Public Sub Spiral_ShapeSourceWithNothingSelectedIsRefused()
        Dim uc = OpenPane("btnSpiral")
        SetField(uc, "rbtnSrcShape", True)
        Press(uc, "btnOK")
        ' The shape source needs a selection, and with none the slide stays empty.
        AssertRefused("図形選択: 図形を選択して下さい。", 0)
    End Sub

    <Fact>
    Public Sub FreeForm_AGroupAmongTheDotsIsRefused()
        AddShape(MsoAutoShapeType.msoShapeOval, 10, 10, 6, 6).Select()
        AddShape(MsoAutoShapeType.msoShapeOval, 50, 10, 6, 6).Select(MsoTriState.msoFalse)
        ' Grouping the first two dots leaves the selection holding a group, and a third dot is
        ' then added to it.
        m_host.App.ActiveWindow.Selection.ShapeRange.Group()
        AddShape(MsoAutoShapeType.msoShapeOval, 90, 90, 6, 6).Select(MsoTriState.msoFalse)
        Press(OpenPane("btnFreeForm"), "btnOK")
        ' The slide keeps its 2 shapes, the group and the lone dot.
        AssertRefused("フリーフォーム: 選択図形にグループが含まれています。", 2)
    End Sub

    <Fact>
    Public Sub Curve_ACurveNeedsTwoDots()
        SelectDots({New PointF(10, 10)})
        Press(OpenPane("btnCurve"), "btnAllPass")
        ' A single dot is refused and stays on the slide.
        AssertRefused("図形選択: 図形を2つ選択して下さい。", 1)
    End Sub

    <Theory>
    <InlineData("btnDecoMoji", "袋文字")>
    <InlineData("btnFaintCharacter", "かすれ文字")>
    <InlineData("btnBugEatenMoji", "虫食い文字")>
    Public Sub Lettering_AShapeThatIsNotATextBoxIsRefused(sButton As String, sTitle As String)
        AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 200, 60).Select()
        Press(OpenPane(sButton), "btnOK")
        ' The refusal message is the pane's title followed by a fixed text, which is why each
        ' button in the data is paired with its title.
        AssertRefused(sTitle & ": テキストボックスを選択して下さい。", 1)
    End Sub

    <Fact>
    Public Sub Calendar_MoreThanTwelveMonthsAreRefused()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 20, 20, 30, 20).Select()
        Dim uc = OpenPane("btnCalendar")
        SetField(uc, "cbxStyle", 1)
        DirectCast(uc.Controls.Find("dtpFirst", True)(0), DateTimePicker).Value = New Date(2027, 1, 1)
        ' January 2027 through January 2028 is 13 months, one more than allowed.
        DirectCast(uc.Controls.Find("dtpLast", True)(0), DateTimePicker).Value = New Date(2028, 1, 1)
        Press(uc, "btnOK")
        Assert.Equal({"カレンダー作成: 作成できるのは最大12か月までです。"}, m_host.Messages)
        ' Shapes are not counted here. The check is that no slides were added.
        Assert.Equal(1, m_host.App.ActivePresentation.Slides.Count)
    End Sub

    <Theory>
    <InlineData("btnSandPattern", "砂状パターン")>
    <InlineData("btnMaterialPattern", "素材パターン")>
    Public Sub Pattern_AMountThatIsNotARectangleIsRefused(sButton As String, sTitle As String)
        AddShape(MsoAutoShapeType.msoShapeOval, 50, 60, 300, 200).Select()
        Press(OpenPane(sButton), "btnOK")
        ' An oval mount is refused for both patterns, and the oval stays.
        AssertRefused(sTitle & ": 台紙が四角形ではありません。", 1)
    End Sub

    ' ---- the rules the panes rest on ----

    <Theory>
    <InlineData("rbtnDiameterIncreaseMethodExponential", "135,90,60,40")>
    <InlineData("rbtnDiameterIncreaseMethodFibonacci", "80,60,48,40")>
    Public Sub Concentric_GrowthSeries(sGrowth As String, sWidths As String)
        AddShape(MsoAutoShapeType.msoShapeOval, 200, 200, 40, 20).Select()
        Dim uc = OpenPane("btnConcentric")
        SetField(uc, "nudTimes", 3)
        SetField(uc, "nudRadix", 1.5D)
        SetField(uc, sGrowth, True)
        Press(uc, "btnOK")
        ' No group option is set, so the shapes are read straight off the slide, back to front.
        ' Relative to the 40 pt source, the exponential widths are 1.5 cubed, 1.5 squared, 1.5 and
        ' 1 times it. The Fibonacci widths are 2, 1.5, 1.2 and 1 times it.
        AssertWidths(sWidths, Enumerable.Range(1, Slide.Shapes.Count).Select(Function(n) Slide.Shapes(n)))
    End Sub

    <Theory>
    <InlineData("rbtnDiameterIncreaseMethodProgression", "20,44,70.4,99.44")>
    <InlineData("rbtnDiameterIncreaseMethodExponential", "20,45,101.25,227.8125")>
    <InlineData("rbtnDiameterIncreaseMethodFibonacci", "20,20.8,22.048,24.2528")>
    Public Sub Spiral_GrowthSeries(sGrowth As String, sWidths As String)
        Dim uc = OpenPane("btnSpiral")
        SetField(uc, "nudRadius", 10)
        SetField(uc, "nudTimes", 2)
        SetField(uc, "nudRadix", 1.5D)
        SetField(uc, sGrowth, True)
        Press(uc, "btnOK")
        Dim grp = Slide.Shapes(1)
        ' Starting from width 20, the exponential widths grow by 2.25 (1.5 squared) at each step.
        ' The progression steps are 24, 26.4 and 29.04, each 1.1 times the last.
        AssertWidths(sWidths, Enumerable.Range(1, grp.GroupItems.Count).Select(Function(n) grp.GroupItems(n)))
    End Sub

    Private Shared Sub AssertWidths(sWidths As String, shps As IEnumerable(Of PowerPoint.Shape))
        ' Val always reads "." as the decimal point, so "70.4" parses the same on any culture.
        ' CSng then narrows the value to match Width's Single.
        Dim fExpected = sWidths.Split(","c).Select(Function(s) CSng(Val(s))).ToArray()
        Dim fActual = shps.Select(Function(shp) shp.Width).ToArray()
        Assert.Equal(fExpected.Length, fActual.Length)
        For n = 0 To fExpected.Length - 1
            ' Widths are compared to 2 decimals, which allows for Single rounding.
            Assert.Equal(fExpected(n), fActual(n), 2)
        Next
    End Sub

    <Theory>
    <InlineData("rbtnDirectionOutToIn", True)>
    <InlineData("rbtnDirectionInToOut", False)>
    Public Sub RotationCopy_RandomHeightOfATwoPieceGroupKeepsTheChosenEnds(sDirection As String, bKeepOuterEnds As Boolean)
        AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 20, 40).Select()
        ' Two stacked 20 x 40 pieces run from y 100 to 140 and from 140 to 180.
        AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 140, 20, 40).Select(MsoTriState.msoFalse)
        Dim uc = OpenPane("btnRotationCopy")
        SetField(uc, "rbtnRandomOuter", True)
        SetField(uc, "nudRandomMin", 50)
        ' The random height is drawn from 50 to 51, with one copy turned 90 degrees.
        SetField(uc, "nudRandomMax", 51)
        SetField(uc, "nudAngle", 90)
        SetField(uc, sDirection, True)
        Press(uc, "btnCopyRotate")
        Assert.Empty(m_host.Messages)
        ' The copy is the newest shape, a group rotated 90 degrees.
        Dim grpCopy = Slide.Shapes(Slide.Shapes.Count)
        Assert.Equal(90, grpCopy.Rotation)
        Dim shpTop = grpCopy.GroupItems(1), shpBottom = grpCopy.GroupItems(2)
        ' Both pieces come out 20 high in either direction.
        Assert.Equal({20.0F, 20.0F}, {shpTop.Height, shpBottom.Height})
        ' 0 (outside to inside) keeps the first piece's top and the second's bottom; 1 keeps the inner ends
        Assert.Equal(If(bKeepOuterEnds, {100.0F, 180.0F}, {120.0F, 160.0F}), {shpTop.Top, shpBottom.Top + shpBottom.Height})
    End Sub

End Class
