' Stand-in for Microsoft.Office.Interop.PowerPoint (the PowerPoint host's object model), shape side: Shapes, Shape,
' ShapeRange, GroupShapes, fill/line/colour/text formats, Adjustments, ShapeNodes and FreeformBuilder.
' Shapes keep real state (frame, rotation, flips, formats, text, z-order, adjustments, nodes, group members, bitmap).
Imports System.Drawing
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    ''' <summary>A node of a freeform outline (stand-in internal). Curve segments take three nodes: two control points and the end.</summary>
    Friend Class PathNode
        Public X As Single
        Public Y As Single
        Public Seg As MsoSegmentType
        Public Edit As MsoEditingType
        Public Start As Boolean

        Public Sub New(ByVal fX As Single, ByVal fY As Single, ByVal nSeg As MsoSegmentType, Optional ByVal bStart As Boolean = False, Optional ByVal nEdit As MsoEditingType = MsoEditingType.msoEditingAuto)
            X = fX : Y = fY : Seg = nSeg : Start = bStart : Edit = nEdit
        End Sub
    End Class

#Region "Shapes"
    Public Class Shapes
        Implements IEnumerable
        Private m_sld As Slide
        Friend m_lstItems As New List(Of Shape)

        Friend Sub New(ByVal sld As Slide)
            m_sld = sld
        End Sub

        Public ReadOnly Property Parent As Object
            Get
                Return m_sld
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        ''' <summary>1-based index or shape name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                If TypeOf Index Is String Then
                    For Each shp As Shape In m_lstItems
                        If shp.Name = CStr(Index) Then Return shp
                    Next
                    Throw New ArgumentException("Item " & CStr(Index) & " not found in the Shapes collection.")
                End If
                Return m_lstItems(CInt(Index) - 1)
            End Get
        End Property

        ''' <summary>Appends a shape on top of the z-order, giving it (and its members) ids and a name.</summary>
        Friend Function AddNew(ByVal shp As Shape, Optional ByVal sBaseName As String = Nothing, Optional ByVal nIndex As Integer = -1) As Shape
            Attach(shp)
            shp.m_sName = If(sBaseName, shp.BaseName()) & " " & shp.m_nID
            If nIndex < 0 OrElse nIndex > m_lstItems.Count Then m_lstItems.Add(shp) Else m_lstItems.Insert(nIndex, shp)
            m_sld.Changed()
            Return shp
        End Function

        Private Sub Attach(ByVal shp As Shape)
            shp.m_sld = m_sld
            shp.m_bDeleted = False
            shp.m_nID = m_sld.Presentation.m_nNextShapeID
            m_sld.Presentation.m_nNextShapeID += 1
            If shp.m_lstItems IsNot Nothing Then
                For Each m As Shape In shp.m_lstItems
                    m.m_grp = shp
                    Attach(m)
                    If m.m_sName Is Nothing Then m.m_sName = m.BaseName() & " " & m.m_nID
                Next
            End If
        End Sub

        Public Function AddShape(ByVal Type As MsoAutoShapeType, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            Return AddNew(New Shape(MsoShapeType.msoAutoShape, Type, Left, Top, Width, Height))
        End Function

        ''' <summary>A straight line; the flips record which way it runs.</summary>
        Public Function AddLine(ByVal BeginX As Single, ByVal BeginY As Single, ByVal EndX As Single, ByVal EndY As Single) As Shape
            Dim shp As New Shape(MsoShapeType.msoLine, MsoAutoShapeType.msoShapeMixed, Math.Min(BeginX, EndX), Math.Min(BeginY, EndY), Math.Abs(EndX - BeginX), Math.Abs(EndY - BeginY))
            shp.m_bFlipH = EndX < BeginX
            shp.m_bFlipV = EndY < BeginY
            Return AddNew(shp)
        End Function

        Public Function AddTextbox(ByVal Orientation As MsoTextOrientation, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' Orientation is ignored here and the text always runs horizontally; PowerPoint
            ' honours vertical and upward orientations.
            Return AddNew(New Shape(MsoShapeType.msoTextBox, MsoAutoShapeType.msoShapeRectangle, Left, Top, Width, Height))
        End Function

        ''' <summary>A picture from a file; Width/Height -1 keep the image's own size (pixels and DPI to points).</summary>
        Public Function AddPicture(ByVal FileName As String, ByVal LinkToFile As MsoTriState, ByVal SaveWithDocument As MsoTriState, ByVal Left As Single, ByVal Top As Single, Optional ByVal Width As Single = -1, Optional ByVal Height As Single = -1) As Shape
            ' LinkToFile and SaveWithDocument are ignored and the file's bytes are always loaded.
            ' In PowerPoint, both set to msoFalse raises an error, and msoTrue for LinkToFile
            ' keeps a link to the file.
            Dim bmp As Bitmap = SlideRenderer.LoadBitmap(IO.File.ReadAllBytes(FileName))
            Return AddNew(Shape.NewPicture(bmp, Left, Top, Width, Height))
        End Function

        ''' <summary>A Bezier curve from a 0-based (n,1) array: a start point, then three points per segment.</summary>
        Public Function AddCurve(ByVal SafeArrayOfPoints As Object) As Shape
            Dim ary As Array = CType(SafeArrayOfPoints, Array)
            Dim lb0 As Integer = ary.GetLowerBound(0), lb1 As Integer = ary.GetLowerBound(1)
            Dim nRows As Integer = ary.GetLength(0)
            Dim lstNodes As New List(Of PathNode)
            For i As Integer = 0 To nRows - 1
                Dim nSeg As MsoSegmentType = If(i = 0 OrElse i > ((nRows - 1) \ 3) * 3, MsoSegmentType.msoSegmentLine, MsoSegmentType.msoSegmentCurve)
                lstNodes.Add(New PathNode(CSng(ary.GetValue(lb0 + i, lb1)), CSng(ary.GetValue(lb0 + i, lb1 + 1)), nSeg, i = 0))
            Next
            Return AddNew(Shape.NewFreeform(lstNodes))
        End Function

        Public Function BuildFreeform(ByVal EditingType As MsoEditingType, ByVal X1 As Single, ByVal Y1 As Single) As FreeformBuilder
            Return New FreeformBuilder(Me, EditingType, X1, Y1)
        End Function

        ''' <summary>Pastes the clipboard's shapes (or its picture) onto this slide; they keep their copied position.</summary>
        Public Function Paste() As ShapeRange
            Dim lst As List(Of Shape) = SlideRenderer.PasteShapes(Me)
            Return New ShapeRange(lst)
        End Function

        Public Sub SelectAll()
            For n As Integer = 0 To m_lstItems.Count - 1
                m_lstItems(n).Select(If(n = 0, MsoTriState.msoTrue, MsoTriState.msoFalse))
            Next
        End Sub

        ''' <summary>A range of the shapes named by an index, a name or an array of them (Nothing elements are skipped).</summary>
        Public Function Range(Optional ByVal Index As Object = Nothing) As ShapeRange
            Dim lst As New List(Of Shape)
            If Index Is Nothing Then
                lst.AddRange(m_lstItems)
            ElseIf TypeOf Index Is Array AndAlso Not TypeOf Index Is String Then
                For Each o As Object In CType(Index, Array)
                    If o IsNot Nothing Then lst.Add(Item(o))
                Next
            Else
                lst.Add(Item(Index))
            End If
            Return New ShapeRange(lst)
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Shape)(m_lstItems).GetEnumerator()
        End Function
    End Class

    ''' <summary>Builds a freeform node by node; ConvertToShape adds it to the slide.</summary>
    Public Class FreeformBuilder
        Private m_shapes As Shapes
        Private m_lstNodes As New List(Of PathNode)

        Friend Sub New(ByVal shapes As Shapes, ByVal nEdit As MsoEditingType, ByVal X1 As Single, ByVal Y1 As Single)
            m_shapes = shapes
            m_lstNodes.Add(New PathNode(X1, Y1, MsoSegmentType.msoSegmentLine, True, nEdit))
        End Sub

        ''' <summary>Line: to (X1,Y1). Curve with msoEditingCorner: controls (X1,Y1),(X2,Y2), end (X3,Y3); otherwise end (X1,Y1).</summary>
        Public Sub AddNodes(ByVal SegmentType As MsoSegmentType, ByVal EditingType As MsoEditingType, ByVal X1 As Single, ByVal Y1 As Single, Optional ByVal X2 As Single = 0, Optional ByVal Y2 As Single = 0, Optional ByVal X3 As Single = 0, Optional ByVal Y3 As Single = 0)
            If SegmentType = MsoSegmentType.msoSegmentLine Then
                m_lstNodes.Add(New PathNode(X1, Y1, SegmentType, False, EditingType))
            ElseIf EditingType = MsoEditingType.msoEditingCorner Then
                m_lstNodes.Add(New PathNode(X1, Y1, SegmentType, False, EditingType))
                m_lstNodes.Add(New PathNode(X2, Y2, SegmentType, False, EditingType))
                m_lstNodes.Add(New PathNode(X3, Y3, SegmentType, False, EditingType))
            Else
                Dim p As PathNode = m_lstNodes(m_lstNodes.Count - 1)
                m_lstNodes.Add(New PathNode(p.X + (X1 - p.X) / 3, p.Y + (Y1 - p.Y) / 3, SegmentType, False, EditingType))
                m_lstNodes.Add(New PathNode(p.X + (X1 - p.X) * 2 / 3, p.Y + (Y1 - p.Y) * 2 / 3, SegmentType, False, EditingType))
                m_lstNodes.Add(New PathNode(X1, Y1, SegmentType, False, EditingType))
            End If
        End Sub

        Public Function ConvertToShape() As Shape
            Return m_shapes.AddNew(Shape.NewFreeform(m_lstNodes))
        End Function
    End Class
