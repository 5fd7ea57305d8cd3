' Stand-in for Microsoft.Office.Interop.PowerPoint (the PowerPoint host's object model), application side:
' Application, presentations, windows, the live selection, slides and the page setup. Plain classes that keep real
' state; shapes are in Shape.vb, drawing, merging and the clipboard in SlideRenderer.vb.
' Members marked "stand-in: for the host" are not Office API; the host example uses them.
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

#Region "Enumerations"
    Public Enum PpSelectionType
        ppSelectionNone = 0
        ppSelectionSlides = 1
        ppSelectionShapes = 2
        ppSelectionText = 3
    End Enum

    Public Enum PpAutoSize
        ppAutoSizeMixed = -2
        ppAutoSizeNone = 0
        ppAutoSizeShapeToFitText = 1
    End Enum

    Public Enum PpParagraphAlignment
        ppAlignmentMixed = -2
        ppAlignLeft = 1
        ppAlignCenter = 2
        ppAlignRight = 3
        ppAlignJustify = 4
        ppAlignDistribute = 5
    End Enum

    Public Enum PpSlideLayout
        ppLayoutMixed = -2
        ppLayoutTitle = 1
        ppLayoutText = 2
        ppLayoutTwoColumnText = 3
        ppLayoutTitleOnly = 11
        ppLayoutBlank = 12
    End Enum
#End Region

