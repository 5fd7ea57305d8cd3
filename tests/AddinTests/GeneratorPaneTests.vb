Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core

''' <summary>
''' The generator panes (issue 10): each opened from its ribbon button, its fields set and its
''' button pressed as a user does, then the shapes it made are checked in the stand-in host.
''' </summary>
Public Class GeneratorPaneTests

    Private ReadOnly m_host As New AddinHost()

    Private ReadOnly Property Slide As PowerPoint.Slide
        Get
            Return m_host.App.ActivePresentation.Slides(1)
        End Get
    End Property

    ''' <summary>Sets a field of the pane (Value, Checked, Text or SelectedIndex by the control's kind).</summary>
    Private Shared Sub SetField(uc As Control, sName As String, oValue As Object)
        Dim ctl As Control = uc.Controls.Find(sName, True)(0)
        Select Case True
            Case TypeOf ctl Is NumericUpDown : DirectCast(ctl, NumericUpDown).Value = oValue
            Case TypeOf ctl Is RadioButton : DirectCast(ctl, RadioButton).Checked = oValue
            Case TypeOf ctl Is CheckBox : DirectCast(ctl, CheckBox).Checked = oValue
            Case TypeOf ctl Is ComboBox : DirectCast(ctl, ComboBox).SelectedIndex = oValue
            Case Else : ctl.Text = oValue
        End Select
    End Sub

    Private Function AddShape(nType As MsoAutoShapeType, fLeft As Single, fTop As Single, fWidth As Single, fHeight As Single) As PowerPoint.Shape
        Return Slide.Shapes.AddShape(nType, fLeft, fTop, fWidth, fHeight)
    End Function

    <Fact>
    Public Sub RotationCopy_FullTurnMakesCopiesAtEachAngle()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 100, 100, 20, 80)
        shp.Select()
        Dim uc = OpenPane("btnRotationCopy")
        SetField(uc, "nudAngle", 30)
        Press(uc, "btnCopyRotateFull")
        Assert.Empty(m_host.Messages)
        Assert.Equal(12, Slide.Shapes.Count)
        For n = 1 To 12
            Assert.Equal((n - 1) * 30, Slide.Shapes(n).Rotation)
            Assert.Equal(100, Slide.Shapes(n).Left)
        Next
    End Sub

    <Fact>
    Public Sub Concentric_ProgressionMakesGrowingCopiesAroundTheCentreAndGroupsThem()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeOval, 200, 200, 40, 20)
        shp.Select()
        Dim uc = OpenPane("btnConcentric")
        SetField(uc, "nudTimes", 3)
        SetField(uc, "nudIncrement", 50)
        SetField(uc, "rbtnJointGroup", True)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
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
        Assert.Equal(grp.GroupItems(1).Left, grp.GroupItems(2).Left, 2)
        Assert.Equal(grp.GroupItems(2).Left + 40, grp.GroupItems(3).Left + 60, 2)
        Dim prs = m_host.App.ActivePresentation
        Assert.Equal(prs.PageSetup.SlideWidth / 2, grp.Left + grp.Width / 2, 2)
        Assert.Equal(prs.PageSetup.SlideHeight / 2, grp.Top + grp.Height / 2, 2)
    End Sub

    <Fact>
    Public Sub Kaleidoscope_FullTurnUnionsRotatedFrames()
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 300, 100, 40, 100)
        shp.Select()
        Dim uc = OpenPane("btnKaleidoscope")
        SetField(uc, "nudTimes", 6)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
    End Sub

    Private Function AddTextBox(sText As String) As PowerPoint.Shape
        Dim shp = Slide.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, 100, 120, 200, 60)
        shp.TextFrame.TextRange.Text = sText
        Return shp
    End Function

    <Fact>
    Public Sub FreeForm_DrawsThroughTheSelectedDotsAndDeletesThem()
        Dim pts = {New PointF(100, 100), New PointF(200, 100), New PointF(150, 180)}
        For n = 0 To 2
            Dim dot = AddShape(MsoAutoShapeType.msoShapeOval, pts(n).X - 3, pts(n).Y - 3, 6, 6)
            dot.Select(If(n = 0, MsoTriState.msoTrue, MsoTriState.msoFalse))
        Next
        Dim uc = OpenPane("btnFreeForm")
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        ' closed: back to the first dot
        Assert.Equal(4, shp.Nodes.Count)
        For n = 1 To 4
            Dim ary As Single(,) = shp.Nodes(n).Points
            Assert.Equal(pts((n - 1) Mod 3).X, ary(1, 1), 2)
            Assert.Equal(pts((n - 1) Mod 3).Y, ary(1, 2), 2)
        Next
    End Sub

    <Fact>
    Public Sub DecoMoji_TripleOutlinesTwoCopiesBehindTheTextAndGroups()
        Dim txb = AddTextBox("袋文字")
        txb.Select()
        Dim uc = OpenPane("btnDecoMoji")
        SetField(uc, "ckbxTriple", True)
        SetField(uc, "nudWeight1", 6)
        SetField(uc, "nudWeight2", 12)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(1)
        Assert.Equal(3, grp.GroupItems.Count)
        Assert.Equal({12.0F, 6.0F}, {grp.GroupItems(1).TextFrame2.TextRange.Font.Line.Weight, grp.GroupItems(2).TextFrame2.TextRange.Font.Line.Weight})
        Assert.Same(txb, grp.GroupItems(3))
        For n = 1 To 2
            Assert.Equal(txb.Left, grp.GroupItems(n).Left, 3)
            Assert.Equal(txb.Top, grp.GroupItems(n).Top, 3)
        Next
    End Sub

    <Fact>
    Public Sub FaintCharacter_UnionOfThousandsOfDotsIntersectedWithTheText()
        Dim txb = AddTextBox("かすれ")
        txb.Select()
        Dim uc = OpenPane("btnFaintCharacter")
        SetField(uc, "rbtnCircle", True)
        SetField(uc, "nudDotNumbers", 5000)
        Dim sw = Diagnostics.Stopwatch.StartNew()
        Press(uc, "btnOK")
        Assert.InRange(sw.ElapsedMilliseconds, 0, 10000)
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim shp = Slide.Shapes(1)
        Assert.Equal(MsoShapeType.msoFreeform, shp.Type)
        Assert.InRange(shp.Left, 100, 300)
        Assert.InRange(shp.Top, 120, 180)
    End Sub

    <Fact>
    Public Sub BugEatenMoji_PunchesHolesIntoTheTextBox()
        Dim txb = AddTextBox("虫食い")
        txb.Select()
        Dim uc = OpenPane("btnBugEatenMoji")
        SetField(uc, "nudDotNumbers", 300)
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
        Dim shp = AddShape(MsoAutoShapeType.msoShapeRectangle, 20, 20, 30, 20)
        shp.Select()
        Dim uc = OpenPane("btnCalendar")
        SetField(uc, "cbxStyle", 1)
        DirectCast(uc.Controls.Find("dtpFirst", True)(0), DateTimePicker).Value = New Date(2027, 1, 1)
        DirectCast(uc.Controls.Find("dtpLast", True)(0), DateTimePicker).Value = New Date(2027, 3, 1)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(3, m_host.App.ActivePresentation.Slides.Count)
    End Sub

    <Fact>
    Public Sub SandPattern_FigureGroupsTheDotsOnTheMount()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 50, 60, 300, 200).Select()
        Dim uc = OpenPane("btnSandPattern")
        SetField(uc, "rbtnFormFigure", True)
        SetField(uc, "nudDotNumbers", 500)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(2, Slide.Shapes.Count)
        Dim grp = Slide.Shapes(2)
        Assert.Equal(500, grp.GroupItems.Count)
        Assert.Equal(200, grp.Left + grp.Width / 2, 1)
        Assert.Equal(160, grp.Top + grp.Height / 2, 1)
    End Sub

    <Fact>
    Public Sub SandPattern_PatternCutsTheDotsFromTheMount()
        AddShape(MsoAutoShapeType.msoShapeRectangle, 50, 60, 300, 200).Select()
        Dim uc = OpenPane("btnSandPattern")
        SetField(uc, "nudDotNumbers", 2000)
        Press(uc, "btnOK")
        Assert.Empty(m_host.Messages)
        Assert.Equal(1, Slide.Shapes.Count)
        Dim res = Slide.Shapes(1)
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
        Assert.Equal(50, res.Left)
        Assert.Equal(300, res.Width)
        Assert.InRange(res.Top, 60, 260)
    End Sub

    <Fact>
    Public Sub FreeForm_ThroughPointsSitOnTheShapesNodes()
        AddShape(MsoAutoShapeType.msoShapeIsoscelesTriangle, 100, 100, 80, 60).Select()
        Dim uc = OpenPane("btnFreeForm")
        Press(uc, "btnAddThroughPoint")
        Dim lstCentres = Enumerable.Range(2, Slide.Shapes.Count - 1).Select(Function(n) New PointF(Slide.Shapes(n).Left + 3, Slide.Shapes(n).Top + 3)).Distinct().ToArray()
        Assert.Equal({New PointF(140, 100), New PointF(180, 160), New PointF(100, 160)}, lstCentres)
    End Sub

End Class
