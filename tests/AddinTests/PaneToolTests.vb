Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The task-pane tools: each ribbon button opens its pane, the test selects shapes, fills
''' the pane's fields and presses its buttons as a user does, then checks the shapes.
''' </summary>
Public Class PaneToolTests

    ''' <summary>
    ''' Each test instance has its own host; Shapes reads through it to the slide shown in the
    ''' active window on every access.
    ''' </summary>
    Private ReadOnly m_host As New AddinHost()

    Private ReadOnly Property Shapes As PowerPoint.Shapes
        Get
            Return m_host.App.ActiveWindow.View.Slide.Shapes
        End Get
    End Property

    ''' <summary>Raises the control's Click (or MouseDown) with the left button, as a mouse click does.</summary>
    Private Shared Sub Raise(ctl As Control, Optional sEvent As String = "OnClick")
        ' OnClick and OnMouseDown are protected, so reflection looks them up as non-public
        ' instance methods. A MouseEventArgs fits both, because OnClick takes EventArgs. DoEvents
        ' then lets the handlers and any queued UI work finish before the test checks the shapes.
        ctl.GetType().GetMethod(sEvent, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
        Application.DoEvents()
    End Sub

    Private Function AddShape(nType As MsoAutoShapeType, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, Optional bSelect As Boolean = True) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Shapes.AddShape(nType, fLeft, fTop, fWidth, fHeight)
        ' With bSelect False the shape stays out of the selection, which makes it a shape the job
        ' must ignore. Otherwise msoFalse adds it to the selection in creation order.
        If bSelect Then shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Function Rect(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, Optional bSelect As Boolean = True) As PowerPoint.Shape
        Return AddShape(MsoAutoShapeType.msoShapeRectangle, fLeft, fTop, fWidth, fHeight, bSelect)
    End Function

    ''' <summary>Left, top, width and height of every shape on the slide.</summary>
    Private Function Boxes() As List(Of String)
        Dim lst As New List(Of String)
        For Each shp As PowerPoint.Shape In Shapes
            ' Rounding to one decimal place keeps float noise in COM geometry from breaking the
            ' before-and-after snapshots. It also lets expected boxes be written as
            ' "160,100,60,40".
            lst.Add(String.Format("{0:0.#},{1:0.#},{2:0.#},{3:0.#}", shp.Left, shp.Top, shp.Width, shp.Height))
        Next
        Return lst
    End Function

    ''' <summary>Presses the pane's button and checks that it shows only this message and leaves the slide as it was.</summary>
    Private Sub AssertRefused(uc As Control, sButton As String, sMessage As String)
        ' Only left, top, width and height go into the snapshot; colours are not part of this
        ' check.
        Dim lstBefore As List(Of String) = Boxes()
        Press(uc, sButton)
        Assert.Equal({sMessage}, m_host.Messages)
        Assert.Equal(lstBefore, Boxes())
    End Sub

    Private Function FilledRect(fLeft As Single, nColor As Integer) As PowerPoint.Shape
        ' The function name serves as its result variable. The rectangle is 50 x 40 at top 100,
        ' selected, and then filled.
        FilledRect = Rect(fLeft, 100, 50, 40)
        FilledRect.Fill.ForeColor.RGB = nColor
    End Function

    ''' <summary>X and Y of every node of the shape.</summary>
    Private Shared Function NodePoints(shp As PowerPoint.Shape) As List(Of PointF)
        Dim lst As New List(Of PointF)
        For Each nd As PowerPoint.ShapeNode In shp.Nodes
            ' Points(1, 1) and Points(1, 2) are the x and y of the node's single point.
            lst.Add(New PointF(nd.Points(1, 1), nd.Points(1, 2)))
        Next
        Return lst
    End Function

    Private Shared Sub AssertBox(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, shp As PowerPoint.Shape)
        ' The tolerance is 0.05 pt, wider than the 0.01 in the layout tests, because expected
        ' values here are rounded to one or two decimals, such as 86.6 for 50 × tan 60°.
        Assert.Equal({fLeft, fTop, fWidth, fHeight}, {shp.Left, shp.Top, shp.Width, shp.Height}, New SingleNear())
    End Sub

    Private Class SingleNear
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(a As Single, b As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(a - b) < 0.05
        End Function
        ''' <summary>
        ''' Values within tolerance must share a hash, and no rounding of the value can guarantee
        ''' that, so the hash is constant; only Equals matters to Assert.Equal.
        ''' </summary>
        Public Overloads Function GetHashCode(a As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            Return 0
        End Function
    End Class

#Region "移動・リサイズ"

    ''' <summary>
    ''' Both selected shapes move by the same amount. 12.5 pt left and 12.5 pt down take (100, 100)
    ''' to (87.5, 112.5) and (200, 150) to (187.5, 162.5).
    ''' </summary>
    <Fact>
    Public Sub ShapeMove_ArrowsMoveEverySelectedShapeByTheAmount()
        Dim shp1 = Rect(100, 100, 50, 40)
        Dim shp2 = Rect(200, 150, 30, 30)
        Dim uc = OpenPane("btnShapesMove")
        SetField(uc, "nudAmount", 12.5)
        Press(uc, "pbxLeft")
        Press(uc, "pbxLower")
        AssertBox(87.5, 112.5, 50, 40, shp1)
        AssertBox(187.5, 162.5, 30, 30, shp2)
    End Sub

    <Fact>
    Public Sub ShapeMove_NothingSelectedAsksForAShape()
        Dim uc = OpenPane("btnShapesMove")
        AssertRefused(uc, "pbxRight", "図形選択: 図形を選択して下さい。")
    End Sub

    ''' <summary>
    ''' A height rate of 0 means following the width rate: 50 % of 200 x 100 gives 100 x 50, with
    ''' left and top unchanged.
    ''' </summary>
    <Fact>
    Public Sub Resize_ZeroHeightRateKeepsTheRatio()
        Dim shp = Rect(100, 100, 200, 100)
        Dim uc = OpenPane("btnResize")
        SetField(uc, "nudWidthRate", 50)
        SetField(uc, "nudHeightRate", 0)
        Press(uc, "btnResize")
        AssertBox(100, 100, 100, 50, shp)
    End Sub

    ''' <summary>
    ''' Both panes name their apply button btnResize, so one case list covers the percentage pane
    ''' and the pixel pane.
    ''' </summary>
    <Theory>
    <InlineData("btnResize", "nudWidthRate", "nudHeightRate")>
    <InlineData("btnPixelResize", "nudPxWidth", "nudPxHeight")>
    Public Sub Resize_BothSizesZeroIsRefused(sButton As String, sWidth As String, sHeight As String)
        Rect(100, 100, 200, 100)
        Dim uc = OpenPane(sButton)
        SetField(uc, sWidth, 0)
        SetField(uc, sHeight, 0)
        AssertRefused(uc, "btnResize", "図形リサイズ: 横幅・高さ共に0にはできません。")
    End Sub

    ''' <summary>
    ''' With an amount of 5, growing the left edge takes left 100 to 95 and width 50 to 55, while
    ''' the right edge stays at 150. Shrinking the top takes top 100 to 105 and height 40 to 35,
    ''' while the bottom stays at 140.
    ''' </summary>
    <Theory>
    <InlineData("btnResizeByPoint")>
    <InlineData("btnResizeByPoint2")>
    Public Sub RegionResize_LeftGrowsAndTopShrinksKeepingTheOppositeSides(sButton As String)
        Dim shp = Rect(100, 100, 50, 40)
        Dim uc = OpenPane(sButton)
        SetField(uc, "nudAmount", 5)
        Press(uc, "pbxLeftInc")
        Press(uc, "pbxTopDec")
        AssertBox(95, 105, 55, 35, shp)
    End Sub

    <Fact>
    Public Sub RegionResize_RotatedShapeIsRefused()
        Dim shp = Rect(100, 100, 50, 40)
        shp.Rotation = 30
        Dim uc = OpenPane("btnResizeByPoint")
        AssertRefused(uc, "pbxRightInc", "リージョンサイズ変更: リージョンサイズ変更は回転角が0度でなければいけません。")
    End Sub

    ''' <summary>
    ''' 300 px at 150 px an inch is 2 in, or 144 pt. A height of 0 keeps the 2:1 ratio, giving 72
    ''' pt, and the pane then shows 150 px for the height. The cm boxes read 144 / 72 × 2.54 = 5.08
    ''' and 2.54, and the outline is turned off.
    ''' </summary>
    <Fact>
    Public Sub PixelResize_SetsThePointSizeAt150Dpi()
        Dim shp = Rect(100, 100, 200, 100)
        Dim uc = OpenPane("btnPixelResize")
        SetField(uc, "nudPxWidth", 300)
        SetField(uc, "nudPxHeight", 0)
        Press(uc, "btnResize")
        AssertBox(100, 100, 144, 72, shp)
        Assert.Equal(MsoTriState.msoFalse, shp.Line.Visible)
        Assert.Equal({"5.08", "2.54"}, {uc.Controls.Find("txbCmWidth", True)(0).Text, uc.Controls.Find("txbCmHeight", True)(0).Text})
        Assert.Equal(150D, DirectCast(uc.Controls.Find("nudPxHeight", True)(0), NumericUpDown).Value)
    End Sub

#End Region

#Region "接続・連続コピー"

    ''' <summary>
    ''' The marker puts the second shape's left edge on the first shape's right edge (200) and
    ''' centres it vertically: the first shape's centre y is 130, and 130 minus half of 20 gives top
    ''' 120. The first shape does not move, and the pressed marker turns orange.
    ''' </summary>
    <Fact>
    Public Sub ShapeJoin_MarkerPutsTheSecondShapeAgainstTheFirst()
        Dim shp1 = Rect(100, 100, 100, 60)
        Dim shp2 = Rect(300, 300, 40, 20)
        Dim uc = OpenPane("btnJoinShape")
        Press(uc, "pbxRightCener")
        AssertBox(100, 100, 100, 60, shp1)
        AssertBox(200, 120, 40, 20, shp2)
        Assert.Equal(Color.Orange, uc.Controls.Find("pbxRightCener", True)(0).BackColor)
    End Sub

    ''' <summary>
    ''' With one shape selected the pane refuses, whichever marker is pressed.
    ''' </summary>
    <Fact>
    Public Sub ShapeJoin_NeedsTwoShapes()
        Rect(300, 300, 40, 20)
        Dim uc = OpenPane("btnJoinShape")
        AssertRefused(uc, "pbxLeftTop", "図形選択: 図形を2つ選択して下さい。")
    End Sub

    ''' <summary>
    ''' The Join rules place the visible box of the second shape (rotated 90°: 20 wide, 40 high) against the
    ''' visible box of the first (100, 100, 100 x 60); the Any rules move along one axis only.
    ''' </summary>
    <Theory>
    <InlineData("JoinLeftTop", 80, 100)>
    <InlineData("JoinLeftBottom", 80, 120)>
    <InlineData("JoinRightBottom", 200, 120)>
    <InlineData("JoinTopCenter", 140, 60)>
    <InlineData("JoinBottomRight", 180, 160)>
    <InlineData("JoinCornerCornerTopRight", 200, 60)>
    <InlineData("JoinCornerBottomLeft", 80, 160)>
    <InlineData("JoinLeftAny", 80, 290)>
    <InlineData("JoinBottomAny", 310, 160)>
    Public Sub JoinRules_PlaceTheVisibleBoxOfARotatedShape(sRule As String, fLeft As Single, fTop As Single)
        ' Each rule is a public shared method with no parameters, called by name through
        ' reflection and acting on the current selection. The second shape's centre is (320, 310),
        ' so its visible box starts at (310, 290). For example, JoinTopCenter centres it over x
        ' 150 (left 140) and puts its bottom on y 100 (top 60).
        Rect(100, 100, 100, 60)
        Dim shp2 = Rect(300, 300, 40, 20)
        shp2.Rotation = 90
        GetType(PowerPointAddinRenroRen.cShapeUtil).GetMethod(sRule).Invoke(Nothing, Nothing)
        Dim rc As RectangleF = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(shp2)
        Assert.Equal({fLeft, fTop, 20.0F, 40.0F}, {rc.Left, rc.Top, rc.Width, rc.Height}, New SingleNear())
    End Sub

    ''' <summary>
    ''' Each copy grows by 10 % and sits right against the previous one, centred on the same line.
    ''' The first copy is 55 x 44 at left 100 + 50 = 150, top 120 - 22 = 98; the second is 60.5 x
    ''' 48.4 at left 150 + 55 = 205, top 120 - 24.2 = 95.8. The selection ends on the last copy.
    ''' </summary>
    <Fact>
    Public Sub CopyLocate_ChainsScaledCopiesCentredToTheRight()
        Dim shp = Rect(100, 100, 50, 40)
        Dim uc = OpenPane("btnCopyLocate")
        SetField(uc, "nudTimes", 2)
        SetField(uc, "nudIncrement", 10)
        SetField(uc, "rbtnLocateCenter", True)
        Press(uc, "pbxRight")
        Assert.Equal(3, Shapes.Count)
        AssertBox(100, 100, 50, 40, shp)
        AssertBox(150, 98, 55, 44, Shapes(2))
        AssertBox(205, 95.8, 60.5, 48.4, Shapes(3))
        Assert.Same(Shapes(3), m_host.App.ActiveWindow.Selection.ShapeRange(1))
    End Sub

    ''' <summary>
    ''' The set button gives the selected shape a red outline. With both shapes then selected,
    ''' delete removes only the red-marked one, so shp1, which was unselected at marking, survives.
    ''' </summary>
    <Fact>
    Public Sub CopyLocate_DeletesOnlyTheShapesMarkedRed()
        Dim shp1 = Rect(100, 100, 50, 40, False)
        Dim shp2 = Rect(200, 100, 50, 40)
        Dim uc = OpenPane("btnCopyLocate")
        Press(uc, "btnDeleteColorSet")
        Assert.Equal(RGB(255, 0, 0), shp2.Line.ForeColor.RGB)
        shp1.Select()
        shp2.Select(MsoTriState.msoFalse)
        Press(uc, "btnDeleteShapes")
        Assert.Equal(1, Shapes.Count)
        Assert.Same(shp1, Shapes(1))
    End Sub

#End Region

#Region "作図"

    ''' <summary>
    ''' The rectangle becomes one freeform with the same box, made of its outer path plus a hole
    ''' inset by the line width.
    ''' </summary>
    <Fact>
    Public Sub ShapeLine_TurnsAShapeIntoAFrameOfTheWidth()
        Rect(100, 100, 100, 60)
        Dim uc = OpenPane("btnShapeLine")
        SetField(uc, "nudLineWidth", 5)
        Press(uc, "btnOK")
        Assert.Equal(1, Shapes.Count)
        Dim shp As PowerPoint.Shape = Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        AssertBox(100, 100, 100, 60, shp)
        ' The outer outline and the hole cut 5 pt inside it.
        Dim lst = NodePoints(shp)
        Assert.Contains(New PointF(105, 105), lst)
        Assert.Contains(New PointF(195, 155), lst)
    End Sub

    ''' <summary>
    ''' The 100 pt horizontal line is replaced by a filled bar as long as the line and as thick as
    ''' the width, with its outline hidden.
    ''' </summary>
    <Fact>
    Public Sub ShapeLine_TurnsALineIntoABar()
        Shapes.AddLine(100, 100, 200, 100).Select()
        Dim uc = OpenPane("btnShapeLine")
        SetField(uc, "nudLineWidth", 6)
        Press(uc, "btnOK")
        Assert.Equal(1, Shapes.Count)
        AssertBox(100, 100, 100, 6, Shapes(1))
        Assert.Equal(MsoTriState.msoFalse, Shapes(1).Line.Visible)
    End Sub

    ''' <summary>
    ''' The base (100 wide at y 150) is kept and the apex is set to 60°. The height becomes 50 × tan
    ''' 60° ≈ 86.6, so the top moves up to 150 - 86.6.
    ''' </summary>
    <Fact>
    Public Sub TriangleIsosceles_SetsTheApexAngleKeepingTheBase()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeIsoscelesTriangle, 100, 100, 100, 50)
        Dim uc = OpenPane("btnTriangleIsosceles")
        SetField(uc, "nudTopAngle", 60)
        Press(uc, "btnOK")
        AssertBox(100, 150 - 86.6, 100, 86.6, shp)
    End Sub

    <Fact>
    Public Sub TriangleIsosceles_RefusesOtherShapes()
        Rect(100, 100, 100, 50)
        Dim uc = OpenPane("btnTriangleIsosceles")
        AssertRefused(uc, "btnOK", "三角形: 二等辺三角形を選択して下さい。")
    End Sub

    ''' <summary>
    ''' The base stays 100 long at y 150. With 30°, the height becomes 100 × tan 30° ≈ 57.74, and
    ''' the top rises to match.
    ''' </summary>
    <Fact>
    Public Sub TriangleRight_SetsTheBaseAngleKeepingTheBase()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRightTriangle, 100, 100, 100, 50)
        Dim uc = OpenPane("btnTriangleRight")
        SetField(uc, "nudTopAngle", 30)
        Press(uc, "btnOK")
        AssertBox(100, 150 - 57.74, 100, 57.74, shp)
    End Sub

    <Fact>
    Public Sub TriangleRight_RotatedTriangleIsRefused()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRightTriangle, 100, 100, 100, 50)
        shp.Rotation = 10
        Dim uc = OpenPane("btnTriangleRight")
        AssertRefused(uc, "btnOK", "角度: 回転角が0度ではありません。")
    End Sub

    ''' <summary>
    ''' One direction stores 30 and 120 straight into the two adjustments; the other stores them
    ''' negated and swapped, as -120 and -30.
    ''' </summary>
    <Theory>
    <InlineData("rbtnLeft", -120, -30)>
    <InlineData("rbtnRight", 30, 120)>
    Public Sub Arc_SetsTheStartAndEndAnglesInTheDirection(sDirection As String, fAdj1 As Single, fAdj2 As Single)
        Dim shp = AddShape(MsoAutoShapeType.msoShapeArc, 100, 100, 80, 80)
        Dim uc = OpenPane("btnArc")
        SetField(uc, "nudAngleStart", 30)
        SetField(uc, "nudAngleEnd", 120)
        SetField(uc, sDirection, True)
        Press(uc, "btnOK")
        Assert.Equal({fAdj1, fAdj2}, {shp.Adjustments(1), shp.Adjustments(2)})
    End Sub

    ''' <summary>
    ''' A refusal must leave the arc's adjustments at -90 and 0.
    ''' </summary>
    <Fact>
    Public Sub Arc_SameStartAndEndIsRefused()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeArc, 100, 100, 80, 80)
        Dim uc = OpenPane("btnArc")
        SetField(uc, "nudAngleStart", 45)
        SetField(uc, "nudAngleEnd", 45)
        AssertRefused(uc, "btnOK", "円弧: 開始角度と終了角度が同じです。")
        Assert.Equal({-90.0F, 0.0F}, {shp.Adjustments(1), shp.Adjustments(2)})
    End Sub

    ''' <summary>
    ''' Each cell is the rectangle's size divided by the counts, 300/3 by 200/2 = 100 x 100. The 5
    ''' pt spacing is added between cells, so each step is 105 and the grid reaches 410 across and
    ''' 305 down. This format keeps full precision, unlike Boxes.
    ''' </summary>
    <Fact>
    Public Sub DevideRectangle_DividesIntoRowsAndColumnsWithSpacing()
        Rect(100, 100, 300, 200)
        Dim uc = OpenPane("btnDevideRectangle")
        SetField(uc, "nudRow", 2)
        SetField(uc, "nudColumn", 3)
        SetField(uc, "nudSpace", 5)
        Press(uc, "btnOK")
        Dim lstBoxes As New List(Of String)
        For Each shp As PowerPoint.Shape In Shapes
            lstBoxes.Add(String.Format("{0},{1},{2},{3}", shp.Left, shp.Top, shp.Width, shp.Height))
        Next
        Assert.Equal({"100,100,100,100", "205,100,100,100", "310,100,100,100", "100,205,100,100", "205,205,100,100", "310,205,100,100"}, lstBoxes)
    End Sub

    <Fact>
    Public Sub DevideRectangle_RefusesOtherShapes()
        AddShape(MsoAutoShapeType.msoShapeOval, 100, 100, 300, 200)
        Dim uc = OpenPane("btnDevideRectangle")
        AssertRefused(uc, "btnOK", "四角形分割: 四角形を選択して下さい。")
    End Sub

    ''' <summary>
    ''' At scale 10, 10 cm by 5 cm becomes 1 cm by 0.5 cm, which is 28.35 by 14.17 pt at 72 / 2.54
    ''' pt per cm. The width label is centred on x 100 + 14.17 and sits on the top edge; the height
    ''' label starts at the right edge, 128.35. The shape and both labels end up selected.
    ''' </summary>
    <Fact>
    Public Sub Ruler_AppliesRealSizeOverScaleAndMeasuresBack()
        Dim shp = Rect(100, 100, 50, 50)
        Dim uc = OpenPane("btnRuler")
        SetField(uc, "nudScale", 10)
        SetField(uc, "nudWidth", 10)
        SetField(uc, "nudHeight", 5)
        SetField(uc, "ckbxAddAlsoLabel", True)
        Press(uc, "btnAddScale")
        AssertBox(100, 100, 28.35, 14.17, shp)
        Assert.Equal(MsoTriState.msoFalse, shp.Line.Visible)
        ' The cm labels: the width centred above, the height at the right side.
        Dim shpW As PowerPoint.Shape = Shapes(2), shpH As PowerPoint.Shape = Shapes(3)
        Assert.Equal({"10.0", "5.0"}, {shpW.TextFrame.TextRange.Text, shpH.TextFrame.TextRange.Text})
        Assert.Equal({114.17F, 100.0F, 128.35F}, {shpW.Left + shpW.Width / 2, shpW.Top + shpW.Height, shpH.Left}, New SingleNear())
        Assert.Equal(3, m_host.App.ActiveWindow.Selection.ShapeRange.Count)
        Rect(300, 100, 72, 36).Select()
        ' Measuring reverses the scale: 72 pt is 2.54 cm, and times 10 gives 25.4; likewise 36 pt
        ' gives 12.7.
        Press(uc, "btnMeasure")
        Assert.Equal(25.4D, DirectCast(uc.Controls.Find("nudWidth", True)(0), NumericUpDown).Value, 1)
        Assert.Equal(12.7D, DirectCast(uc.Controls.Find("nudHeight", True)(0), NumericUpDown).Value, 1)
        ' A flat line measures at the box's smallest value.
        Shapes.AddLine(100, 300, 200, 300).Select()
        Press(uc, "btnMeasure")
        Assert.Equal(0.1D, DirectCast(uc.Controls.Find("nudHeight", True)(0), NumericUpDown).Value)
    End Sub

#End Region

#Region "色"

    ''' <summary>
    ''' All three shapes are selected and the first one's fill is the reference. The search keeps
    ''' only shapes with that fill, in slide order, and delete removes the shapes found.
    ''' </summary>
    <Fact>
    Public Sub ColorFind_SelectsTheShapesWithTheFirstOnesFillAndDeletesThem()
        Dim shpRed1 = FilledRect(100, RGB(255, 0, 0))
        Dim shpBlue = FilledRect(200, RGB(0, 0, 255))
        Dim shpRed2 = FilledRect(300, RGB(255, 0, 0))
        Dim uc = OpenPane("btnColorFind")
        Press(uc, "btnSearch")
        Dim sel = m_host.App.ActiveWindow.Selection.ShapeRange
        Assert.Equal(2, sel.Count)
        Assert.Same(shpRed1, sel(1))
        Assert.Same(shpRed2, sel(2))
        Press(uc, "btnDelete")
        Assert.Equal(1, Shapes.Count)
        Assert.Same(shpBlue, Shapes(1))
    End Sub

    ''' <summary>
    ''' With the slide option, the single selected shape is the reference and the whole slide is
    ''' searched. The line option compares outline colour, so shpOther, which keeps its default
    ''' outline, is left out.
    ''' </summary>
    <Fact>
    Public Sub ColorFind_WholeSlideByLineColour()
        Dim shpRef = Rect(100, 100, 50, 40)
        Dim shpSame = Rect(200, 100, 50, 40)
        Dim shpOther = Rect(300, 100, 50, 40)
        shpRef.Line.ForeColor.RGB = RGB(0, 128, 0)
        shpSame.Line.ForeColor.RGB = RGB(0, 128, 0)
        shpRef.Select()
        Dim uc = OpenPane("btnColorFind")
        SetField(uc, "rbtnSlide", True)
        SetField(uc, "rbtnLine", True)
        Press(uc, "btnSearch")
        Dim sel = m_host.App.ActiveWindow.Selection.ShapeRange
        Assert.Equal(2, sel.Count)
        Assert.Same(shpRef, sel(1))
        Assert.Same(shpSame, sel(2))
    End Sub

    ''' <summary>
    ''' In slide mode the reference must be a single shape, so a selection of two is refused.
    ''' </summary>
    <Fact>
    Public Sub ColorFind_WholeSlideNeedsOneReferenceShape()
        Rect(100, 100, 50, 40)
        Rect(200, 100, 50, 40)
        Dim uc = OpenPane("btnColorFind")
        SetField(uc, "rbtnSlide", True)
        AssertRefused(uc, "btnSearch", "図形選択: 図形を1つ選択して下さい。")
    End Sub

#End Region

#Region "塗りつぶし"

    ''' <summary>The 16 x 16 swatches of a palette tab, row by row.</summary>
    Private Shared Function Swatches(uc As Control, sTab As String) As List(Of PictureBox)
        ' Only picture boxes 16 px wide count as swatches. Ordering by top and then left gives
        ' row-major order, so index 0 is the top-left swatch.
        Return uc.Controls.Find(sTab, True)(0).Controls.OfType(Of PictureBox)().Where(Function(p) p.Width = 16).
            OrderBy(Function(p) p.Top).ThenBy(Function(p) p.Left).ToList()
    End Function

    Private Shared Function Swatch(uc As Control, sTab As String, clr As Color) As PictureBox
        ' Colours are matched on ARGB values, because Color equality also compares names.
        Return Swatches(uc, sTab).First(Function(p) p.BackColor.ToArgb() = clr.ToArgb())
    End Function

    ''' <summary>Runs the action with the application-data folder (quick palette) in a new empty folder.</summary>
    Private Shared Sub WithAppData(act As Action)
        Dim sOld As String = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "PaneToolTests" & Guid.NewGuid().ToString("N"))
        ' The variable is changed for the whole process. The Finally restores the old value even
        ' when act throws, and deletes the temp folder together with any quick-save data in it.
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sDir)
        Try
            ' The ribbon's Load makes this folder; here it is made for the new application-data folder.
            IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\WeOfficeAddin\PowerPoint")
            act()
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", sOld)
            IO.Directory.Delete(sDir, True)
        End Try
    End Sub

    ''' <summary>
    ''' A classic swatch is clicked while the fill option is on. Then, with the line option on, a
    ''' theme swatch is raised through MouseDown. Both selected shapes end with red fill and the
    ''' orange outline.
    ''' </summary>
    <Fact>
    Public Sub ColorPaint_SwatchesPaintTheFillOrTheLine()
        Dim shp1 = Rect(100, 100, 50, 40)
        Dim shp2 = Rect(200, 100, 50, 40)
        Dim uc = OpenPane("btnColorPaint")
        Raise(Swatch(uc, "tpClassicColor", Color.FromArgb(255, 0, 0)))
        SetField(uc, "rbtnLine", True)
        Raise(Swatch(uc, "tpColor", Color.FromArgb(237, 125, 49)), "OnMouseDown")
        For Each shp In {shp1, shp2}
            Assert.Equal(RGB(255, 0, 0), shp.Fill.ForeColor.RGB)
            Assert.Equal(RGB(237, 125, 49), shp.Line.ForeColor.RGB)
        Next
    End Sub

    ''' <summary>
    ''' With a line in the selection, painting the fill is refused with one message and the
    ''' rectangle keeps its colour.
    ''' </summary>
    <Fact>
    Public Sub ColorPaint_FillIsRefusedWhenALineIsSelected()
        Dim shp = Rect(100, 100, 50, 40)
        Dim nColor As Integer = shp.Fill.ForeColor.RGB
        Shapes.AddLine(100, 200, 200, 200).Select(MsoTriState.msoFalse)
        Dim uc = OpenPane("btnColorPaint")
        Raise(Swatch(uc, "tpClassicColor", Color.FromArgb(255, 0, 0)))
        Assert.Equal({"塗りつぶし: 選択図形に線が含まれています。"}, m_host.Messages)
        Assert.Equal(nColor, shp.Fill.ForeColor.RGB)
    End Sub

    ''' <summary>
    ''' 40 % becomes 0.4 transparency, compared to three places. The non button resets it to 0, and
    ''' the full button hides the fill. With the line option on, the unavailable swatch hides the
    ''' outline.
    ''' </summary>
    <Fact>
    Public Sub ColorPaint_TransparencyButtonsAndNoFill()
        Dim shp = Rect(100, 100, 50, 40)
        Dim uc = OpenPane("btnColorPaint")
        SetField(uc, "nudTransparency", 40)
        Press(uc, "btnTransparencyGo")
        Assert.Equal(0.4F, shp.Fill.Transparency, 3)
        Press(uc, "btnTransparentNon")
        Assert.Equal(0.0F, shp.Fill.Transparency)
        Press(uc, "btnTransparentFull")
        Assert.Equal(MsoTriState.msoFalse, shp.Fill.Visible)
        SetField(uc, "rbtnLine", True)
        Press(uc, "pbxUnavailable")
        Assert.Equal(MsoTriState.msoFalse, shp.Line.Visible)
    End Sub

    <Fact>
    Public Sub ColorPaint_EyedropperPaletteIsQuickSavedAndLoaded()
        WithAppData(
            Sub()
                FilledRect(100, RGB(255, 0, 0))
                FilledRect(200, RGB(0, 0, 255))
                FilledRect(300, RGB(255, 0, 0))
                Dim uc = OpenPane("btnColorPaint")
                ' The eyedropper reads the selected fills (red, blue, red) and keeps each colour
                ' once, in order. The third swatch stays white, as an empty slot.
                Press(uc, "pbxInjecter")
                Dim lst = Swatches(uc, "tpExtraction")
                Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.White.ToArgb()}, lst.Take(3).Select(Function(p) p.BackColor.ToArgb()))
                Press(uc, "pbxPalleteSaveQuick")

                Dim shpGreen = FilledRect(400, RGB(0, 128, 0))
                shpGreen.Select()
                ' With only the green shape selected, picking again overwrites swatch 0. lst still
                ' holds the same controls, so it sees both this change and the loaded colours.
                Press(uc, "pbxInjecter")
                Assert.Equal(Color.FromArgb(0, 128, 0).ToArgb(), lst(0).BackColor.ToArgb())
                Press(uc, "pbxPalleteLoadQuick")
                Assert.Equal({Color.Red.ToArgb(), Color.Blue.ToArgb(), Color.White.ToArgb()}, lst.Take(3).Select(Function(p) p.BackColor.ToArgb()))
                ' A loaded swatch paints like any other; an empty one does nothing.
                Raise(lst(2))
                Assert.Equal(RGB(0, 128, 0), shpGreen.Fill.ForeColor.RGB)
                Raise(lst(1))
                Assert.Equal(RGB(0, 0, 255), shpGreen.Fill.ForeColor.RGB)
                Assert.Empty(m_host.Messages)
            End Sub)
    End Sub

    ''' <summary>
    ''' 61 shapes give reds 0 to 60, but the tab has 60 swatches. The first 60 colours fill them in
    ''' order, the 61st is dropped, and no message is shown.
    ''' </summary>
    <Fact>
    Public Sub ColorPaint_EyedropperFillsTheSixtySwatchesFromMoreColours()
        For n As Integer = 0 To 60
            FilledRect(n * 5, RGB(n, 0, 0))
        Next
        Dim uc = OpenPane("btnColorPaint")
        Press(uc, "pbxInjecter")
        Assert.Empty(m_host.Messages)
        Dim lst = Swatches(uc, "tpExtraction")
        Assert.Equal(60, lst.Count)
        Assert.Equal(Color.FromArgb(0, 0, 0).ToArgb(), lst(0).BackColor.ToArgb())
        Assert.Equal(Color.FromArgb(59, 0, 0).ToArgb(), lst(59).BackColor.ToArgb())
    End Sub

    ''' <summary>
    ''' In the fresh folder there has been no quick save, so loading is refused with one message.
    ''' </summary>
    <Fact>
    Public Sub ColorPaint_QuickLoadWithoutAQuickSave()
        WithAppData(
            Sub()
                Dim uc = OpenPane("btnColorPaint")
                AssertRefused(uc, "pbxPalleteLoadQuick", "クイック読込: クイック保存されていません。")
            End Sub)
    End Sub

#End Region

#Region "放射分割"

    ''' <summary>
    ''' A 100 x 100 circle is cut into two pieces. From 0° the cut is horizontal, giving upper and
    ''' lower 100 x 50 halves; from 90° it is vertical, giving left and right 50 x 100 halves. The
    ''' original is replaced and both pieces are selected.
    ''' </summary>
    <Theory>
    <InlineData("rbtnStarAngle00", "100,100,100,50", "100,150,100,50")>
    <InlineData("rbtnStarAngle90", "100,100,50,100", "150,100,50,100")>
    Public Sub SliceRadial_CutsHalvesFromTheStartAngle(sStart As String, sPiece1 As String, sPiece2 As String)
        AddShape(MsoAutoShapeType.msoShapeOval, 100, 100, 100, 100)
        Dim uc = OpenPane("btnSliceByRadial")
        SetField(uc, "nudPices", 2)
        SetField(uc, sStart, True)
        Press(uc, "btnOK")
        ' Boxes lists the shapes in slide order, so the piece listed first is the first one on the
        ' slide.
        Assert.Equal({sPiece1, sPiece2}, Boxes())
        Assert.Equal(2, m_host.App.ActiveWindow.Selection.ShapeRange.Count)
    End Sub

    ''' <summary>Four pieces from 0°: the first ends at 3 o'clock, the next ones follow counter-clockwise.</summary>
    <Fact>
    Public Sub SliceRadial_SectorsOfARectangleReachItsCorners()
        ' SliceRadial is called directly with the shape, four pieces and a start angle of 0. Each
        ' piece's box is a quarter of 120 x 80, that is 60 x 40, and the original no longer
        ' appears among the slide's boxes.
        Dim shp = Rect(100, 100, 120, 80)
        Dim lst = PowerPointAddinRenroRen.cShapeUtil.SliceRadial(shp, 4, 0)
        Assert.Equal(4, lst.Count)
        Assert.Equal({"160,100,60,40", "100,100,60,40", "100,140,60,40", "160,140,60,40"}, Boxes())
    End Sub

    ''' <summary>
    ''' A line is refused with one message before anything is cut.
    ''' </summary>
    <Fact>
    Public Sub SliceRadial_RefusesALine()
        Shapes.AddLine(100, 100, 200, 150).Select()
        Dim uc = OpenPane("btnSliceByRadial")
        AssertRefused(uc, "btnOK", "リージョン: 線は指定できません。")
    End Sub

