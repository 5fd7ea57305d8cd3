Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>The ribbon jobs that act on the selected shapes directly, each through its button.</summary>
Public Class LayoutJobTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own host, because xUnit builds a new instance of the class for every
    ''' test. The tests read the application through it, click ribbon buttons with it and compare
    ''' the messages it recorded.
    ''' </summary>
    Private ReadOnly m_host As New AddinHost()

    Private ReadOnly Property Slide As PowerPoint.Slide
        Get
            ' The slide is read afresh on each access rather than cached, so it follows whichever
            ' slide the window shows at that moment.
            Return m_host.App.ActiveWindow.View.Slide
        End Get
    End Property

    ''' <summary>Adds a rectangle and adds it to the selection, as a Ctrl+click does.</summary>
    Private Function Add(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, Optional fRotation As Single = 0) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, fLeft, fTop, fWidth, fHeight)
        ' Rotation is set on a shape whose frame is already placed. Left, Top, Width and Height
        ' keep describing the unrotated frame, and the visible-box traces below rely on that.
        shp.Rotation = fRotation
        ' msoFalse adds the shape to the current selection instead of replacing it. The selection
        ' order therefore equals the order of the Add calls, and "the first shape" in the tests
        ' below means the first one added.
        shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Function AddLine(fX1 As Single, fY1 As Single, fX2 As Single, fY2 As Single) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Slide.Shapes.AddLine(fX1, fY1, fX2, fY2)
        ' Like Add, a new line joins the current selection rather than starting a new one.
        shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Shared Sub Frame(shp As PowerPoint.Shape, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single)
        ' The four frame values are compared as one sequence, so a failure shows all of them. The
        ' Near comparer absorbs the float drift of COM geometry.
        Assert.Equal({fLeft, fTop, fWidth, fHeight}, {shp.Left, shp.Top, shp.Width, shp.Height}, New Near())
    End Sub

    ''' <summary>
    ''' This is the element comparer for Assert.Equal on Single sequences: values within 0.01 pt
    ''' count as equal.
    ''' </summary>
    Private Class Near
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(a As Single, b As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(a - b) < 0.01
        End Function
        Public Overloads Function GetHashCode(a As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            ' With a tolerance, two values 0.005 apart must hash alike, and no rounding of the
            ' value itself can guarantee that, so every value hashes to 0. Assert.Equal only
            ' relies on Equals here.
            Return 0
        End Function
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        ' HoldKeys is called on the type rather than on the host, so held modifier keys are shared
        ' state. Resetting them to Keys.None after each test keeps a Ctrl or Shift held in one
        ' test from changing how the next test's clicks behave.
        AddinHost.HoldKeys(Keys.None)
    End Sub

    ''' <summary>
    ''' The live ShapeRange is copied into a list so tests can index it from 0 and keep the shapes
    ''' after the selection changes.
    ''' </summary>
    Private Function Selected() As List(Of PowerPoint.Shape)
        Dim lst As New List(Of PowerPoint.Shape)
        For Each shp As PowerPoint.Shape In m_host.App.ActiveWindow.Selection.ShapeRange
            lst.Add(shp)
        Next
        Return lst
    End Function

#Region "selection checks and rules"
    ''' <summary>
    ''' Each case selects one shape fewer than the job needs (none for merge). The job must show
    ''' exactly that one message and leave the shape count and every frame as they were.
    ''' </summary>
    <Theory>
    <InlineData("btnSwap", 1, "図形選択: 図形を2つ選択して下さい。")>
    <InlineData("btnAlignmentTop", 2, "図形選択: 図形を3つ選択して下さい。")>
    <InlineData("btnMergeUnion", 0, "図形選択: 図形を選択して下さい。")>
    Public Sub TooFewShapesGiveTheMessageAndChangeNothing(sButton As String, nShapes As Integer, sMessage As String)
        For i As Integer = 1 To nShapes
            Add(i * 100, i * 50, 40, 30)
        Next
        m_host.Click(sButton)
        Assert.Equal({sMessage}, m_host.Messages)
        Assert.Equal(nShapes, Slide.Shapes.Count)
        For i As Integer = 1 To nShapes
            Frame(Slide.Shapes(i), i * 100, i * 50, 40, 30)
        Next
    End Sub

    ''' <summary>
    ''' A 100 x 50 shape at (100, 100) turned 90° has its centre at (150, 125) and shows 50 wide by
    ''' 100 high, so left = 150 - 25 = 125 and top = 125 - 50 = 75. A 100 pt square at 45° shows its
    ''' diagonal, 100 × √2 ≈ 141.42, as its width.
    ''' </summary>
    <Fact>
    Public Sub ApparentShapeOfARotatedShapeIsItsVisibleBox()
        Dim rc As RectangleF = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(Add(100, 100, 100, 50, 90))
        Assert.Equal({125.0F, 75.0F, 50.0F, 100.0F}, {rc.Left, rc.Top, rc.Width, rc.Height}, New Near())
        rc = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(Add(0, 0, 100, 100, 45))
        Assert.Equal(141.42F, rc.Width, New Near())
    End Sub

    <Fact>
    Public Sub SortShapesOrdersTheSelectionByTopAndByLeft()
        ' Tops of 10 (a), 20 (c) and 30 (b) give a, c, b for the vertical sort. Lefts of 100 (b),
        ' 200 (c) and 300 (a) give b, c, a for the horizontal sort. The selection order is a, b, c
        ' in both cases.
        Dim a = Add(300, 10, 10, 10), b = Add(100, 30, 10, 10), c = Add(200, 20, 10, 10)
        Assert.Equal({a, c, b}, PowerPointAddinRenroRen.cShapeUtil.SortShapesV())
        Assert.Equal({b, c, a}, PowerPointAddinRenroRen.cShapeUtil.SortShapesH())
    End Sub

    <Fact>
    Public Sub IsLineTakesLinesAndTwoNodeFreeformsOnly()
        ' The builder starts at (0, 0) and gets a node at (50, 50), so the first conversion is a
        ' two-node freeform. A third node is then added to the same builder, and the second
        ' conversion is expected to be a three-node path that isLine refuses.
        Dim ff = Slide.Shapes.BuildFreeform(MsoEditingType.msoEditingAuto, 0, 0)
        ff.AddNodes(MsoSegmentType.msoSegmentLine, MsoEditingType.msoEditingAuto, 50, 50)
        Dim shpTwo = ff.ConvertToShape()
        ff.AddNodes(MsoSegmentType.msoSegmentLine, MsoEditingType.msoEditingAuto, 0, 50)
        Assert.True(PowerPointAddinRenroRen.cShapeUtil.isLine(AddLine(0, 0, 10, 10)))
        Assert.True(PowerPointAddinRenroRen.cShapeUtil.isLine(shpTwo))
        Assert.False(PowerPointAddinRenroRen.cShapeUtil.isLine(ff.ConvertToShape()))
        Assert.False(PowerPointAddinRenroRen.cShapeUtil.isLine(Add(0, 0, 10, 10)))
    End Sub
#End Region

#Region "layout (grpLayout)"
    ''' <summary>
    ''' Four overlapping shapes are spread one per cell in selection order. nudMargin is set to 10
    ''' inside the handler the host runs on the form, before OK is pressed.
    ''' </summary>
    <Fact>
    Public Sub GridArrangementOnTheSlideCentresShapesInTheCellsTheFormSets()
        Dim lst = {Add(10, 10, 40, 20), Add(30, 30, 40, 20), Add(50, 50, 40, 20), Add(70, 70, 40, 20)}
        m_host.ClickAndCheckForm("btnGridArrangementSlide", "frmGridLocation",
                                 Sub(f)
                                     DirectCast(f.Controls.Find("nudMargin", True)(0), NumericUpDown).Value = 10
                                     DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick()
                                 End Sub)
        ' 2 x 2 cells of 470 x 260 inside a 10 pt margin.
        Frame(lst(0), 225, 130, 40, 20)
        ' Second column: the cell spans 480..950 with centre 715, and 715 minus half of 40 is 695.
        ' Second row: the cell spans 270..530 with centre 400, and 400 minus half of 20 is 390.
        Frame(lst(1), 695, 130, 40, 20)
        Frame(lst(2), 225, 390, 40, 20)
        Frame(lst(3), 695, 390, 40, 20)
    End Sub

    ''' <summary>
    ''' The first selected shape is the mount. While it is turned 90° the job refuses with exactly
    ''' one message.
    ''' </summary>
    <Fact>
    Public Sub GridArrangementOnAMountUsesTheFirstShapeAndRefusesARotatedMount()
        Dim shpMount = Add(100, 100, 200, 100, 90)
        Dim a = Add(0, 0, 20, 20), b = Add(0, 0, 20, 20)
        m_host.Click("btnGridArrangementMount")
        Assert.Equal({"グリッド配置: 台紙の角度は0度にして下さい。"}, m_host.Messages)
        ' With the form's initial values, the 200 x 100 mount at (100, 100) gives two 100 x 100
        ' cells side by side with centres (150, 150) and (250, 150). The 20 pt shapes therefore
        ' land at left 140 and 240, both at top 140.
        shpMount.Rotation = 0
        m_host.ClickAndCheckForm("btnGridArrangementMount", "frmGridLocation", Sub(f) DirectCast(f.Controls.Find("btnOK", True)(0), Button).PerformClick())
        Frame(a, 140, 140, 20, 20)
        Frame(b, 240, 140, 20, 20)
    End Sub

    <Fact>
    Public Sub SwapExchangesTheCentres()
        ' The centres are (50, 25) for a and (320, 210) for b, and each shape keeps its size while
        ' taking the other's centre. a goes to (320 - 50, 210 - 25) = (270, 185); b goes to (50 -
        ' 20, 25 - 10) = (30, 15).
        Dim a = Add(0, 0, 100, 50), b = Add(300, 200, 40, 20)
        m_host.Click("btnSwap")
        Frame(a, 270, 185, 100, 50)
        Frame(b, 30, 15, 40, 20)
    End Sub

    ''' <summary>
    ''' The first shape (100 x 50 at 90°) shows 50 x 100. a is upright, so it takes those values
    ''' directly. b is at 270°, so its frame swaps them, giving 100 x 50 for full size. Left and top
    ''' stay put, and the line keeps its 100 x 0 frame.
    ''' </summary>
    <Theory>
    <InlineData("btnSameSize", 50, 100, 100, 50)>
    <InlineData("btnSameWidth", 50, 20, 20, 50)>
    <InlineData("btnSameHeight", 20, 100, 100, 20)>
    Public Sub SameSizeTakesTheFirstShapesVisibleSize(sButton As String, fW1 As Single, fH1 As Single, fW2 As Single, fH2 As Single)
        Add(0, 0, 100, 50, 90)
        Dim a = Add(200, 0, 20, 20), b = Add(300, 0, 20, 20, 270), shpLine = AddLine(0, 300, 100, 300)
        m_host.Click(sButton)
        Frame(a, 200, 0, fW1, fH1)
        Frame(b, 300, 0, fW2, fH2)
        Frame(shpLine, 0, 300, 100, 0)
    End Sub

    ''' <summary>
    ''' The shapes are selected as d, b, c, a but their tops are 0, 30, 100 and 200, so the order
    ''' comes from position, not from clicks. For top alignment the 30 pt step from a to b repeats,
    ''' putting c at 60 and d at 90; a and b stay where they are.
    ''' </summary>
    <Theory>
    <InlineData("btnAlignmentTop", 60, 90)>
    <InlineData("btnAlignmentBottom", 70, 110)>
    Public Sub AlignmentRepeatsTheFirstStep(sButton As String, fTop3 As Single, fTop4 As Single)
        Dim d = Add(0, 200, 10, 10), b = Add(0, 30, 10, 20), c = Add(0, 100, 10, 10), a = Add(0, 0, 10, 10)
        m_host.Click(sButton)
        Assert.Equal({0.0F, 30.0F, fTop3, fTop4}, {a.Top, b.Top, c.Top, d.Top})
    End Sub

    <Theory>
    <InlineData("btnSpreadV", True, -10, 210)>
    <InlineData("btnNarrowV", True, 10, 190)>
    <InlineData("btnSpreadH", False, -10, 210)>
    <InlineData("btnNarrowH", False, 10, 190)>
    Public Sub SpreadAndNarrowMoveAroundTheMiddleShape(sButton As String, bVertical As Boolean, fFirst As Single, fLast As Single)
        ' The shapes are made at 200, 0 and 100 in that order, so the middle one by position is
        ' last in the list. It stays at 100 while the outer two move 10 pt apart (spread) or 10 pt
        ' together (narrow).
        Dim lst As New List(Of PowerPoint.Shape)
        For Each f As Single In {200, 0, 100}
            lst.Add(If(bVertical, Add(0, f, 10, 10), Add(f, 0, 10, 10)))
        Next
        m_host.Click(sButton)
        Assert.Equal({fLast, fFirst, 100.0F}, lst.ConvertAll(Function(s) If(bVertical, s.Top, s.Left)))
    End Sub

    ''' <summary>
    ''' The first shape's visible box spans 125..175 across and 75..175 down. b (20 x 10) goes to
    ''' top 75, left 125, bottom 175 - 10 = 165, right 175 - 20 = 155, centre x 150 - 10 = 140 or
    ''' centre y 125 - 5 = 120, matching each case.
    ''' </summary>
    <Theory>
    <InlineData("btnAlignTop", 0, 75)>
    <InlineData("btnAlignLeft", 125, 0)>
    <InlineData("btnAlignBottom", 0, 165)>
    <InlineData("btnAlignRight", 155, 0)>
    <InlineData("btnShapesCenterV", 140, 0)>
    <InlineData("btnShapesCenterH", 0, 120)>
    Public Sub AlignToTheFirstShapesVisibleEdgesAndCentre(sButton As String, fLeft As Single, fTop As Single)
        Add(100, 100, 100, 50, 90)
        Dim b = Add(0, 0, 20, 10)
        m_host.Click(sButton)
        Frame(b, fLeft, fTop, 20, 10)
    End Sub

    <Theory>
    <InlineData("btnLineSameH", 100, 0)>
    <InlineData("btnLineSameV", 0, 30)>
    Public Sub StraightenALine(sButton As String, fWidth As Single, fHeight As Single)
        ' The line runs 100 right and 30 down. Straightening keeps its start and zeroes one
        ' extent, leaving 100 x 0 or 0 x 30. The second half replaces the line with a rectangle to
        ' reach the refusal message.
        Dim shp = AddLine(0, 0, 100, 30)
        m_host.Click(sButton)
        Frame(shp, 0, 0, fWidth, fHeight)
        shp.Delete()
        Add(0, 0, 10, 10)
        m_host.Click(sButton)
        Assert.Equal({"線変更: 線を指定して下さい。"}, m_host.Messages)
    End Sub

    ''' <summary>
    ''' End point adds a triangle at the end only, and reverse swaps the two ends. Both copies an
    ''' existing style (oval here) to both ends and uses a triangle when neither end has one. None
    ''' clears both ends.
    ''' </summary>
    <Theory>
    <InlineData("btnArrowEndPoint", MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadTriangle)>
    <InlineData("btnArrowReverse", MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadOval, MsoArrowheadStyle.msoArrowheadOval, MsoArrowheadStyle.msoArrowheadNone)>
    <InlineData("btnArrowBoth", MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadTriangle, MsoArrowheadStyle.msoArrowheadTriangle)>
    <InlineData("btnArrowBoth", MsoArrowheadStyle.msoArrowheadOval, MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadOval, MsoArrowheadStyle.msoArrowheadOval)>
    <InlineData("btnArrowNon", MsoArrowheadStyle.msoArrowheadOval, MsoArrowheadStyle.msoArrowheadTriangle, MsoArrowheadStyle.msoArrowheadNone, MsoArrowheadStyle.msoArrowheadNone)>
    Public Sub ArrowheadsOfALine(sButton As String, nBegin As MsoArrowheadStyle, nEnd As MsoArrowheadStyle, nBeginAfter As MsoArrowheadStyle, nEndAfter As MsoArrowheadStyle)
        Dim shp = AddLine(0, 0, 100, 30)
        shp.Line.BeginArrowheadStyle = nBegin
        shp.Line.EndArrowheadStyle = nEnd
        m_host.Click(sButton)
        Assert.Equal({nBeginAfter, nEndAfter}, {shp.Line.BeginArrowheadStyle, shp.Line.EndArrowheadStyle})
    End Sub

    ''' <summary>
    ''' Only the rectangle is in the selection, because the oval is added straight to Shapes without
    ''' a Select call. Slides 2 and 3 each get one copy with the same frame, and slide 1 keeps both
    ''' shapes.
    ''' </summary>
    <Fact>
    Public Sub ShapeCopyAllSlideCopiesTheSelectedShapesToTheLaterSlides()
        Dim prs = m_host.App.ActivePresentation
        prs.Slides.Add(2, PowerPoint.PpSlideLayout.ppLayoutBlank)
        prs.Slides.Add(3, PowerPoint.PpSlideLayout.ppLayoutBlank)
        Add(10, 20, 30, 40)
        Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeOval, 100, 100, 50, 50)
        m_host.Click("btnShapeCopyAllSlide")
        For i As Integer = 2 To 3
            Assert.Equal(1, prs.Slides(i).Shapes.Count)
            Frame(prs.Slides(i).Shapes(1), 10, 20, 30, 40)
        Next
        Assert.Equal(2, prs.Slides(1).Shapes.Count)
    End Sub

    ''' <summary>
    ''' The two buttons split the style. The colour job copies fill colour and transparency but not
    ''' the outline; the second button then copies outline colour, weight and dash style.
    ''' </summary>
    <Fact>
    Public Sub ColorSameAndFrameSameCopyTheFirstShapesStyle()
        Dim a = Add(0, 0, 10, 10), b = Add(20, 0, 10, 10)
        a.Fill.ForeColor.RGB = RGB(200, 10, 20)
        a.Fill.Transparency = 0.5
        a.Line.ForeColor.RGB = RGB(1, 2, 3)
        a.Line.Weight = 4
        a.Line.DashStyle = MsoLineDashStyle.msoLineDash
        m_host.Click("btnColorSame")
        Assert.Equal({RGB(200, 10, 20), 0.5F}, {b.Fill.ForeColor.RGB, b.Fill.Transparency})
        Assert.NotEqual(RGB(1, 2, 3), b.Line.ForeColor.RGB)
        m_host.Click("btnFrameSameWidth")
        Assert.Equal({RGB(1, 2, 3), 4.0F, MsoLineDashStyle.msoLineDash}, {b.Line.ForeColor.RGB, b.Line.Weight, b.Line.DashStyle})
    End Sub

    ''' <summary>
    ''' A title-and-text slide starts with two placeholders, so with the rectangle it holds three
    ''' shapes. After the job only the rectangle is left, and it is still the same object.
    ''' </summary>
    <Theory>
    <InlineData("RemoveSlideObjectAll")>
    <InlineData("RemoveSlideObjectAll2")>
    Public Sub RemoveSlideObjectAllDeletesOnlyThePlaceholders(sButton As String)
        Dim sld = m_host.App.ActivePresentation.Slides.Add(2, PowerPoint.PpSlideLayout.ppLayoutText)
        ' Selecting the slide makes it the one the window shows, so the job acts on it rather than
        ' on slide 1.
        sld.Select()
        Dim shp = sld.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 10, 10)
        Assert.Equal(3, sld.Shapes.Count)
        m_host.Click(sButton)
        Assert.Equal(1, sld.Shapes.Count)
        Assert.Same(shp, sld.Shapes(1))
    End Sub
