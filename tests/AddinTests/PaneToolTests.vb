Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The task-pane tools (issue 9): each ribbon button opens its pane, the test selects shapes, fills
''' the pane's fields and presses its buttons as a user does, then checks the shapes.
''' </summary>
Public Class PaneToolTests
    Implements IDisposable

    Private ReadOnly m_host As New AddinHost()
    Private ReadOnly m_frm As New Form()

    Private ReadOnly Property Shapes As PowerPoint.Shapes
        Get
            Return m_host.App.ActiveWindow.View.Slide.Shapes
        End Get
    End Property

    ''' <summary>Raises the button's Click and shows the pane it adds in a form, as the host docks it.</summary>
    Private Function OpenPane(sButton As String) As UserControl
        m_host.Click(sButton)
        Dim uc As UserControl = m_host.AddIn.CustomTaskPanes(m_host.AddIn.CustomTaskPanes.Count - 1).Control
        m_frm.Controls.Add(uc)
        m_frm.Show()
        Return uc
    End Function

    ''' <summary>Sets a field of the pane: a NumericUpDown's Value, a check or radio button's Checked.</summary>
    Private Shared Sub SetField(uc As Control, sName As String, objValue As Object)
        Dim ctl As Control = uc.Controls.Find(sName, True)(0)
        If TypeOf ctl Is NumericUpDown Then
            DirectCast(ctl, NumericUpDown).Value = CDec(objValue)
        ElseIf TypeOf ctl Is CheckBox Then
            DirectCast(ctl, CheckBox).Checked = CBool(objValue)
        ElseIf TypeOf ctl Is RadioButton Then
            DirectCast(ctl, RadioButton).Checked = CBool(objValue)
        Else
            ctl.Text = CStr(objValue)
        End If
    End Sub

    Private Function AddShape(nType As MsoAutoShapeType, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, Optional bSelect As Boolean = True) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Shapes.AddShape(nType, fLeft, fTop, fWidth, fHeight)
        If bSelect Then shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Function Rect(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single) As PowerPoint.Shape
        Return AddShape(MsoAutoShapeType.msoShapeRectangle, fLeft, fTop, fWidth, fHeight)
    End Function

    Private Shared Sub AssertBox(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, shp As PowerPoint.Shape)
        Assert.Equal({fLeft, fTop, fWidth, fHeight}, {shp.Left, shp.Top, shp.Width, shp.Height}, New SingleNear())
    End Sub

    Private Class SingleNear
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(a As Single, b As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(a - b) < 0.05
        End Function
        Public Overloads Function GetHashCode(a As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            Return 0
        End Function
    End Class

    Public Sub Dispose() Implements IDisposable.Dispose
        m_frm.Dispose()
    End Sub

#Region "移動・リサイズ"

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
        Press(uc, "pbxRight")
        Assert.Equal({"図形選択: 図形を選択して下さい。"}, m_host.Messages)
    End Sub

    <Fact>
    Public Sub Resize_ZeroHeightRateKeepsTheRatio()
        Dim shp = Rect(100, 100, 200, 100)
        Dim uc = OpenPane("btnResize")
        SetField(uc, "nudWidthRate", 50)
        SetField(uc, "nudHeightRate", 0)
        Press(uc, "btnResize")
        AssertBox(100, 100, 100, 50, shp)
    End Sub

    <Fact>
    Public Sub Resize_BothRatesZeroIsRefused()
        Dim shp = Rect(100, 100, 200, 100)
        Dim uc = OpenPane("btnResize")
        SetField(uc, "nudWidthRate", 0)
        SetField(uc, "nudHeightRate", 0)
        Press(uc, "btnResize")
        Assert.Equal({"図形リサイズ: 横幅・高さ共に0にはできません。"}, m_host.Messages)
        AssertBox(100, 100, 200, 100, shp)
    End Sub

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
        Press(uc, "pbxRightInc")
        Assert.Equal({"リージョンサイズ変更: リージョンサイズ変更は回転角が0度でなければいけません。"}, m_host.Messages)
        AssertBox(100, 100, 50, 40, shp)
    End Sub

    <Fact>
    Public Sub PixelResize_SetsThePointSizeAt150Dpi()
        Dim shp = Rect(100, 100, 200, 100)
        Dim uc = OpenPane("btnPixelResize")
        SetField(uc, "nudPxWidth", 300)
        SetField(uc, "nudPxHeight", 0)
        Press(uc, "btnResize")
        AssertBox(100, 100, 144, 72, shp)
        Assert.Equal(MsoTriState.msoFalse, shp.Line.Visible)
    End Sub

#End Region

#Region "接続・連続コピー"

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

    <Fact>
    Public Sub ShapeJoin_NeedsTwoShapes()
        Dim shp = Rect(300, 300, 40, 20)
        Dim uc = OpenPane("btnJoinShape")
        Press(uc, "pbxLeftTop")
        Assert.Equal({"図形選択: 図形を2つ選択して下さい。"}, m_host.Messages)
        AssertBox(300, 300, 40, 20, shp)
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
        Rect(100, 100, 100, 60)
        Dim shp2 = Rect(300, 300, 40, 20)
        shp2.Rotation = 90
        GetType(PowerPointAddinRenroRen.cShapeUtil).GetMethod(sRule).Invoke(Nothing, Nothing)
        Dim rc As RectangleF = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(shp2)
        Assert.Equal({fLeft, fTop, 20.0F, 40.0F}, {rc.Left, rc.Top, rc.Width, rc.Height}, New SingleNear())
    End Sub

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

    <Fact>
    Public Sub CopyLocate_DeletesOnlyTheShapesMarkedRed()
        Dim shp1 = AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 50, 40, False)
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
        Dim lstX As New List(Of Single), lstY As New List(Of Single)
        For Each nd As PowerPoint.ShapeNode In shp.Nodes
            lstX.Add(nd.Points(1, 1)) : lstY.Add(nd.Points(1, 2))
        Next
        Assert.Contains(105.0F, lstX) : Assert.Contains(195.0F, lstX)
        Assert.Contains(105.0F, lstY) : Assert.Contains(155.0F, lstY)
    End Sub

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
        Dim shp = Rect(100, 100, 100, 50)
        Dim uc = OpenPane("btnTriangleIsosceles")
        Press(uc, "btnOK")
        Assert.Equal({"三角形: 二等辺三角形を選択して下さい。"}, m_host.Messages)
        AssertBox(100, 100, 100, 50, shp)
    End Sub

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
        Press(uc, "btnOK")
        Assert.Equal({"角度: 回転角が0度ではありません。"}, m_host.Messages)
        AssertBox(100, 100, 100, 50, shp)
    End Sub

    <Theory>
    <InlineData("rbtnLeft", -120, 30)>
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

    <Fact>
    Public Sub Arc_SameStartAndEndIsRefused()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeArc, 100, 100, 80, 80)
        Dim uc = OpenPane("btnArc")
        SetField(uc, "nudAngleStart", 45)
        SetField(uc, "nudAngleEnd", 45)
        Press(uc, "btnOK")
        Assert.Equal({"円弧: 開始角度と終了角度が同じです。"}, m_host.Messages)
        Assert.Equal({-90.0F, 0.0F}, {shp.Adjustments(1), shp.Adjustments(2)})
    End Sub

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
        Press(uc, "btnOK")
        Assert.Equal({"四角形分割: 四角形を選択して下さい。"}, m_host.Messages)
        Assert.Equal(1, Shapes.Count)
    End Sub

    <Fact>
    Public Sub Ruler_AppliesRealSizeOverScaleAndMeasuresBack()
        Dim shp = Rect(100, 100, 50, 50)
        Dim uc = OpenPane("btnRuler")
        SetField(uc, "nudScale", 10)
        SetField(uc, "nudWidth", 10)
        SetField(uc, "nudHeight", 5)
        Press(uc, "btnAddScale")
        AssertBox(100, 100, 28.35, 14.17, shp)
        Assert.Equal(MsoTriState.msoFalse, shp.Line.Visible)
        Rect(300, 100, 72, 36).Select()
        Press(uc, "btnMeasure")
        Assert.Equal(25.4D, DirectCast(uc.Controls.Find("nudWidth", True)(0), NumericUpDown).Value, 1)
        Assert.Equal(12.7D, DirectCast(uc.Controls.Find("nudHeight", True)(0), NumericUpDown).Value, 1)
    End Sub

#End Region

#Region "色"

    <Fact>
    Public Sub ColorFind_SelectsTheShapesWithTheFirstOnesFillAndDeletesThem()
        Dim shpRed1 = Rect(100, 100, 50, 40)
        Dim shpBlue = Rect(200, 100, 50, 40)
        Dim shpRed2 = Rect(300, 100, 50, 40)
        shpRed1.Fill.ForeColor.RGB = RGB(255, 0, 0)
        shpRed2.Fill.ForeColor.RGB = RGB(255, 0, 0)
        shpBlue.Fill.ForeColor.RGB = RGB(0, 0, 255)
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

    <Fact>
    Public Sub ColorFind_WholeSlideNeedsOneReferenceShape()
        Rect(100, 100, 50, 40)
        Rect(200, 100, 50, 40)
        Dim uc = OpenPane("btnColorFind")
        SetField(uc, "rbtnSlide", True)
        Press(uc, "btnSearch")
        Assert.Equal({"図形選択: 図形を1つ選択して下さい。"}, m_host.Messages)
    End Sub

#End Region

End Class