#End Region

#Region "枠化の規則"

    ''' <summary>
    ''' The 100 x 60 shape turned 90° has centre (150, 130) and visible box (120, 80, 60 x 100). The
    ''' frame is built upright on that box and replaces the original, and its hole corners sit 5 pt
    ''' inside, at (125, 85) and (175, 175).
    ''' </summary>
    <Fact>
    Public Sub MakeFrameshape_RotatedShapeGetsTheHoleOnItsVisibleCentre()
        Dim shp = Rect(100, 100, 100, 60)
        shp.Rotation = 90
        Dim shpFrame = PowerPointAddinRenroRen.cShapeUtil.MakeFrameshape(shp, 5)
        Assert.Equal(1, Shapes.Count)
        AssertBox(120, 80, 60, 100, shpFrame)
        Dim lst = NodePoints(shpFrame)
        Assert.Contains(lst, Function(p) Math.Abs(p.X - 125) < 0.05 AndAlso Math.Abs(p.Y - 85) < 0.05)
        Assert.Contains(lst, Function(p) Math.Abs(p.X - 175) < 0.05 AndAlso Math.Abs(p.Y - 175) < 0.05)
    End Sub

    ''' <summary>A line drawn from top right to bottom left (flipped) becomes a bar along that diagonal.</summary>
    <Fact>
    Public Sub MakeFrameshapeLine_FlippedLineGivesABarAlongItsDiagonal()
        ' The line runs from (200, 100) to (100, 200). The bar replaces it, and its box starts at
        ' (100, 100).
        Dim shpLine = Shapes.AddLine(200, 100, 100, 200)
        Dim shpBar = PowerPointAddinRenroRen.cShapeUtil.MakeFrameshapeLine(shpLine, 6)
        Assert.Equal(1, Shapes.Count)
        Assert.Equal(100.0F, shpBar.Left, 1)
        Assert.Equal(100.0F, shpBar.Top, 1)
        Dim lst = NodePoints(shpBar)
        ' The topmost corner is at the right, the lowest at the left.
        Dim ptTop = lst.OrderBy(Function(p) p.Y).First()
        Dim ptBottom = lst.OrderBy(Function(p) p.Y).Last()
        ' For the bar to run along this diagonal, its topmost node must lie beyond x 190 and its
        ' lowest node before x 110.
        Assert.True(ptTop.X > 190 AndAlso ptBottom.X < 110, ptTop.ToString() & " " & ptBottom.ToString())
    End Sub

