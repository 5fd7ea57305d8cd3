Imports Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>Issue 8: the ribbon jobs that act on the selected shapes directly, each through its button.</summary>
Public Class LayoutJobTests

    Private m_hostLazy As AddinHost

    ''' <summary>Started on the test's own thread, where its message-box timer runs.</summary>
    Private ReadOnly Property m_host As AddinHost
        Get
            If m_hostLazy Is Nothing Then m_hostLazy = New AddinHost()
            Return m_hostLazy
        End Get
    End Property

    Private ReadOnly Property Slide As PowerPoint.Slide
        Get
            Return m_host.App.ActiveWindow.View.Slide
        End Get
    End Property

    ''' <summary>Adds a rectangle and adds it to the selection, as a Ctrl+click does.</summary>
    Private Function Add(fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single, Optional fRotation As Single = 0) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Slide.Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, fLeft, fTop, fWidth, fHeight)
        shp.Rotation = fRotation
        shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Function AddLine(fX1 As Single, fY1 As Single, fX2 As Single, fY2 As Single) As PowerPoint.Shape
        Dim shp As PowerPoint.Shape = Slide.Shapes.AddLine(fX1, fY1, fX2, fY2)
        shp.Select(MsoTriState.msoFalse)
        Return shp
    End Function

    Private Shared Sub Frame(shp As PowerPoint.Shape, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single)
        Assert.Equal({fLeft, fTop, fWidth, fHeight}, {shp.Left, shp.Top, shp.Width, shp.Height}, New Near())
    End Sub

    Private Class Near
        Implements IEqualityComparer(Of Single)
        Public Overloads Function Equals(a As Single, b As Single) As Boolean Implements IEqualityComparer(Of Single).Equals
            Return Math.Abs(a - b) < 0.01
        End Function
        Public Overloads Function GetHashCode(a As Single) As Integer Implements IEqualityComparer(Of Single).GetHashCode
            Return 0
        End Function
    End Class

    Private Function Selected() As List(Of PowerPoint.Shape)
        Dim lst As New List(Of PowerPoint.Shape)
        For Each shp As PowerPoint.Shape In m_host.App.ActiveWindow.Selection.ShapeRange
            lst.Add(shp)
        Next
        Return lst
    End Function

#Region "selection checks and rules"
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

    <Fact>
    Public Sub ApparentShapeOfARotatedShapeIsItsVisibleBox()
        Dim rc As RectangleF = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(Add(100, 100, 100, 50, 90))
        Assert.Equal({125.0F, 75.0F, 50.0F, 100.0F}, {rc.Left, rc.Top, rc.Width, rc.Height}, New Near())
        rc = PowerPointAddinRenroRen.cShapeUtil.ApparentShape(Add(0, 0, 100, 100, 45))
        Assert.Equal(141.42F, rc.Width, New Near())
    End Sub

    <Fact>
    Public Sub SortShapesOrdersTheSelectionByTopAndByLeft()
        Dim a = Add(300, 10, 10, 10), b = Add(100, 30, 10, 10), c = Add(200, 20, 10, 10)
        Assert.Equal({a, c, b}, PowerPointAddinRenroRen.cShapeUtil.SortShapesV())
        Assert.Equal({b, c, a}, PowerPointAddinRenroRen.cShapeUtil.SortShapesH())
    End Sub

    <Fact>
    Public Sub IsLineTakesLinesAndTwoNodeFreeformsOnly()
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

End Class