#Region "Application"
    ''' <summary>
    ''' Application interface type; the add-in also declares variables of this type.
    ''' </summary>
    Public MustInherit Class _Application
        Private m_lstPresentations As Presentations
        Private m_cbs As CommandBars

        ''' <summary>stand-in: for the host. Raised whenever shapes, selection or slides change.</summary>
        Public Event Changed As EventHandler

        Protected Sub New()
            m_lstPresentations = New Presentations(CType(Me, Application))
            m_cbs = New CommandBars(CType(Me, Application))
        End Sub

        Public ReadOnly Property Presentations As Presentations
            Get
                Return m_lstPresentations
            End Get
        End Property

        Public ReadOnly Property ActivePresentation As Presentation
            Get
                If m_lstPresentations.Active Is Nothing Then Throw New System.Runtime.InteropServices.COMException("No presentation is open.")
                Return m_lstPresentations.Active
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As DocumentWindow
            Get
                Return ActivePresentation.Windows(1)
            End Get
        End Property

        Public ReadOnly Property CommandBars As CommandBars
            Get
                Return m_cbs
            End Get
        End Property

        ''' <summary>Excel only; PowerPoint has no sheet, so this is Nothing.</summary>
        Public ReadOnly Property ActiveSheet As Object
            Get
                Return Nothing
            End Get
        End Property

        Friend Sub RaiseChanged()
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class Application
        Inherits _Application

        ''' <summary>stand-in: for the host</summary>
        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Public Class Presentations
        Implements IEnumerable
        Private m_app As Application
        Private m_lstItems As New List(Of Presentation)
        Friend Active As Presentation

        Friend Sub New(ByVal app As Application)
            m_app = app
        End Sub

        ''' <summary>stand-in: for the host. The new presentation becomes active and gets one window.</summary>
        Public Function Add(Optional ByVal WithWindow As MsoTriState = MsoTriState.msoTrue) As Presentation
            ' WithWindow is ignored here, so every new presentation gets a window and becomes
            ' active; in PowerPoint, msoFalse opens the presentation without a window.
            Dim prs As New Presentation(m_app)
            m_lstItems.Add(prs)
            Active = prs
            m_app.RaiseChanged()
            Return prs
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Presentation
            Get
                Return m_lstItems(index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class
#End Region

#Region "Presentation, page setup, windows"
    Public Class Presentation
        Private m_app As Application
        Private m_slides As Slides
        Private m_pgs As PageSetup
        Private m_wins As DocumentWindows
        Friend m_nNextSlideID As Integer = 256
        Friend m_nNextShapeID As Integer = 2

        Friend Sub New(ByVal app As Application)
            m_app = app
            m_slides = New Slides(Me)
            m_pgs = New PageSetup(Me)
            m_wins = New DocumentWindows(New DocumentWindow(Me))
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return m_app
            End Get
        End Property

        Public ReadOnly Property Slides As Slides
            Get
                Return m_slides
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return m_pgs
            End Get
        End Property

        Public ReadOnly Property Windows As DocumentWindows
            Get
                Return m_wins
            End Get
        End Property

        Friend ReadOnly Property Window As DocumentWindow
            Get
                Return m_wins(1)
            End Get
        End Property
    End Class

    Public Class PageSetup
        Private m_prs As Presentation
        Private m_fWidth As Single = 960
        Private m_fHeight As Single = 540

        Friend Sub New(ByVal prs As Presentation)
            m_prs = prs
        End Sub

        Public Property SlideWidth As Single
            Get
                Return m_fWidth
            End Get
            Set(value As Single)
                m_fWidth = value
                m_prs.Application.RaiseChanged()
            End Set
        End Property

        Public Property SlideHeight As Single
            Get
                Return m_fHeight
            End Get
            Set(value As Single)
                m_fHeight = value
                m_prs.Application.RaiseChanged()
            End Set
        End Property

        ''' <summary>Portrait when taller than wide; changing it swaps width and height, shapes stay where they are.</summary>
        Public Property SlideOrientation As MsoOrientation
            Get
                Return If(m_fHeight > m_fWidth, MsoOrientation.msoOrientationVertical, MsoOrientation.msoOrientationHorizontal)
            End Get
            Set(value As MsoOrientation)
                If value <> SlideOrientation Then
                    Dim f As Single = m_fWidth
                    m_fWidth = m_fHeight
                    m_fHeight = f
                    m_prs.Application.RaiseChanged()
                End If
            End Set
        End Property
    End Class

    Public Class DocumentWindows
        Implements IEnumerable
        Private m_lstItems As New List(Of DocumentWindow)

        Friend Sub New(ByVal win As DocumentWindow)
            m_lstItems.Add(win)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As DocumentWindow
            Get
                Return m_lstItems(index - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class

    Public Class DocumentWindow
        Private m_prs As Presentation
        Private m_sel As Selection
        Private m_view As View

        Friend Sub New(ByVal prs As Presentation)
            m_prs = prs
            m_sel = New Selection(Me)
            m_view = New View(Me)
        End Sub

        Public ReadOnly Property Presentation As Presentation
            Get
                Return m_prs
            End Get
        End Property

        ''' <summary>The same live object every time.</summary>
        Public ReadOnly Property Selection As Selection
            Get
                Return m_sel
            End Get
        End Property

        Public ReadOnly Property View As View
            Get
                Return m_view
            End Get
        End Property
    End Class

    Public Class View
        Private m_win As DocumentWindow
        Private m_sld As Slide

        Friend Sub New(ByVal win As DocumentWindow)
            m_win = win
        End Sub

        ''' <summary>
        ''' Any value is kept and nothing is scaled by it; in PowerPoint, Zoom accepts only 10 to
        ''' 400 percent.
        ''' </summary>
        Public Property Zoom As Integer = 100

        ''' <summary>The slide shown in the window.</summary>
        Public Property Slide As Slide
            Get
                If m_sld IsNot Nothing AndAlso m_sld.m_bDeleted Then m_sld = Nothing
                If m_sld Is Nothing AndAlso m_win.Presentation.Slides.Count > 0 Then m_sld = m_win.Presentation.Slides(1)
                Return m_sld
            End Get
            Set(value As Slide)
                If value IsNot m_sld Then
                    m_sld = value
                    m_win.Selection.Clear()
                    m_win.Presentation.Application.RaiseChanged()
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The window's selection: a live view (shapes in selection order, or the shown slide).
    ''' </summary>
    Public Class Selection
        Private m_win As DocumentWindow
        Friend m_lstShapes As New List(Of Shape)
        Friend m_bSlide As Boolean

        Friend Sub New(ByVal win As DocumentWindow)
            m_win = win
        End Sub

        Public ReadOnly Property Type As PpSelectionType
            Get
                ' This stub never reports ppSelectionText. In PowerPoint, the type is text while
                ' the user is editing text in a shape.
                If m_lstShapes.Count > 0 Then Return PpSelectionType.ppSelectionShapes
                If m_bSlide Then Return PpSelectionType.ppSelectionSlides
                Return PpSelectionType.ppSelectionNone
            End Get
        End Property

        ''' <summary>Throws when no shape is selected, as PowerPoint does.</summary>
        Public ReadOnly Property ShapeRange As ShapeRange
            Get
                If m_lstShapes.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("Selection (unknown member) : Invalid request.  Nothing appropriate is currently selected.")
                Return New ShapeRange(m_lstShapes)
            End Get
        End Property

        ''' <summary>The shown slide, for shape and slide selections alike.</summary>
        Public ReadOnly Property SlideRange As SlideRange
            Get
                Dim sld As Slide = m_win.View.Slide
                If sld Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Selection.SlideRange : Invalid request.  Nothing appropriate is currently selected.")
                Return New SlideRange(New List(Of Slide) From {sld})
            End Get
        End Property

        ''' <summary>Copies the selected shapes, or the shown slide, to the clipboard.</summary>
        Public Sub Copy()
            Select Case Type
                Case PpSelectionType.ppSelectionShapes
                    SlideRenderer.CopyShapes(New List(Of Shape)(m_lstShapes))
                Case PpSelectionType.ppSelectionSlides
                    m_win.View.Slide.Copy()
                Case Else
                    Throw New System.Runtime.InteropServices.COMException("Selection.Copy : Invalid request.  Nothing appropriate is currently selected.")
            End Select
        End Sub

        Public Sub Delete()
            If m_lstShapes.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("Selection.Delete : Invalid request.  Nothing appropriate is currently selected.")
            For Each shp As Shape In New List(Of Shape)(m_lstShapes)
                shp.Delete()
            Next
        End Sub

        ''' <summary>Clears the selection.</summary>
        Public Sub Unselect()
            Clear()
            m_win.Presentation.Application.RaiseChanged()
        End Sub

        Friend Sub Clear()
            m_lstShapes.Clear()
            m_bSlide = False
        End Sub

        ''' <summary>Adds or replaces; the shape's slide becomes the shown slide.</summary>
        Friend Sub SelectShape(ByVal shp As Shape, ByVal bReplace As Boolean)
            If shp.SlideOf IsNot m_win.View.Slide Then m_win.View.Slide = shp.SlideOf
            If bReplace Then Clear()
            m_bSlide = False
            If Not m_lstShapes.Contains(shp) Then m_lstShapes.Add(shp)
            m_win.Presentation.Application.RaiseChanged()
        End Sub

        Friend Sub Remove(ByVal shp As Shape)
            m_lstShapes.Remove(shp)
        End Sub
    End Class
#End Region

#Region "Slides"
    Public Class Slides
        Implements IEnumerable
        Private m_prs As Presentation
        Friend m_lstItems As New List(Of Slide)

        Friend Sub New(ByVal prs As Presentation)
            m_prs = prs
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Slide
            Get
                Return m_lstItems(index - 1)
            End Get
        End Property

        ''' <summary>Inserts a slide at index (1-based). ppLayoutText adds a title and a body placeholder.</summary>
        Public Function Add(ByVal Index As Integer, ByVal Layout As PpSlideLayout) As Slide
            Dim sld As New Slide(m_prs)
            ' An out-of-range Index is clamped, so 0 inserts first and Count + 5 appends. In
            ' PowerPoint, an Index outside 1 to Count + 1 raises an error.
            m_lstItems.Insert(Math.Max(0, Math.Min(Index - 1, m_lstItems.Count)), sld)
            ' Placeholders come only for these three layouts. ppLayoutTitle gets a title and a
            ' content body here, where PowerPoint gives a subtitle. ppLayoutTwoColumnText gets
            ' nothing here, where PowerPoint adds a title and two bodies.
            If Layout = PpSlideLayout.ppLayoutText OrElse Layout = PpSlideLayout.ppLayoutTitle OrElse Layout = PpSlideLayout.ppLayoutTitleOnly Then
                Dim fW As Single = m_prs.PageSetup.SlideWidth, fH As Single = m_prs.PageSetup.SlideHeight
                sld.Shapes.AddNew(New Shape(MsoShapeType.msoPlaceholder, MsoAutoShapeType.msoShapeRectangle, fW * 0.06875F, fH * 0.053F, fW * 0.8625F, fH * 0.193F), "Title")
                If Layout <> PpSlideLayout.ppLayoutTitleOnly Then
                    sld.Shapes.AddNew(New Shape(MsoShapeType.msoPlaceholder, MsoAutoShapeType.msoShapeRectangle, fW * 0.06875F, fH * 0.266F, fW * 0.8625F, fH * 0.634F), "Content Placeholder")
                End If
            End If
            m_prs.Application.RaiseChanged()
            Return sld
        End Function

        Public Function FindBySlideID(ByVal SlideID As Integer) As Slide
            For Each sld As Slide In m_lstItems
                If sld.SlideID = SlideID Then Return sld
            Next
            Throw New System.Runtime.InteropServices.COMException("Slides.FindBySlideID : Invalid request.  Slide not found.")
        End Function

        ''' <summary>Pastes a slides package from the clipboard before Index (-1: at the end).</summary>
        Public Function Paste(Optional ByVal Index As Integer = -1) As SlideRange
            Dim lstNew As List(Of Slide) = SlideRenderer.PasteSlides(m_prs, If(Index < 1, m_lstItems.Count + 1, Index))
            m_prs.Application.RaiseChanged()
            Return New SlideRange(lstNew)
        End Function

        Friend Sub Insert(ByVal nIndex As Integer, ByVal sld As Slide)
            m_lstItems.Insert(Math.Max(0, Math.Min(nIndex - 1, m_lstItems.Count)), sld)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class

    Public Class Slide
        Private m_prs As Presentation
        Private m_shapes As Shapes
        Private m_nSlideID As Integer
        Friend m_shpBackground As Shape
        Friend m_bDeleted As Boolean

        Friend Sub New(ByVal prs As Presentation)
            m_prs = prs
            m_nSlideID = prs.m_nNextSlideID
            prs.m_nNextSlideID += 1
            m_shapes = New Shapes(Me)
            m_shpBackground = New Shape(MsoShapeType.msoAutoShape, MsoAutoShapeType.msoShapeRectangle, 0, 0, 0, 0)
            m_shpBackground.Fill.ForeColor.RGB = &HFFFFFF
            m_shpBackground.m_sld = Me
        End Sub

        Friend ReadOnly Property Presentation As Presentation
            Get
                Return m_prs
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return m_shapes
            End Get
        End Property

        Public ReadOnly Property SlideID As Integer
            Get
                Return m_nSlideID
            End Get
        End Property

        Public ReadOnly Property SlideIndex As Integer
            Get
                Return m_prs.Slides.m_lstItems.IndexOf(Me) + 1
            End Get
        End Property

        Public Property FollowMasterBackground As MsoTriState = MsoTriState.msoTrue

        ''' <summary>The slide background; its Fill paints the slide when FollowMasterBackground is off.</summary>
        Public ReadOnly Property Background As ShapeRange
            Get
                Return New ShapeRange(New List(Of Shape) From {m_shpBackground})
            End Get
        End Property

        ''' <summary>Shows this slide and selects it.</summary>
        Public Sub [Select]()
            Dim win As DocumentWindow = m_prs.Window
            win.View.Slide = Me
            win.Selection.Clear()
            win.Selection.m_bSlide = True
            m_prs.Application.RaiseChanged()
        End Sub

        ''' <summary>Puts the slide on the clipboard: a slides package plus a picture of the whole slide.</summary>
        Public Sub Copy()
            SlideRenderer.CopySlide(Me)
        End Sub

        Friend Sub Changed()
            m_prs.Application.RaiseChanged()
        End Sub
    End Class

    Public Class SlideRange
        Implements IEnumerable
        Private m_lstItems As List(Of Slide)

        Friend Sub New(ByVal lst As List(Of Slide))
            m_lstItems = lst
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal index As Integer) As Slide
            Get
                Return m_lstItems(index - 1)
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return m_lstItems(0).Shapes
            End Get
        End Property

        Public ReadOnly Property SlideIndex As Integer
            Get
                Return m_lstItems(0).SlideIndex
            End Get
        End Property

        Public ReadOnly Property SlideID As Integer
            Get
                Return m_lstItems(0).SlideID
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class
#End Region

End Namespace