#End Region

#Region "construction (grpConstruction)"
    ''' <summary>
    ''' The upright replacement sits on the old visible box (125, 75, 50 x 100) and carries over the
    ''' fill colour and transparency. The count of 1 shows the rotated original is gone.
    ''' </summary>
    <Fact>
    Public Sub ZeroDegreeReplacesARotatedShapeByAnUprightOneKeepingItsFill()
        Dim shp = Add(100, 100, 100, 50, 90)
        shp.Fill.ForeColor.RGB = RGB(10, 20, 30)
        shp.Fill.Transparency = 0.25
        m_host.Click("btn0degree")
        Assert.Equal(1, Slide.Shapes.Count)
        Dim shpNew = Slide.Shapes(1)
        Assert.Equal(0.0F, shpNew.Rotation)
        Frame(shpNew, 125, 75, 50, 100)
        Assert.Equal({RGB(10, 20, 30), 0.25F}, {shpNew.Fill.ForeColor.RGB, shpNew.Fill.Transparency})
    End Sub

    ''' <summary>
    ''' Each 200 x 100 rectangle is replaced by one half: upper and lower halves are 200 x 50, left
    ''' and right halves are 100 x 100. The selected line is left alone, so the slide still holds
    ''' three shapes and only the two halves end up selected.
    ''' </summary>
    <Theory>
    <InlineData("btnDivideHalfUpper", 100, 100, 200, 50)>
    <InlineData("btnDivideHalfLower", 100, 150, 200, 50)>
    <InlineData("btnDivideHalfLeft", 100, 100, 100, 100)>
    <InlineData("btnDivideHalfRight", 200, 100, 100, 100)>
    Public Sub DivideHalfKeepsOneHalfOfEachShapeAndSelectsThem(sButton As String, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single)
        Add(100, 100, 200, 100)
        Add(100, 300, 200, 100)
        AddLine(0, 0, 50, 50)
        m_host.Click(sButton)
        Dim lst = Selected()
        Assert.Equal(2, lst.Count)
        Frame(lst(0), fLeft, fTop, fWidth, fHeight)
        Frame(lst(1), fLeft, fTop + 200, fWidth, fHeight)
        Assert.Equal(3, Slide.Shapes.Count)
    End Sub

    ''' <summary>
    ''' The large rectangle is brought to the front and the rotated shape is then reselected alone.
    ''' The orange box must cover the visible box and sit at z-position 3, above both other shapes.
    ''' The refusal is checked through btnRegion2, with a line as the only selection.
    ''' </summary>
    <Fact>
    Public Sub RegionAddsAnOrangeRectangleOverTheVisibleBounds()
        Dim shp = Add(100, 100, 100, 50, 90)
        Add(0, 0, 500, 500).ZOrder(MsoZOrderCmd.msoBringToFront)
        shp.Select()
        m_host.Click("btnRegion")
        Dim shpReg = Selected()(0)
        Frame(shpReg, 125, 75, 50, 100)
        Assert.Equal({RGB(255, 192, 0), 3}, {shpReg.Fill.ForeColor.RGB, shpReg.ZOrderPosition})
        AddLine(0, 0, 10, 10).Select()
        m_host.Click("btnRegion2")
        Assert.Equal({"リージョン: 線は指定できません。"}, m_host.Messages)
    End Sub

    ''' <summary>
    ''' For a 100 x 50 shape, the W button sets the height to the width (100 x 100) and the H button
    ''' sets the width to the height (50 x 50). Left and top are kept.
    ''' </summary>
    <Theory>
    <InlineData("btnSameWH_W", 100, 100)>
    <InlineData("btnSameWH_H", 50, 50)>
    Public Sub SameWHMakesASquare(sButton As String, fWidth As Single, fHeight As Single)
        Dim shp = Add(0, 0, 100, 50)
        m_host.Click(sButton)
        Frame(shp, 0, 0, fWidth, fHeight)
    End Sub

    ''' <summary>
    ''' b is sent behind a first, so z-position 2 proves the job raised it. Scaled to a's width of
    ''' 200, b's 2:1 ratio gives 200 x 100 on a's frame; the expected values carry the float error
    ''' of that scaling.
    ''' </summary>
    <Fact>
    Public Sub CenterLocateFitsTheSecondShapeToTheFirstsWidthOnTop()
        Dim a = Add(100, 100, 200, 100), b = Add(0, 0, 50, 25)
        b.ZOrder(MsoZOrderCmd.msoSendToBack)
        m_host.Click("btnCenterLocate")
        Frame(b, 99.999F, 99.9995F, 200.002F, 100.001F)
        Assert.Equal(2, b.ZOrderPosition)
    End Sub

    ''' <summary>
    ''' a's centre is (200, 150). b keeps its 50 x 20 size and goes to (200 - 25, 150 - 10) = (175,
    ''' 140), raised from the back to above a.
    ''' </summary>
    <Theory>
    <InlineData("btnAdjustCenter")>
    <InlineData("btnAdjustCenter2")>
    Public Sub AdjustCenterPutsTheSecondShapeOnTheFirstsCentre(sButton As String)
        Dim a = Add(100, 100, 200, 100), b = Add(0, 0, 50, 20)
        b.ZOrder(MsoZOrderCmd.msoSendToBack)
        m_host.Click(sButton)
        Frame(b, 175, 140, 50, 20)
        Assert.Equal(2, b.ZOrderPosition)
    End Sub

    ''' <summary>
    ''' The step from a to b is (50, 20), so the copy goes to (100, 40). Afterwards the selection is
    ''' b followed by the new copy.
    ''' </summary>
    <Fact>
    Public Sub CopyDistanceCopiesTheSecondShapeOneStepFurther()
        Dim a = Add(0, 0, 10, 10), b = Add(50, 20, 10, 10)
        m_host.Click("btnCopyDistance")
        Dim lst = Selected()
        Assert.Equal(3, Slide.Shapes.Count)
        Assert.Same(b, lst(0))
        Frame(lst(1), 100, 40, 10, 10)
    End Sub
#End Region

#Region "standard (grpStandard)"
    ''' <summary>
    ''' A left turn of 90° from 0 reads back as 270. With Ctrl held, the last shape on the slide is
    ''' a copy that keeps the original frame at 0°. Without Ctrl, the last shape is the turned shape
    ''' itself, whose frame values do not change with rotation.
    ''' </summary>
    <Theory>
    <InlineData("btnRotateLeft90", Keys.None, 270)>
    <InlineData("btnRotateRight90", Keys.Control, 90)>
    Public Sub Rotate90TurnsTheSelectionAndWithCtrlKeepsACopy(sButton As String, nKeys As Keys, fRotation As Single)
        Dim shp = Add(10, 20, 30, 40)
        AddinHost.HoldKeys(nKeys)
        m_host.Click(sButton)
        Assert.Equal(fRotation, shp.Rotation)
        Assert.Equal(If(nKeys = Keys.Control, 2, 1), Slide.Shapes.Count)
        Dim shpCopy = Slide.Shapes(Slide.Shapes.Count)
        Frame(shpCopy, 10, 20, 30, 40)
        If nKeys = Keys.Control Then Assert.Equal(0.0F, shpCopy.Rotation)
    End Sub

    ''' <summary>
    ''' Three overlapping shapes are stacked a, b, c. Bringing a forward must reach the top position
    ''' (the shape count); sending c back must reach position 1. With Ctrl, the selected shape after
    ''' the click is a new copy rather than the original. In every case its frame matches the
    ''' original's.
    ''' </summary>
    <Theory>
    <InlineData("btnBringToFront", Keys.None)>
    <InlineData("btnBringToFront2", Keys.Control)>
    <InlineData("btnSendToBack", Keys.None)>
    <InlineData("btnSendToBack2", Keys.Control)>
    Public Sub BringToFrontAndSendToBackRestackOrCopy(sButton As String, nKeys As Keys)
        Dim a = Add(0, 0, 10, 10), b = Add(5, 5, 10, 10), c = Add(8, 8, 10, 10)
        Dim shp = If(sButton.StartsWith("btnBring"), a, c)
        shp.Select()
        AddinHost.HoldKeys(nKeys)
        m_host.Click(sButton)
        Dim shpMoved = Selected()(0)
        Assert.Equal(If(sButton.StartsWith("btnBring"), Slide.Shapes.Count, 1), shpMoved.ZOrderPosition)
        Assert.Equal(nKeys = Keys.Control, shpMoved IsNot shp)
        Frame(shpMoved, shp.Left, shp.Top, 10, 10)
    End Sub

    ''' <summary>
    ''' With no keys, the 50 x 20 shape at (100, 100) is flipped in place. With keys, the last shape
    ''' is a flipped copy and the original keeps both flips off. Ctrl with H puts the copy beside it
    ''' at 100 + 50 = 150, Ctrl+Shift with V puts it above at 100 - 20 = 80, and Ctrl with both puts
    ''' it at (150, 120).
    ''' </summary>
    <Theory>
    <InlineData("btnRotateMirrorH", Keys.None, True, False, 100, 100)>
    <InlineData("btnRotateMirrorV", Keys.None, False, True, 100, 100)>
    <InlineData("btnRotateSymmetric", Keys.None, True, True, 100, 100)>
    <InlineData("btnRotateMirrorH", Keys.Control, True, False, 150, 100)>
    <InlineData("btnRotateMirrorV", Keys.Control Or Keys.Shift, False, True, 100, 80)>
    <InlineData("btnRotateSymmetric", Keys.Control, True, True, 150, 120)>
    Public Sub MirrorFlipsTheSelectionOrACopyBesideIt(sButton As String, nKeys As Keys, bH As Boolean, bV As Boolean, fLeft As Single, fTop As Single)
        Dim shp = Add(100, 100, 50, 20)
        AddinHost.HoldKeys(nKeys)
        m_host.Click(sButton)
        Dim shpFlipped = Slide.Shapes(Slide.Shapes.Count)
        Assert.Equal({bH, bV}, {shpFlipped.HorizontalFlip = MsoTriState.msoTrue, shpFlipped.VerticalFlip = MsoTriState.msoTrue})
        Frame(shpFlipped, fLeft, fTop, 50, 20)
        If nKeys <> Keys.None Then Assert.Equal({MsoTriState.msoFalse, MsoTriState.msoFalse}, {shp.HorizontalFlip, shp.VerticalFlip})
    End Sub

    ''' <summary>
    ''' A plain click groups the selection, and Shift with btnGrouplize2 ungroups it. Ctrl joins two
    ''' groups into one whose GroupItems still counts four shapes. After a fifth shape is grouped
    ''' in, Shift+Ctrl leaves all five as separate shapes on the slide.
    ''' </summary>
    <Fact>
    Public Sub GrouplizeGroupsUngroupsAndRegroups()
        Dim lst = {Add(0, 0, 10, 10), Add(20, 0, 10, 10), Add(40, 0, 10, 10), Add(60, 0, 10, 10)}
        m_host.Click("btnGrouplize")
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Selected()(0)
        Assert.Equal(4, grp.GroupItems.Count)
        AddinHost.HoldKeys(Keys.Shift)
        m_host.Click("btnGrouplize2")
        Assert.Equal(4, Slide.Shapes.Count)
        ' Two groups of two, one of them nested in a group with a fifth shape.
        AddinHost.HoldKeys(Keys.None)
        ' Select() without an argument replaces the selection; the second call adds to it.
        lst(0).Select() : lst(1).Select(MsoTriState.msoFalse)
        m_host.Click("btnGrouplize")
        Dim grp1 = Selected()(0)
        lst(2).Select() : lst(3).Select(MsoTriState.msoFalse)
        m_host.Click("btnGrouplize")
        Dim grp2 = Selected()(0)
        ' After each grouping, the selection is the new group, which Selected reads back.
        grp1.Select() : grp2.Select(MsoTriState.msoFalse)
        AddinHost.HoldKeys(Keys.Control)
        m_host.Click("btnGrouplize")
        Assert.Equal(1, Slide.Shapes.Count)
        Assert.Equal(4, Selected()(0).GroupItems.Count)
        ' Add joins the current selection, which is still the group made with Ctrl, so the
        ' following plain click groups it with the fifth shape.
        Dim shp5 = Add(100, 0, 10, 10)
        AddinHost.HoldKeys(Keys.None)
        m_host.Click("btnGrouplize")
        AddinHost.HoldKeys(Keys.Shift Or Keys.Control)
        m_host.Click("btnGrouplize")
        Assert.Equal(5, Slide.Shapes.Count)
    End Sub

    <Fact>
    Public Sub LineNonHidesTheOutlinesAndShiftShowsThem()
        Dim a = Add(0, 0, 10, 10), b = Add(20, 0, 10, 10)
        ' A plain click hides both outlines; the same button with Shift held shows them again.
        m_host.Click("btnLineNon")
        Assert.Equal({MsoTriState.msoFalse, MsoTriState.msoFalse}, {a.Line.Visible, b.Line.Visible})
        AddinHost.HoldKeys(Keys.Shift)
        m_host.Click("btnLineNon")
        Assert.Equal({MsoTriState.msoTrue, MsoTriState.msoTrue}, {a.Line.Visible, b.Line.Visible})
    End Sub

    ''' <summary>
    ''' The shapes are made a, b, c (z-positions 1, 2, 3) but selected c, a, b. The job must restack
    ''' them into selection order.
    ''' </summary>
    <Theory>
    <InlineData("btnZOrder")>
    <InlineData("btnZOrder2")>
    Public Sub ZOrderStacksInSelectionOrder(sButton As String)
        Dim a = Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 10, 10)
        Dim b = Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 10, 10)
        Dim c = Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 10, 10)
        c.Select(MsoTriState.msoFalse) : a.Select(MsoTriState.msoFalse) : b.Select(MsoTriState.msoFalse)
        m_host.Click(sButton)
        Assert.Equal({1, 2, 3}, {c.ZOrderPosition, a.ZOrderPosition, b.ZOrderPosition})
    End Sub

    ''' <summary>
    ''' Two 100 pt squares overlap by 50. Union, combine and fragment give the 150 x 150 outer box;
    ''' intersect gives the 50 x 50 overlap at (50, 50); subtract leaves the first square minus the
    ''' overlap, whose box is still 100 x 100 at the origin. A line then joins the result in the
    ''' selection and must be refused without changing the count.
    ''' </summary>
    <Theory>
    <InlineData("btnMergeUnion", 0, 0, 150, 150)>
    <InlineData("btnMergeCombine", 0, 0, 150, 150)>
    <InlineData("bthMergeFragment", 0, 0, 150, 150)>
    <InlineData("btnMergeIntersect", 50, 50, 50, 50)>
    <InlineData("btnergeSubtract", 0, 0, 100, 100)>
    Public Sub MergeReplacesTheShapesByTheResult(sButton As String, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single)
        Add(0, 0, 100, 100)
        Add(50, 50, 100, 100)
        m_host.Click(sButton)
        Assert.Equal(1, Slide.Shapes.Count)
        Frame(Selected()(0), fLeft, fTop, fWidth, fHeight)
        AddLine(0, 0, 10, 10)
        m_host.Click(sButton)
        Assert.Equal({"図形の結合: 線が含まれています。"}, m_host.Messages)
        Assert.Equal(2, Slide.Shapes.Count)
    End Sub
#End Region

#Region "image tab"
    ''' <summary>
    ''' The size in points is pixels × 72 / 150. For example, 32 px gives 15.36 pt, centred on (480,
    ''' 270), so the left edge is at 472.32. The square is filled RGB(217, 217, 217) and has no
    ''' outline.
    ''' </summary>
    <Theory>
    <InlineData("btnIcon16", 16)>
    <InlineData("btnIcon20", 20)>
    <InlineData("btnIcon32", 32)>
    <InlineData("btnIcon64", 64)>
    <InlineData("btnIcon128", 128)>
    <InlineData("btnIcon256", 256)>
    <InlineData("btnIcon512", 512)>
    Public Sub IconAddsAGreySquareAtTheSlideCentre(sButton As String, nPx As Integer)
        m_host.Click(sButton)
        Dim shp = Selected()(0)
        Dim fPt As Single = nPx * 72.0F / 150
        Frame(shp, 480 - fPt / 2, 270 - fPt / 2, fPt, fPt)
        Assert.Equal({RGB(217, 217, 217), MsoTriState.msoFalse}, {shp.Fill.ForeColor.RGB, shp.Line.Visible})
    End Sub

    ''' <summary>A 300 x 150 px picture file (96 dpi), which is 144 x 72 pt at the add-in's 150 px an inch.</summary>
    Private Shared Function PictureFile() As String
        ' The file is rewritten in the temp folder on every call, so each test gets the same 300 x
        ' 150 teal picture whatever earlier runs left there.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "LayoutJobTests.png")
        Using bmp As New Bitmap(300, 150)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Teal)
            End Using
            bmp.Save(sFile, Imaging.ImageFormat.Png)
        End Using
        Return sFile
    End Function

    ''' <summary>
    ''' The dialog's file-name box is found as the combo box with empty text, and the answer button
    ''' by its caption. Open inserts one picture centred on (480, 270): 144 x 72 pt gives left 480 -
    ''' 72 = 408 and top 270 - 36 = 234. Cancel must leave the slide empty.
    ''' </summary>
    <Theory>
    <InlineData("Open", 1)>
    <InlineData("Cancel", 0)>
    Public Sub ImportImageFileInsertsThePictureAtItsPixelSize(sAnswer As String, nShapes As Integer)
        Dim sFile As String = PictureFile()
        m_host.ClickAndCheckForm("btnImportImageFile", "DialogForm",
                                 Sub(f)
                                     f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = sFile
                                     f.Controls.OfType(Of Button)().First(Function(c) c.Text = sAnswer).PerformClick()
                                 End Sub)
        Assert.Equal(nShapes, Slide.Shapes.Count)
        If nShapes = 0 Then Return
        Assert.Same(Slide.Shapes(1), Selected()(0))
        Frame(Slide.Shapes(1), 408, 234, 144, 72)
        Assert.Equal(MsoShapeType.msoPicture, Slide.Shapes(1).Type)
    End Sub

    ''' <summary>
    ''' Clearing the clipboard first forces the refusal message. A picture is then inserted at
    ''' native size, copied and deleted, so the pasted picture is the only shape and must land on
    ''' the same centred 144 x 72 pt box.
    ''' </summary>
    <Fact>
    Public Sub ImportImageClipboardPastesACopiedPictureAtItsPixelSize()
        Clipboard.Clear()
        m_host.Click("btnImportImageClipboard")
        Assert.Equal({"画像の挿入: 画像データがクリップボードにありません。"}, m_host.Messages)
        Dim shp = Slide.Shapes.AddPicture(PictureFile(), MsoTriState.msoFalse, MsoTriState.msoTrue, 0, 0)
        shp.Copy()
        shp.Delete()
        m_host.Click("btnImportImageClipboard")
        Assert.Equal(1, Slide.Shapes.Count)
        Assert.Same(Slide.Shapes(1), Selected()(0))
        Frame(Slide.Shapes(1), 408, 234, 144, 72)
    End Sub
#End Region

End Class
