' Host example window (PowerPoint's part, not Office code): the add-in's ribbon tabs, groups and controls
' as Windows Forms controls that follow Label/Visible/Enabled, a toolbar to add plain shapes and slides, the active
' slide drawn by the stand-in's SlideRenderer (click / Ctrl+click selects) and the add-in's task panes.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Tools
Imports Microsoft.Office.Tools.Ribbon
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>
''' The host window.
''' </summary>
Public Class HostForm
    Inherits Form

    Private Const GROUP_HEIGHT As Integer = 80                          ' height of a group's control area

    Private m_app As PowerPoint.Application
    Private m_tabRibbon As New TabControl
    Private m_lstTabs As New List(Of KeyValuePair(Of RibbonTab, TabPage))
    Private m_tsTools As New ToolStrip
    Private m_lblSlide As New ToolStripLabel
    Private m_pnlSlide As New SlidePanel
    Private m_pnlPanes As New Panel
    Private m_ttTips As New ToolTip
    Private m_fScale As Single
    Private m_ptOrigin As PointF
    Private m_nAddCount As Integer

    ''' <summary>
    ''' The slide area: double-buffered, redrawn when resized.
    ''' </summary>
    Private Class SlidePanel
        Inherits Panel

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub
    End Class

    Public Sub New(app As PowerPoint.Application, addIn As AddInBase)
        m_app = app
        Text = "PowerPoint host (stand-in)"
        Size = New Size(1400, 900)

        m_pnlSlide.Dock = DockStyle.Fill
        m_pnlSlide.BackColor = Color.DimGray
        m_pnlPanes.Dock = DockStyle.Right
        m_pnlPanes.Visible = False
        m_tsTools.Dock = DockStyle.Top
        m_tabRibbon.Dock = DockStyle.Top
        m_tabRibbon.Height = GROUP_HEIGHT + 60
        Controls.AddRange(New Control() {m_pnlSlide, m_pnlPanes, m_tsTools, m_tabRibbon})

        AddTool("Rectangle", Sub() AddAutoShape(MsoAutoShapeType.msoShapeRectangle))
        AddTool("Ellipse", Sub() AddAutoShape(MsoAutoShapeType.msoShapeOval))
        AddTool("Triangle", Sub() AddAutoShape(MsoAutoShapeType.msoShapeIsoscelesTriangle))
        AddTool("Text box", AddressOf AddTextBox)
        AddTool("Picture...", AddressOf AddPicture)
        m_tsTools.Items.Add(New ToolStripSeparator)
        AddTool("New slide", AddressOf AddSlide)
        AddTool("<", Sub() GoSlide(-1))
        m_tsTools.Items.Add(m_lblSlide)
        AddTool(">", Sub() GoSlide(1))

        ' The ribbons come from the add-in (ThisAddIn.CreateRibbonObjects); the controls follow them from here on,
        ' so whatever Load hides or shows is what the window shows.
        AddHandler addIn.CustomTaskPanes.PaneAdded, AddressOf OnPaneAdded
        For Each objRibbon As RibbonBase In addIn.GetRibbons()
            For Each objTab As RibbonTab In objRibbon.Tabs
                AddTab(objTab)
            Next
        Next
        For Each objRibbon As RibbonBase In addIn.GetRibbons()
            Try
                objRibbon.RaiseLoad()
            Catch ex As Exception
                MessageBox.Show(ex.ToString(), "Add-in error (Load)")
            End Try
        Next

        AddHandler m_app.Changed, Sub(sender, e) m_pnlSlide.Invalidate()
        AddHandler m_pnlSlide.Paint, AddressOf OnSlidePaint
        AddHandler m_pnlSlide.MouseDown, AddressOf OnSlideMouseDown
    End Sub

#Region " RIBBON "

    ''' <summary>
    ''' Calls actApply now and whenever the ribbon element reports a change.
    ''' </summary>
    Private Sub Follow(objItem As RibbonComponent, actApply As Action)
        actApply()
        AddHandler objItem.PropertyChanged, Sub(sender, e) actApply()
    End Sub

    ''' <summary>
    ''' Each tab becomes a page of its own, built-in tabs whose ControlId is Mso included, unlike
    ''' PowerPoint, which adds the groups of an Mso tab to that built-in tab.
    ''' </summary>
    Private Sub AddTab(objTab As RibbonTab)
        Dim tp As New TabPage
        Dim flp As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False, .AutoScroll = True}
        tp.Controls.Add(flp)
        m_lstTabs.Add(New KeyValuePair(Of RibbonTab, TabPage)(objTab, tp))

        For Each objGroup As RibbonGroup In objTab.Groups
            Dim grp As New GroupBox
            Dim pnl As New Panel With {.Location = New Point(6, 18)}
            grp.Controls.Add(pnl)
            For Each objItem As RibbonControl In objGroup.Items
                pnl.Controls.Add(CreateItem(objItem, pnl))
            Next
            flp.Controls.Add(grp)
            Follow(objGroup, Sub()
                                 grp.Visible = objGroup.Visible
                                 grp.Text = objGroup.Label
                             End Sub)
            LayoutGroup(pnl)
        Next

        Follow(objTab, Sub()
                           tp.Text = objTab.Label
                           RefreshTabs()
                       End Sub)
    End Sub

    ''' <summary>
    ''' Shows the visible tabs that have groups (an empty tab is not shown, as in PowerPoint).
    ''' </summary>
    Private Sub RefreshTabs()
        Dim tpSelected As TabPage = m_tabRibbon.SelectedTab
        m_tabRibbon.TabPages.Clear()
        For Each kvTab As KeyValuePair(Of RibbonTab, TabPage) In m_lstTabs
            If kvTab.Key.Visible AndAlso kvTab.Key.Groups.Count > 0 Then m_tabRibbon.TabPages.Add(kvTab.Value)
        Next
        If tpSelected IsNot Nothing AndAlso m_tabRibbon.TabPages.Contains(tpSelected) Then m_tabRibbon.SelectedTab = tpSelected
    End Sub

    ''' <summary>
    ''' One ribbon control as a Windows Forms control: button, drop-down button (menu), row (box), label or separator.
    ''' </summary>
    Private Function CreateItem(objItem As RibbonControl, pnlGroup As Panel) As Control
        Dim ctl As Control
        If TypeOf objItem Is RibbonBox Then
            Dim flp As New FlowLayoutPanel With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .WrapContents = False, .Margin = Padding.Empty}
            For Each objChild As RibbonControl In DirectCast(objItem, RibbonBox).Items
                flp.Controls.Add(CreateItem(objChild, pnlGroup))
            Next
            ctl = flp
        ElseIf TypeOf objItem Is RibbonImageControl Then
            Dim btn As New Button With {.AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .FlatStyle = FlatStyle.Flat, .Margin = New Padding(1)}
            btn.FlatAppearance.BorderSize = 0
            If TypeOf objItem Is RibbonButton Then
                AddHandler btn.Click, Sub(sender, e) DirectCast(objItem, RibbonButton).PerformClick()
            Else
                Dim cms As New ContextMenuStrip
                AddMenuItems(cms.Items, DirectCast(objItem, RibbonMenu))
                AddHandler btn.Click, Sub(sender, e) cms.Show(btn, New Point(0, btn.Height))
            End If
            ctl = btn
        ElseIf TypeOf objItem Is RibbonSeparator Then
            ctl = New Label With {.BorderStyle = BorderStyle.Fixed3D, .Size = New Size(2, GROUP_HEIGHT - 4)}
        Else
            ctl = New Label With {.AutoSize = True, .Padding = New Padding(0, 5, 0, 0)}
        End If
        ctl.Tag = objItem

        Follow(objItem, Sub()
                            ctl.Visible = objItem.Visible
                            ctl.Enabled = objItem.Enabled
                            If TypeOf objItem Is RibbonImageControl Then
                                ShowButton(DirectCast(ctl, Button), DirectCast(objItem, RibbonImageControl))
                            ElseIf TypeOf ctl Is Label AndAlso Not TypeOf objItem Is RibbonSeparator Then
                                ctl.Text = objItem.Label
                            End If
                            LayoutGroup(pnlGroup)
                        End Sub)
        Return ctl
    End Function

    ''' <summary>
    ''' Label, image (16 px, 32 px when large) and tip of a button or menu.
    ''' </summary>
    Private Sub ShowButton(btn As Button, objItem As RibbonImageControl)
        ' ControlSize, ShowImage, ShowLabel and the tips are read only when Label, Visible,
        ' Enabled or Image change, so setting one of them alone leaves the button as it was,
        ' unlike PowerPoint, which shows such changes at once.
        Dim bLarge As Boolean = (objItem.ControlSize = RibbonControlSize.RibbonControlSizeLarge)
        Dim nSize As Integer = If(bLarge, 32, 16)
        btn.TextImageRelation = If(bLarge, TextImageRelation.ImageAboveText, TextImageRelation.ImageBeforeText)
        btn.Image = If(objItem.ShowImage AndAlso objItem.Image IsNot Nothing, New Bitmap(objItem.Image, nSize, nSize), Nothing)
        btn.Text = If(objItem.ShowLabel OrElse btn.Image Is Nothing, objItem.Label, "") & If(TypeOf objItem Is RibbonMenu, " ▾", "")
        m_ttTips.SetToolTip(btn, (objItem.Label & vbCrLf & objItem.ScreenTip & vbCrLf & objItem.SuperTip).Trim())
    End Sub

    ''' <summary>
    ''' The items of a menu as drop-down items.
    ''' </summary>
    Private Sub AddMenuItems(colItems As ToolStripItemCollection, objMenu As RibbonMenu)
        For Each objItem As RibbonControl In objMenu.Items
            Dim tsi As ToolStripItem
            If TypeOf objItem Is RibbonSeparator Then
                tsi = New ToolStripSeparator
            Else
                Dim tsmi As New ToolStripMenuItem
                If TypeOf objItem Is RibbonMenu Then AddMenuItems(tsmi.DropDownItems, DirectCast(objItem, RibbonMenu))
                If TypeOf objItem Is RibbonButton Then AddHandler tsmi.Click, Sub(sender, e) DirectCast(objItem, RibbonButton).PerformClick()
                tsi = tsmi
            End If
            colItems.Add(tsi)
            Follow(objItem, Sub()
                                tsi.Available = objItem.Visible
                                tsi.Enabled = objItem.Enabled
                                If TypeOf objItem Is RibbonSeparator Then Return
                                tsi.Text = objItem.Label
                                If TypeOf objItem Is RibbonImageControl Then
                                    tsi.Image = DirectCast(objItem, RibbonImageControl).Image
                                    tsi.ToolTipText = DirectCast(objItem, RibbonImageControl).ScreenTip
                                End If
                            End Sub)
        Next
    End Sub

    ''' <summary>
    ''' Places a group's visible controls top to bottom in columns of GROUP_HEIGHT and sizes the group.
    ''' </summary>
    Private Sub LayoutGroup(pnl As Panel)
        ' Controls stack until the next one would pass GROUP_HEIGHT, whatever their ControlSize,
        ' unlike PowerPoint, which gives a large control a whole column and stacks at most three
        ' regular ones.
        Dim nX As Integer = 0
        Dim nY As Integer = 0
        Dim nColumnWidth As Integer = 0
        For Each ctl As Control In pnl.Controls
            If Not DirectCast(ctl.Tag, RibbonComponent).Visible Then Continue For
            Dim sz As Size = ctl.PreferredSize
            If nY > 0 AndAlso nY + sz.Height > GROUP_HEIGHT Then
                nX += nColumnWidth + 4
                nY = 0
                nColumnWidth = 0
            End If
            ctl.Location = New Point(nX, nY)
            nY += sz.Height + 1
            nColumnWidth = Math.Max(nColumnWidth, sz.Width)
        Next
        pnl.Size = New Size(Math.Max(nX + nColumnWidth, 40), GROUP_HEIGHT)
        If pnl.Parent IsNot Nothing Then pnl.Parent.Size = New Size(pnl.Width + 12, GROUP_HEIGHT + 24)
    End Sub

#End Region

#Region " SLIDE "

    Private Sub OnSlidePaint(sender As Object, e As PaintEventArgs)
        Dim objPageSetup As PowerPoint.PageSetup = m_app.ActivePresentation.PageSetup
        Dim sld As PowerPoint.Slide = m_app.ActiveWindow.View.Slide
        m_fScale = Math.Min((m_pnlSlide.ClientSize.Width - 20) / objPageSetup.SlideWidth, (m_pnlSlide.ClientSize.Height - 20) / objPageSetup.SlideHeight)
        m_lblSlide.Text = If(sld Is Nothing, "-", sld.SlideIndex & " / " & m_app.ActivePresentation.Slides.Count)
        If m_fScale <= 0 Then Exit Sub

        m_ptOrigin = New PointF((m_pnlSlide.ClientSize.Width - objPageSetup.SlideWidth * m_fScale) / 2, (m_pnlSlide.ClientSize.Height - objPageSetup.SlideHeight * m_fScale) / 2)
        e.Graphics.TranslateTransform(m_ptOrigin.X, m_ptOrigin.Y)
        e.Graphics.FillRectangle(Brushes.White, 0, 0, objPageSetup.SlideWidth * m_fScale, objPageSetup.SlideHeight * m_fScale)
        If sld IsNot Nothing Then PowerPoint.SlideRenderer.Draw(e.Graphics, sld, m_fScale)
    End Sub

    ''' <summary>
    ''' Click selects the shape under the mouse (or clears the selection), Ctrl+click adds it to the selection.
    ''' </summary>
    Private Sub OnSlideMouseDown(sender As Object, e As MouseEventArgs)
        Dim sld As PowerPoint.Slide = m_app.ActiveWindow.View.Slide
        If sld Is Nothing OrElse m_fScale <= 0 Then Exit Sub
        Dim bCtrl As Boolean = (ModifierKeys And Keys.Control) = Keys.Control
        Dim shp As PowerPoint.Shape = PowerPoint.SlideRenderer.HitTest(sld, (e.X - m_ptOrigin.X) / m_fScale, (e.Y - m_ptOrigin.Y) / m_fScale)
        If shp IsNot Nothing Then
            ' Ctrl+click on a shape that is already selected keeps it selected, unlike PowerPoint,
            ' where it leaves the selection.
            shp.Select(If(bCtrl, MsoTriState.msoFalse, MsoTriState.msoTrue))
        ElseIf Not bCtrl Then
            m_app.ActiveWindow.Selection.Unselect()
        End If
        m_pnlSlide.Invalidate()
    End Sub

    Private Sub AddTool(sText As String, actClick As Action)
        m_tsTools.Items.Add(sText, Nothing, Sub(sender, e) actClick())
    End Sub

    ''' <summary>
    ''' Where the next added shape goes: a little further down each time.
    ''' </summary>
    Private Function NextPosition() As PointF
        m_nAddCount += 1
        Return New PointF(60 + (m_nAddCount Mod 10) * 24, 40 + (m_nAddCount Mod 10) * 24)
    End Function

    Private Sub AddAutoShape(nType As MsoAutoShapeType)
        Dim pt As PointF = NextPosition()
        m_app.ActiveWindow.View.Slide.Shapes.AddShape(nType, pt.X, pt.Y, 200, 120).Select()
    End Sub

    Private Sub AddTextBox()
        Dim pt As PointF = NextPosition()
        Dim shp As PowerPoint.Shape = m_app.ActiveWindow.View.Slide.Shapes.AddTextbox(MsoTextOrientation.msoTextOrientationHorizontal, pt.X, pt.Y, 200, 40)
        shp.TextFrame.TextRange.Text = "Text"
        shp.Select()
    End Sub

    Private Sub AddPicture()
        Using dlg As New OpenFileDialog With {.Filter = "Pictures|*.png;*.jpg;*.jpeg;*.bmp;*.gif|All files|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim pt As PointF = NextPosition()
            m_app.ActiveWindow.View.Slide.Shapes.AddPicture(dlg.FileName, MsoTriState.msoFalse, MsoTriState.msoTrue, pt.X, pt.Y).Select()
        End Using
    End Sub

    ''' <summary>
    ''' Adds a slide after the current one with the title-and-content layout, PowerPoint's default, and shows it.
    ''' </summary>
    Private Sub AddSlide()
        m_app.ActivePresentation.Slides.Add(m_app.ActiveWindow.View.Slide.SlideIndex + 1, PowerPoint.PpSlideLayout.ppLayoutText).Select()
    End Sub

    Private Sub GoSlide(nStep As Integer)
        Dim nIndex As Integer = m_app.ActiveWindow.View.Slide.SlideIndex + nStep
        If nIndex >= 1 AndAlso nIndex <= m_app.ActivePresentation.Slides.Count Then m_app.ActivePresentation.Slides(nIndex).Select()
    End Sub