#End Region

#Region "各ペインの入力チェック"

    ''' <summary>
    ''' Times 2 runs two copy steps, and each step checks the selection. Two identical messages
    ''' therefore come back, and no shape moves or is added.
    ''' </summary>
    <Fact>
    Public Sub CopyLocate_EachCopyNeedsExactlyOneShape()
        Rect(100, 100, 50, 40)
        Rect(200, 100, 50, 40)
        Dim uc = OpenPane("btnCopyLocate")
        SetField(uc, "nudTimes", 2)
        Dim lstBefore As List(Of String) = Boxes()
        Press(uc, "pbxUpper")
        Assert.Equal({"図形選択: 図形を1つ選択して下さい。", "図形選択: 図形を1つ選択して下さい。"}, m_host.Messages)
        Assert.Equal(lstBefore, Boxes())
    End Sub

    ''' <summary>
    ''' The only shape was made without selecting it, so the selection is empty.
    ''' </summary>
    <Fact>
    Public Sub ShapeLine_NothingSelectedAsksForAShape()
        Rect(100, 100, 50, 40, False)
        Dim uc = OpenPane("btnShapeLine")
        AssertRefused(uc, "btnOK", "図形選択: 図形を選択して下さい。")
    End Sub

    ''' <summary>
    ''' The refusal must also leave the pane's width field at the value set before.
    ''' </summary>
    <Fact>
    Public Sub Ruler_RotatedShapeIsNotMeasured()
        Rect(100, 100, 72, 36).Rotation = 45
        Dim uc = OpenPane("btnRuler")
        SetField(uc, "nudWidth", 3)
        AssertRefused(uc, "btnMeasure", "角度: 回転角が0度ではありません。")
        Assert.Equal(3D, DirectCast(uc.Controls.Find("nudWidth", True)(0), NumericUpDown).Value)
    End Sub

#End Region

End Class