#End Region

#Region "Shape"
    Public Class Shape
        Friend m_sld As Slide
        Friend m_grp As Shape
        Friend m_bDeleted As Boolean
        Friend m_nType As MsoShapeType
        Friend m_nAutoType As MsoAutoShapeType
        Friend m_sName As String
        Friend m_nID As Integer
        Friend m_fLeft As Single, m_fTop As Single, m_fWidth As Single, m_fHeight As Single
        Friend m_fRotation As Single
        Friend m_bFlipH As Boolean, m_bFlipV As Boolean
        Friend m_fill As FillFormat
        Friend m_line As LineFormat
        Friend m_txf As TextFrame
        Friend m_txf2 As New TextFrame2
        Friend m_lstAdj As New List(Of Single)
        ''' <summary>Freeform nodes, relative to the frame (0..1).</summary>
        Friend m_lstNodes As List(Of PathNode)
        ''' <summary>Even-odd fill (merged shapes with holes).</summary>
        Friend m_bAlternate As Boolean
        ''' <summary>Group members in z-order (groups only).</summary>
        Friend m_lstItems As List(Of Shape)
        Friend m_bmp As Bitmap

        Friend Sub New(ByVal nType As MsoShapeType, ByVal nAutoType As MsoAutoShapeType, ByVal fLeft As Single, ByVal fTop As Single, ByVal fWidth As Single, ByVal fHeight As Single)
            m_nType = nType
            m_nAutoType = nAutoType
            m_fLeft = fLeft : m_fTop = fTop : m_fWidth = fWidth : m_fHeight = fHeight
            m_fill = New FillFormat(Me)
            m_line = New LineFormat(Me)
            m_txf = New TextFrame(Me)
            Select Case nType
                Case MsoShapeType.msoTextBox, MsoShapeType.msoPlaceholder, MsoShapeType.msoPicture, MsoShapeType.msoGroup
                    m_fill.m_bVisible = MsoTriState.msoFalse
                    m_line.m_bVisible = MsoTriState.msoFalse
                    If nType = MsoShapeType.msoTextBox Then m_txf.m_nAutoSize = PpAutoSize.ppAutoSizeShapeToFitText
                    If nType <> MsoShapeType.msoTextBox Then m_txf.m_nAlign = PpParagraphAlignment.ppAlignCenter
                Case MsoShapeType.msoLine
                    m_fill.m_bVisible = MsoTriState.msoFalse
                    m_line.ForeColor.m_nRGB = RGB(68, 114, 196)
                Case Else
                    m_fill.m_bVisible = MsoTriState.msoTrue
                    m_txf.m_font.Color.m_nRGB = RGB(255, 255, 255)
                    m_txf.m_nAlign = PpParagraphAlignment.ppAlignCenter
            End Select
            Select Case nAutoType
                Case MsoAutoShapeType.msoShapeArc
                    m_lstAdj.AddRange({-90.0F, 0.0F})
                    m_fill.m_bVisible = MsoTriState.msoFalse
                Case MsoAutoShapeType.msoShapeIsoscelesTriangle
                    m_lstAdj.Add(0.5F)
                Case MsoAutoShapeType.msoShapeRoundedRectangle
                    m_lstAdj.Add(0.16667F)
            End Select
        End Sub

        Friend Shared Function NewPicture(ByVal bmp As Bitmap, ByVal fLeft As Single, ByVal fTop As Single, ByVal fWidth As Single, ByVal fHeight As Single) As Shape
            Dim fNatW As Single = bmp.Width * 72.0F / If(bmp.HorizontalResolution > 0, bmp.HorizontalResolution, 96.0F)
            Dim fNatH As Single = bmp.Height * 72.0F / If(bmp.VerticalResolution > 0, bmp.VerticalResolution, 96.0F)
            If fWidth < 0 AndAlso fHeight < 0 Then
                fWidth = fNatW : fHeight = fNatH
            ElseIf fWidth < 0 Then
                fWidth = fHeight * fNatW / fNatH
            ElseIf fHeight < 0 Then
                fHeight = fWidth * fNatH / fNatW
            End If
            Dim shp As New Shape(MsoShapeType.msoPicture, MsoAutoShapeType.msoShapeRectangle, fLeft, fTop, fWidth, fHeight)
            shp.m_bmp = bmp
            Return shp
        End Function

        ''' <summary>A freeform from absolute nodes; its frame is the nodes' bounds.</summary>
        Friend Shared Function NewFreeform(ByVal lstAbs As List(Of PathNode)) As Shape
            Dim rc As RectangleF = SlideRenderer.NodeBounds(lstAbs)
            Dim shp As New Shape(MsoShapeType.msoFreeform, MsoAutoShapeType.msoShapeNotPrimitive, rc.Left, rc.Top, rc.Width, rc.Height)
            shp.m_lstNodes = New List(Of PathNode)
            For Each p As PathNode In lstAbs
                shp.m_lstNodes.Add(New PathNode(If(rc.Width > 0, (p.X - rc.Left) / rc.Width, 0), If(rc.Height > 0, (p.Y - rc.Top) / rc.Height, 0), p.Seg, p.Start, p.Edit))
            Next
            Return shp
        End Function

        Friend Function BaseName() As String
            Select Case m_nType
                Case MsoShapeType.msoLine : Return "Straight Connector"
                Case MsoShapeType.msoTextBox : Return "TextBox"
                Case MsoShapeType.msoPicture : Return "Picture"
                Case MsoShapeType.msoFreeform : Return "Freeform"
                Case MsoShapeType.msoGroup : Return "Group"
                Case MsoShapeType.msoPlaceholder : Return "Placeholder"
            End Select
            Select Case m_nAutoType
                Case MsoAutoShapeType.msoShapeOval : Return "Oval"
                Case MsoAutoShapeType.msoShapeArc : Return "Arc"
                Case MsoAutoShapeType.msoShapeIsoscelesTriangle : Return "Isosceles Triangle"
                Case MsoAutoShapeType.msoShapeRightTriangle : Return "Right Triangle"
            End Select
            Return "Rectangle"
        End Function

        Friend ReadOnly Property SlideOf As Slide
            Get
                If m_sld Is Nothing OrElse m_bDeleted Then Throw New System.Runtime.InteropServices.COMException("Shape (unknown member) : Object does not exist.")
                Return m_sld
            End Get
        End Property

        ''' <summary>The list this shape lives in: its group's members or its slide's shapes.</summary>
        Friend ReadOnly Property Container As List(Of Shape)
            Get
                If m_grp IsNot Nothing Then Return m_grp.m_lstItems
                Return SlideOf.Shapes.m_lstItems
            End Get
        End Property

        Friend ReadOnly Property IsGroup As Boolean
            Get
                Return m_nType = MsoShapeType.msoGroup
            End Get
        End Property

        Friend Sub Changed()
            If m_sld IsNot Nothing AndAlso Not m_bDeleted Then m_sld.Changed()
        End Sub

        Public ReadOnly Property Parent As Object
            Get
                Return m_sld
            End Get
        End Property

        Public Property Name As String
            Get
                Return m_sName
            End Get
            Set(value As String)
                m_sName = value
            End Set
        End Property

        Public ReadOnly Property Id As Integer
            Get
                Return m_nID
            End Get
        End Property

        Public ReadOnly Property Type As MsoShapeType
            Get
                Return m_nType
            End Get
        End Property

        Public ReadOnly Property AutoShapeType As MsoAutoShapeType
            Get
                Return m_nAutoType
            End Get
        End Property

#Region "Geometry"
        ''' <summary>Union of the members' frames (groups).</summary>
        Friend Function GroupBounds() As RectangleF
            Dim rc As RectangleF = RectangleF.Empty
            Dim bFirst As Boolean = True
            For Each m As Shape In m_lstItems
                Dim r As New RectangleF(m.Left, m.Top, m.Width, m.Height)
                If bFirst Then rc = r Else rc = RectangleF.Union(rc, r)
                bFirst = False
            Next
            Return rc
        End Function

        ''' <summary>Frame of the unrotated box.</summary>
        Public Property Left As Single
            Get
                Return If(IsGroup, GroupBounds().Left, m_fLeft)
            End Get
            Set(value As Single)
                If IsGroup Then
                    Dim d As Single = value - Left
                    For Each m As Shape In m_lstItems
                        m.Left += d
                    Next
                Else
                    m_fLeft = value
                End If
                Changed()
            End Set
        End Property

        Public Property Top As Single
            Get
                Return If(IsGroup, GroupBounds().Top, m_fTop)
            End Get
            Set(value As Single)
                If IsGroup Then
                    Dim d As Single = value - Top
                    For Each m As Shape In m_lstItems
                        m.Top += d
                    Next
                Else
                    m_fTop = value
                End If
                Changed()
            End Set
        End Property

        ''' <summary>Setting it on a group scales the members from the group's left edge.</summary>
        Public Property Width As Single
            Get
                Return If(IsGroup, GroupBounds().Width, m_fWidth)
            End Get
            Set(value As Single)
                If IsGroup Then
                    Dim rc As RectangleF = GroupBounds()
                    If rc.Width > 0 Then
                        Dim f As Single = value / rc.Width
                        For Each m As Shape In m_lstItems
                            Dim fNewLeft As Single = rc.Left + (m.Left - rc.Left) * f
                            m.Width = m.Width * f
                            m.Left = fNewLeft
                        Next
                    End If
                Else
                    m_fWidth = value
                End If
                Changed()
            End Set
        End Property

        Public Property Height As Single
            Get
                Return If(IsGroup, GroupBounds().Height, m_fHeight)
            End Get
            Set(value As Single)
                If IsGroup Then
                    Dim rc As RectangleF = GroupBounds()
                    If rc.Height > 0 Then
                        Dim f As Single = value / rc.Height
                        For Each m As Shape In m_lstItems
                            Dim fNewTop As Single = rc.Top + (m.Top - rc.Top) * f
                            m.Height = m.Height * f
                            m.Top = fNewTop
                        Next
                    End If
                Else
                    m_fHeight = value
                End If
                Changed()
            End Set
        End Property

        ''' <summary>Kept as set; Width and Height here do not follow it.</summary>
        Public Property LockAspectRatio As MsoTriState = MsoTriState.msoFalse

        ''' <summary>Degrees clockwise about the centre, kept in 0..360.</summary>
        Public Property Rotation As Single
            Get
                Return m_fRotation
            End Get
            Set(value As Single)
                value = value Mod 360.0F
                If value < 0 Then value += 360.0F
                m_fRotation = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property HorizontalFlip As MsoTriState
            Get
                Return If(m_bFlipH, MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Get
        End Property

        Public ReadOnly Property VerticalFlip As MsoTriState
            Get
                Return If(m_bFlipV, MsoTriState.msoTrue, MsoTriState.msoFalse)
            End Get
        End Property

        ''' <summary>Mirrors the shape in place (a group mirrors its members inside its frame).</summary>
        Public Sub Flip(ByVal FlipCmd As MsoFlipCmd)
            If IsGroup Then
                Dim rc As RectangleF = GroupBounds()
                For Each m As Shape In m_lstItems
                    If FlipCmd = MsoFlipCmd.msoFlipHorizontal Then
                        m.Left = rc.Left + rc.Right - m.Left - m.Width
                    Else
                        m.Top = rc.Top + rc.Bottom - m.Top - m.Height
                    End If
                    m.Flip(FlipCmd)
                Next
            Else
                If FlipCmd = MsoFlipCmd.msoFlipHorizontal Then m_bFlipH = Not m_bFlipH Else m_bFlipV = Not m_bFlipV
                If m_fRotation <> 0 Then m_fRotation = 360.0F - m_fRotation
            End If
            Changed()
        End Sub
#End Region

#Region "Formats"
        Public ReadOnly Property Fill As FillFormat
            Get
                Return m_fill
            End Get
        End Property

        Public ReadOnly Property Line As LineFormat
            Get
                Return m_line
            End Get
        End Property

        ''' <summary>Throws for lines, pictures and groups, as PowerPoint does; a group's text is in its members.</summary>
        Public ReadOnly Property TextFrame As TextFrame
            Get
                If m_nType = MsoShapeType.msoLine OrElse m_nType = MsoShapeType.msoPicture OrElse IsGroup Then Throw New System.Runtime.InteropServices.COMException("Shape.TextFrame : This type of shape cannot have text.")
                Return m_txf
            End Get
        End Property

        Public ReadOnly Property TextFrame2 As TextFrame2
            Get
                Return m_txf2
            End Get
        End Property

        Public ReadOnly Property TextEffect As TextEffectFormat
            Get
                Return New TextEffectFormat(m_txf)
            End Get
        End Property

        Public ReadOnly Property Adjustments As Adjustments
            Get
                Return New Adjustments(Me)
            End Get
        End Property

        Public ReadOnly Property Nodes As ShapeNodes
            Get
                Return New ShapeNodes(Me)
            End Get
        End Property

        ''' <summary>Throws on a shape that is not a group.</summary>
        Public ReadOnly Property GroupItems As GroupShapes
            Get
                If Not IsGroup Then Throw New System.Runtime.InteropServices.COMException("Shape.GroupItems : This member can only be accessed for a group.")
                Return New GroupShapes(m_lstItems)
            End Get
        End Property
#End Region

#Region "Actions"
        ''' <summary>msoTrue (or True) replaces the selection; msoFalse adds to it, keeping the order.</summary>
        Public Sub [Select](Optional ByVal Replace As MsoTriState = MsoTriState.msoTrue)
            SlideOf.Presentation.Window.Selection.SelectShape(Me, Replace <> MsoTriState.msoFalse)
        End Sub

        Public Sub Delete()
            Dim sld As Slide = SlideOf
            Container.Remove(Me)
            Unselect(sld, Me)
            m_bDeleted = True
            sld.Changed()
        End Sub

        Private Shared Sub Unselect(ByVal sld As Slide, ByVal shp As Shape)
            sld.Presentation.Window.Selection.Remove(shp)
            If shp.m_lstItems IsNot Nothing Then
                For Each m As Shape In shp.m_lstItems
                    Unselect(sld, m)
                Next
            End If
        End Sub

        ''' <summary>An independent copy, 12 pt right and down, at the top of the slide's z-order.</summary>
        Public Function Duplicate() As ShapeRange
            Dim shpNew As Shape = SlideRenderer.CloneShape(Me)
            SlideOf.Shapes.AddNew(shpNew)
            shpNew.Left = Left + 12
            shpNew.Top = Top + 12
            Return New ShapeRange(New List(Of Shape) From {shpNew})
        End Function

        ''' <summary>Puts the shape on the clipboard (shape formats and a picture).</summary>
        Public Sub Copy()
            SlideRenderer.CopyShapes(New List(Of Shape) From {Me})
        End Sub

        Public Sub ZOrder(ByVal ZOrderCmd As MsoZOrderCmd)
            Dim lst As List(Of Shape) = Container
            Dim n As Integer = lst.IndexOf(Me)
            lst.RemoveAt(n)
            Select Case ZOrderCmd
                Case MsoZOrderCmd.msoBringToFront, MsoZOrderCmd.msoBringInFrontOfText : lst.Add(Me)
                Case MsoZOrderCmd.msoSendToBack, MsoZOrderCmd.msoSendBehindText : lst.Insert(0, Me)
                Case MsoZOrderCmd.msoBringForward : lst.Insert(Math.Min(n + 1, lst.Count), Me)
                Case MsoZOrderCmd.msoSendBackward : lst.Insert(Math.Max(n - 1, 0), Me)
            End Select
            Changed()
        End Sub

        ''' <summary>1-based position in the z-order.</summary>
        Public ReadOnly Property ZOrderPosition As Integer
            Get
                Return Container.IndexOf(Me) + 1
            End Get
        End Property

        ''' <summary>Puts the members back in the group's place (one level); they stay selected if the group was.</summary>
        Public Function Ungroup() As ShapeRange
            If Not IsGroup Then Throw New System.Runtime.InteropServices.COMException("Shape.Ungroup : This member can only be accessed for a group.")
            Dim sld As Slide = SlideOf
            Dim lst As List(Of Shape) = Container
            Dim n As Integer = lst.IndexOf(Me)
            Dim rc As RectangleF = GroupBounds()
            Dim lstMembers As New List(Of Shape)(m_lstItems)
            lst.RemoveAt(n)
            lst.InsertRange(n, lstMembers)
            For Each m As Shape In lstMembers
                m.m_grp = m_grp
                If m_fRotation <> 0 Then
                    ' The group's rotation goes to each member: its centre turns about the group's centre.
                    Dim a As Double = m_fRotation * Math.PI / 180
                    Dim dx As Double = m.Left + m.Width / 2 - (rc.Left + rc.Width / 2)
                    Dim dy As Double = m.Top + m.Height / 2 - (rc.Top + rc.Height / 2)
                    m.Left = CSng(rc.Left + rc.Width / 2 + dx * Math.Cos(a) - dy * Math.Sin(a) - m.Width / 2)
                    m.Top = CSng(rc.Top + rc.Height / 2 + dx * Math.Sin(a) + dy * Math.Cos(a) - m.Height / 2)
                    m.Rotation = m.Rotation + m_fRotation
                End If
            Next
            Dim sel As Selection = sld.Presentation.Window.Selection
            Dim nSel As Integer = sel.m_lstShapes.IndexOf(Me)
            If nSel >= 0 Then
                sel.m_lstShapes.RemoveAt(nSel)
                sel.m_lstShapes.InsertRange(nSel, lstMembers)
            End If
            m_bDeleted = True
            sld.Changed()
            Return New ShapeRange(lstMembers)
        End Function
#End Region
    End Class

    Public Class GroupShapes
        Implements IEnumerable
        Private m_lstItems As List(Of Shape)

        Friend Sub New(ByVal lst As List(Of Shape))
            m_lstItems = lst
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                ' Only a 1-based number works here; a name string fails in CInt, while
                ' PowerPoint's GroupItems also accepts a member's name.
                Return m_lstItems(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return New List(Of Shape)(m_lstItems).GetEnumerator()
        End Function
    End Class

    ''' <summary>Adjustment values of an autoshape (arc: start and end angle in degrees).</summary>
    Public Class Adjustments
        Private m_shp As Shape

        Friend Sub New(ByVal shp As Shape)
            m_shp = shp
        End Sub

        Default Public Property Item(ByVal Index As Integer) As Single
            Get
                Return m_shp.m_lstAdj(Index - 1)
            End Get
            Set(value As Single)
                ' Setting past the end pads the list with zeros, so Item(4) on an empty list makes
                ' three zeros and then the value. PowerPoint rejects an index beyond the shape's
                ' own number of adjustments.
                While m_shp.m_lstAdj.Count < Index
                    m_shp.m_lstAdj.Add(0)
                End While
                m_shp.m_lstAdj(Index - 1) = value
                m_shp.Changed()
            End Set
        End Property
    End Class

    Public Class ShapeNodes
        Implements IEnumerable
        Private m_lstItems As New List(Of ShapeNode)

        ''' <summary>A freeform's nodes; other shapes give their plain outline. Unrotated slide points.</summary>
        Friend Sub New(ByVal shp As Shape)
            For Each p As PathNode In SlideRenderer.LocalFigure(shp)
                m_lstItems.Add(New ShapeNode(p))
            Next
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Index As Object) As ShapeNode
            Get
                Return m_lstItems(CInt(Index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class

    Public Class ShapeNode
        Private m_node As PathNode

        Friend Sub New(ByVal p As PathNode)
            m_node = p
        End Sub

        ''' <summary>A Single(1 To 1, 1 To 2) array: (1,1) = X, (1,2) = Y.</summary>
        Public ReadOnly Property Points As Object
            Get
                Dim ary As Array = Array.CreateInstance(GetType(Single), {1, 2}, {1, 1})
                ary.SetValue(m_node.X, 1, 1)
                ary.SetValue(m_node.Y, 1, 2)
                Return ary
            End Get
        End Property
    End Class
#End Region

#Region "ShapeRange"
    Public Class ShapeRange
        Implements IEnumerable
        Friend m_lstItems As List(Of Shape)

        Friend Sub New(ByVal lst As List(Of Shape))
            m_lstItems = New List(Of Shape)(lst)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return m_lstItems.Count
            End Get
        End Property

        ''' <summary>1-based index or shape name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Shape
            Get
                ' An unknown name gives Nothing here, while PowerPoint's ShapeRange.Item raises an
                ' error.
                If TypeOf Index Is String Then Return m_lstItems.Find(Function(s) s.Name = CStr(Index))
                Return m_lstItems(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Type As MsoShapeType
            Get
                For Each shp As Shape In m_lstItems
                    If shp.Type <> m_lstItems(0).Type Then Return MsoShapeType.msoShapeTypeMixed
                Next
                Return m_lstItems(0).Type
            End Get
        End Property

        Public Property Width As Single
            Get
                Return m_lstItems(0).Width
            End Get
            Set(value As Single)
                For Each shp As Shape In m_lstItems : shp.Width = value : Next
            End Set
        End Property

        Public Property Height As Single
            Get
                Return m_lstItems(0).Height
            End Get
            Set(value As Single)
                For Each shp As Shape In m_lstItems : shp.Height = value : Next
            End Set
        End Property

        ''' <summary>Reads the first shape's rotation; setting applies to every shape.</summary>
        Public Property Rotation As Single
            Get
                Return m_lstItems(0).Rotation
            End Get
            Set(value As Single)
                For Each shp As Shape In m_lstItems : shp.Rotation = value : Next
            End Set
        End Property

        ''' <summary>Speaks for every shape's fill; reads come from the first.</summary>
        Public ReadOnly Property Fill As FillFormat
            Get
                Return New FillFormat(m_lstItems.ConvertAll(Function(s) s.Fill))
            End Get
        End Property

        Public Sub [Select](Optional ByVal Replace As MsoTriState = MsoTriState.msoTrue)
            For n As Integer = 0 To m_lstItems.Count - 1
                m_lstItems(n).Select(If(n = 0, Replace, MsoTriState.msoFalse))
            Next
        End Sub

        Public Sub Copy()
            SlideRenderer.CopyShapes(m_lstItems)
        End Sub

        Public Function Duplicate() As ShapeRange
            Return New ShapeRange(m_lstItems.ConvertAll(Function(s) s.Duplicate()(1)))
        End Function

        Public Sub Flip(ByVal FlipCmd As MsoFlipCmd)
            For Each shp As Shape In m_lstItems : shp.Flip(FlipCmd) : Next
        End Sub

        Public Sub ZOrder(ByVal ZOrderCmd As MsoZOrderCmd)
            Dim lst As New List(Of Shape)(m_lstItems)
            lst.Sort(Function(a, b) a.ZOrderPosition.CompareTo(b.ZOrderPosition))
            If ZOrderCmd = MsoZOrderCmd.msoSendToBack OrElse ZOrderCmd = MsoZOrderCmd.msoBringForward Then lst.Reverse()
            For Each shp As Shape In lst : shp.ZOrder(ZOrderCmd) : Next
        End Sub

        ''' <summary>Aligns the shapes to each other (the range's bounds).</summary>
        Public Sub Align(ByVal AlignCmd As MsoAlignCmd, ByVal RelativeTo As MsoTriState)
            ' RelativeTo is ignored, and the shapes always align to the union of their own frames.
            ' In PowerPoint, msoTrue aligns them to the slide's edges instead; for example,
            ' msoAlignLefts would then put every shape at Left 0.
            Dim rc As New RectangleF(m_lstItems(0).Left, m_lstItems(0).Top, m_lstItems(0).Width, m_lstItems(0).Height)
            For Each shp As Shape In m_lstItems
                rc = RectangleF.Union(rc, New RectangleF(shp.Left, shp.Top, shp.Width, shp.Height))
            Next
            For Each shp As Shape In m_lstItems
                Select Case AlignCmd
                    Case MsoAlignCmd.msoAlignLefts : shp.Left = rc.Left
                    Case MsoAlignCmd.msoAlignCenters : shp.Left = rc.Left + (rc.Width - shp.Width) / 2
                    Case MsoAlignCmd.msoAlignRights : shp.Left = rc.Right - shp.Width
                    Case MsoAlignCmd.msoAlignTops : shp.Top = rc.Top
                    Case MsoAlignCmd.msoAlignMiddles : shp.Top = rc.Top + (rc.Height - shp.Height) / 2
                    Case MsoAlignCmd.msoAlignBottoms : shp.Top = rc.Bottom - shp.Height
                End Select
            Next
        End Sub

        ''' <summary>Groups the shapes (one slide) into a new group in the topmost member's place.</summary>
        Public Function Group() As Shape
            If m_lstItems.Count < 2 Then Throw New System.Runtime.InteropServices.COMException("ShapeRange.Group : This member can only be accessed for a range of two or more shapes.")
            Dim sld As Slide = m_lstItems(0).SlideOf
            Dim lst As List(Of Shape) = m_lstItems(0).Container
            Dim lstMembers As New List(Of Shape)(m_lstItems)
            lstMembers.Sort(Function(a, b) a.ZOrderPosition.CompareTo(b.ZOrderPosition))
            Dim nTop As Integer = lst.IndexOf(lstMembers(lstMembers.Count - 1)) - (lstMembers.Count - 1)
            Dim sel As Selection = sld.Presentation.Window.Selection
            Dim bSelected As Boolean = lstMembers.Exists(Function(s) sel.m_lstShapes.Contains(s))
            For Each m As Shape In lstMembers
                lst.Remove(m)
                sel.Remove(m)
            Next
            Dim grp As New Shape(MsoShapeType.msoGroup, MsoAutoShapeType.msoShapeMixed, 0, 0, 0, 0)
            grp.m_lstItems = lstMembers
            grp.m_grp = m_lstItems(0).m_grp
            grp.m_sld = sld
            grp.m_nID = sld.Presentation.m_nNextShapeID
            sld.Presentation.m_nNextShapeID += 1
            grp.m_sName = "Group " & grp.m_nID
            For Each m As Shape In lstMembers : m.m_grp = grp : Next
            lst.Insert(Math.Max(0, Math.Min(nTop, lst.Count)), grp)
            If bSelected Then sel.m_lstShapes.Add(grp)
            sld.Changed()
            Return grp
        End Function

        Public Function Ungroup() As ShapeRange
            Dim lst As New List(Of Shape)
            For Each shp As Shape In m_lstItems
                lst.AddRange(shp.Ungroup().m_lstItems)
            Next
            Return New ShapeRange(lst)
        End Function

        ''' <summary>Merges the shapes like the ribbon's Merge Shapes; PrimaryShape (default: the first) gives the format.</summary>
        Public Sub MergeShapes(ByVal MergeCmd As MsoMergeCmd, Optional ByVal PrimaryShape As Shape = Nothing)
            SlideRenderer.Merge(m_lstItems, MergeCmd, PrimaryShape)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_lstItems.GetEnumerator()
        End Function
    End Class
#End Region

#Region "Formats"
    ''' <summary>An RGB colour (R + G*256 + B*65536). A colour of a range speaks for all its members.</summary>
    Public Class ColorFormat
        Friend m_nRGB As Integer
        Friend m_actChanged As Action
        Friend m_lstTargets As List(Of ColorFormat)

        Friend Sub New(Optional ByVal actChanged As Action = Nothing)
            m_actChanged = actChanged
        End Sub

        Public Property RGB As Integer
            Get
                If m_lstTargets IsNot Nothing Then Return m_lstTargets(0).RGB
                Return m_nRGB
            End Get
            Set(value As Integer)
                If m_lstTargets IsNot Nothing Then
                    For Each c As ColorFormat In m_lstTargets : c.RGB = value : Next
                Else
                    m_nRGB = value
                    If m_actChanged IsNot Nothing Then m_actChanged()
                End If
            End Set
        End Property
    End Class

    Public Class FillFormat
        Private m_shp As Shape
        Private m_lstTargets As List(Of FillFormat)
        Friend m_bVisible As MsoTriState = MsoTriState.msoTrue
        Friend m_clFore As ColorFormat
        Friend m_clBack As ColorFormat
        Friend m_fTransparency As Single
        Friend m_bmpPicture As Bitmap

        Friend Sub New(ByVal shp As Shape)
            m_shp = shp
            ' Setting a colour turns the fill on, as in PowerPoint.
            m_clFore = New ColorFormat(Sub()
                                           m_bVisible = MsoTriState.msoTrue
                                           m_bmpPicture = Nothing
                                           m_shp.Changed()
                                       End Sub)
            m_clFore.m_nRGB = RGB(68, 114, 196)
            m_clBack = New ColorFormat(Sub() m_shp.Changed())
            m_clBack.m_nRGB = RGB(255, 255, 255)
        End Sub

        Friend Sub New(ByVal lstTargets As List(Of FillFormat))
            m_lstTargets = lstTargets
            m_clFore = New ColorFormat() With {.m_lstTargets = lstTargets.ConvertAll(Function(f) f.m_clFore)}
            m_clBack = New ColorFormat() With {.m_lstTargets = lstTargets.ConvertAll(Function(f) f.m_clBack)}
        End Sub

        Public Property Visible As MsoTriState
            Get
                If m_lstTargets IsNot Nothing Then Return m_lstTargets(0).Visible
                Return m_bVisible
            End Get
            Set(value As MsoTriState)
                If m_lstTargets IsNot Nothing Then
                    For Each f As FillFormat In m_lstTargets : f.Visible = value : Next
                Else
                    m_bVisible = If(value = MsoTriState.msoFalse, MsoTriState.msoFalse, MsoTriState.msoTrue)
                    m_shp.Changed()
                End If
            End Set
        End Property

        ''' <summary>Assigning another ColorFormat copies its colour.</summary>
        Public Property ForeColor As ColorFormat
            Get
                Return m_clFore
            End Get
            Set(value As ColorFormat)
                m_clFore.RGB = value.RGB
            End Set
        End Property

        Public Property BackColor As ColorFormat
            Get
                Return m_clBack
            End Get
            Set(value As ColorFormat)
                m_clBack.RGB = value.RGB
            End Set
        End Property

        ''' <summary>0 (opaque) to 1 (clear).</summary>
        Public Property Transparency As Single
            Get
                If m_lstTargets IsNot Nothing Then Return m_lstTargets(0).Transparency
                Return m_fTransparency
            End Get
            Set(value As Single)
                If m_lstTargets IsNot Nothing Then
                    For Each f As FillFormat In m_lstTargets : f.Transparency = value : Next
                Else
                    m_fTransparency = value
                    m_shp.Changed()
                End If
            End Set
        End Property

        Public Sub Solid()
            If m_lstTargets IsNot Nothing Then
                For Each f As FillFormat In m_lstTargets : f.Solid() : Next
            Else
                m_bmpPicture = Nothing
                m_bVisible = MsoTriState.msoTrue
                m_shp.Changed()
            End If
        End Sub

        ''' <summary>Fills with the picture in the file, stretched.</summary>
        Public Sub UserPicture(ByVal PictureFile As String)
            If m_lstTargets IsNot Nothing Then
                For Each f As FillFormat In m_lstTargets : f.UserPicture(PictureFile) : Next
            Else
                m_bmpPicture = SlideRenderer.LoadBitmap(IO.File.ReadAllBytes(PictureFile))
                m_bVisible = MsoTriState.msoTrue
                m_shp.Changed()
            End If
        End Sub
    End Class

    Public Class LineFormat
        Private m_shp As Shape
        Friend m_bVisible As MsoTriState = MsoTriState.msoTrue
        Friend m_clFore As ColorFormat
        Friend m_fWeight As Single = 1.0F
        Friend m_nStyle As MsoLineStyle = MsoLineStyle.msoLineSingle
        Friend m_nDash As MsoLineDashStyle = MsoLineDashStyle.msoLineSolid
        Friend m_nBegin As MsoArrowheadStyle = MsoArrowheadStyle.msoArrowheadNone
        Friend m_nEnd As MsoArrowheadStyle = MsoArrowheadStyle.msoArrowheadNone
        Friend m_fTransparency As Single

        Friend Sub New(ByVal shp As Shape)
            m_shp = shp
            ' Setting a colour turns the line on, as in PowerPoint.
            m_clFore = New ColorFormat(Sub()
                                           m_bVisible = MsoTriState.msoTrue
                                           m_shp.Changed()
                                       End Sub)
            m_clFore.m_nRGB = RGB(47, 82, 143)
        End Sub

        Public Property Visible As MsoTriState
            Get
                Return m_bVisible
            End Get
            Set(value As MsoTriState)
                m_bVisible = If(value = MsoTriState.msoFalse, MsoTriState.msoFalse, MsoTriState.msoTrue)
                m_shp.Changed()
            End Set
        End Property

        Public Property ForeColor As ColorFormat
            Get
                Return m_clFore
            End Get
            Set(value As ColorFormat)
                m_clFore.RGB = value.RGB
            End Set
        End Property

        Public Property Weight As Single
            Get
                Return m_fWeight
            End Get
            Set(value As Single)
                m_fWeight = value
                m_shp.Changed()
            End Set
        End Property

        Public Property Style As MsoLineStyle
            Get
                Return m_nStyle
            End Get
            Set(value As MsoLineStyle)
                m_nStyle = value
                m_shp.Changed()
            End Set
        End Property

        Public Property DashStyle As MsoLineDashStyle
            Get
                Return m_nDash
            End Get
            Set(value As MsoLineDashStyle)
                m_nDash = value
                m_shp.Changed()
            End Set
        End Property

        Public Property BeginArrowheadStyle As MsoArrowheadStyle
            Get
                Return m_nBegin
            End Get
            Set(value As MsoArrowheadStyle)
                m_nBegin = value
                m_shp.Changed()
            End Set
        End Property

        Public Property EndArrowheadStyle As MsoArrowheadStyle
            Get
                Return m_nEnd
            End Get
            Set(value As MsoArrowheadStyle)
                m_nEnd = value
                m_shp.Changed()
            End Set
        End Property

        Public Property Transparency As Single
            Get
                Return m_fTransparency
            End Get
            Set(value As Single)
                m_fTransparency = value
                m_shp.Changed()
            End Set
        End Property
    End Class
#End Region

#Region "Text"
    Public Class TextFrame
        Friend m_shp As Shape
        Friend m_sText As String = ""
        Friend m_font As Font
        Friend m_nAlign As PpParagraphAlignment = PpParagraphAlignment.ppAlignLeft
        Friend m_nAutoSize As PpAutoSize = PpAutoSize.ppAutoSizeNone

        Friend Sub New(ByVal shp As Shape)
            m_shp = shp
            m_font = New Font(Me)
        End Sub

        ''' <summary>The frames this one speaks for: its own, or every member's for a group.</summary>
        Friend Function Frames() As List(Of TextFrame)
            Dim lst As New List(Of TextFrame)
            If m_shp.IsGroup Then
                For Each m As Shape In m_shp.m_lstItems
                    lst.AddRange(m.m_txf.Frames())
                Next
            Else
                lst.Add(Me)
            End If
            Return lst
        End Function

        Public ReadOnly Property TextRange As TextRange
            Get
                Return New TextRange(Frames())
            End Get
        End Property

        ''' <summary>ppAutoSizeShapeToFitText fits the shape's height to its text whenever the text changes; word wrap is on,
        ''' as in a text box PowerPoint adds, so the width stays.</summary>
        Public Property AutoSize As PpAutoSize
            Get
                Return m_nAutoSize
            End Get
            Set(value As PpAutoSize)
                m_nAutoSize = value
                FitText()
            End Set
        End Property

        Friend Sub FitText()
            If m_nAutoSize <> PpAutoSize.ppAutoSizeShapeToFitText OrElse m_shp.IsGroup Then Return
            Dim sz As SizeF = SlideRenderer.MeasureText(Me, m_shp.m_fWidth - 14.4F)
            m_shp.m_fHeight = sz.Height + 7.2F
            m_shp.Changed()
        End Sub
    End Class

    Public Class TextRange
        Private m_lstFrames As List(Of TextFrame)

        Friend Sub New(ByVal lst As List(Of TextFrame))
            m_lstFrames = lst
        End Sub

        Public Property Text As String
            Get
                Return If(m_lstFrames.Count > 0, m_lstFrames(0).m_sText, "")
            End Get
            Set(value As String)
                For Each t As TextFrame In m_lstFrames
                    t.m_sText = If(value, "")
                    t.FitText()
                    t.m_shp.Changed()
                Next
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                If m_lstFrames.Count = 1 Then Return m_lstFrames(0).m_font
                Dim fnt As New Font(Nothing)
                fnt.Color.m_lstTargets = m_lstFrames.ConvertAll(Function(t) t.m_font.Color)
                Return fnt
            End Get
        End Property

        Public ReadOnly Property ParagraphFormat As ParagraphFormat
            Get
                Return New ParagraphFormat(m_lstFrames)
            End Get
        End Property
    End Class

    Public Class Font
        Private m_txf As TextFrame
        Private m_clColor As ColorFormat
        Friend m_fSize As Single = 18
        Friend m_sName As String = ""
        Friend m_bBold As Boolean

        Friend Sub New(ByVal txf As TextFrame)
            m_txf = txf
            m_clColor = New ColorFormat(Sub() Changed())
        End Sub

        Private Sub Changed()
            If m_txf IsNot Nothing Then m_txf.m_shp.Changed()
        End Sub

        Public ReadOnly Property Color As ColorFormat
            Get
                Return m_clColor
            End Get
        End Property

        Public Property Size As Single
            Get
                Return m_fSize
            End Get
            Set(value As Single)
                m_fSize = value
                If m_txf IsNot Nothing Then m_txf.FitText()
                Changed()
            End Set
        End Property
    End Class

    Public Class ParagraphFormat
        Private m_lstFrames As List(Of TextFrame)

        Friend Sub New(ByVal lst As List(Of TextFrame))
            m_lstFrames = lst
        End Sub

        Public Property Alignment As PpParagraphAlignment
            Get
                Return If(m_lstFrames.Count > 0, m_lstFrames(0).m_nAlign, PpParagraphAlignment.ppAlignLeft)
            End Get
            Set(value As PpParagraphAlignment)
                For Each t As TextFrame In m_lstFrames
                    t.m_nAlign = value
                    t.m_shp.Changed()
                Next
            End Set
        End Property
    End Class

    ''' <summary>WordArt settings; FontSize is the text's size.</summary>
    Public Class TextEffectFormat
        Private m_txf As TextFrame

        Friend Sub New(ByVal txf As TextFrame)
            m_txf = txf
        End Sub

        Public Property FontSize As Single
            Get
                Return m_txf.m_font.Size
            End Get
            Set(value As Single)
                m_txf.m_font.Size = value
            End Set
        End Property
    End Class
#End Region

End Namespace