#End Region

#Region " TASK PANES "

    ''' <summary>
    ''' Docks a new pane at the right (title bar with a close button), shown while the pane is Visible.
    ''' </summary>
    Private Sub OnPaneAdded(sender As Object, e As CustomTaskPaneEventArgs)
        Dim objPane As CustomTaskPane = e.Pane
        Dim pnl As New Panel With {.Dock = DockStyle.Right, .Visible = False, .Tag = objPane, .BorderStyle = BorderStyle.FixedSingle}
        Dim pnlTitle As New Panel With {.Dock = DockStyle.Top, .Height = 24}
        Dim btnClose As New Button With {.Text = "×", .Dock = DockStyle.Right, .Width = 24, .FlatStyle = FlatStyle.Flat}
        pnlTitle.Controls.Add(New Label With {.Text = objPane.Title, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleLeft})
        pnlTitle.Controls.Add(btnClose)
        AddHandler btnClose.Click, Sub(s, a) objPane.Visible = False

        objPane.Control.Dock = DockStyle.Fill
        pnl.Controls.Add(objPane.Control)
        pnl.Controls.Add(pnlTitle)
        m_pnlPanes.Controls.Add(pnl)
        AddHandler objPane.VisibleChanged, Sub(s, a)
                                               ' Width is read only when Visible changes, so
                                               ' setting it on a shown pane changes nothing until
                                               ' the pane is hidden or shown again, unlike VSTO,
                                               ' where a pane docked at the right resizes at once.
                                               pnl.Width = objPane.Width
                                               pnl.Visible = objPane.Visible
                                               RefreshPanes()
                                           End Sub
    End Sub

    Private Sub RefreshPanes()
        Dim nWidth As Integer = 0
        For Each pnl As Control In m_pnlPanes.Controls
            If DirectCast(pnl.Tag, CustomTaskPane).Visible Then nWidth += pnl.Width
        Next
        m_pnlPanes.Width = nWidth
        m_pnlPanes.Visible = nWidth > 0
    End Sub

#End Region

End Class
