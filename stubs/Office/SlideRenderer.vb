' Stand-in for the work the PowerPoint host does behind its object model: drawing slides and shapes plainly,
' hit-testing, merging shapes on their outlines' bounding boxes, and the clipboard (shape/slide formats and a picture).
' SlideRenderer.Draw and HitTest are stand-in members for the host example; the rest is internal to the stand-in.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Office.Core

Namespace Microsoft.Office.Interop.PowerPoint

    Public NotInheritable Class SlideRenderer
        ''' <summary>Our own format: the shapes as Shapes.Paste reads them back.</summary>
        Friend Const CLIP_SHAPES As String = "PowerPoint StandIn Shapes"
        ''' <summary>
        ''' The bytes set under this format name use this stub's own layout: a magic number, then
        ''' the serialized shapes. PowerPoint instead puts a zipped DrawingML package under this
        ''' name. Real PowerPoint data under it therefore fails the magic check in PasteShapes,
        ''' which then pastes only the clipboard picture.
        ''' </summary>
        Friend Const CLIP_GVML As String = "Art::GVML ClipFormat"
        ''' <summary>
        ''' As with the shapes format, this stub writes its own byte layout under the slides-package
        ''' name rather than the presentation package PowerPoint writes. PasteSlides therefore
        ''' accepts only bytes that carry the stub's slides magic number.
        ''' </summary>
        Friend Const CLIP_SLIDES As String = "PowerPoint 14.0 Slides Package"
        Private Const MAGIC_SHAPES As Integer = &H49535050 ' "PPSI"
        Private Const MAGIC_SLIDES As Integer = &H4C535050 ' "PPSL"
        Private Const KAPPA As Single = 0.5522848F

        Private Sub New()
        End Sub

#Region "Drawing (stand-in: for the host)"
        ''' <summary>stand-in: for the host. Draws the slide (1 pt = scale pixels): background, shapes in z-order, selection outlines.</summary>
        Public Shared Sub Draw(ByVal g As Graphics, ByVal slide As Slide, ByVal scale As Single)
            Dim st As GraphicsState = g.Save()
            g.SmoothingMode = SmoothingMode.AntiAlias
            g.ScaleTransform(scale, scale)
            Dim pgs As PageSetup = slide.Presentation.PageSetup
            DrawBackground(g, slide, New RectangleF(0, 0, pgs.SlideWidth, pgs.SlideHeight))
            For Each shp As Shape In slide.Shapes.m_lstItems
                DrawShape(g, shp)
                ' An empty placeholder shows as a thin dashed frame, as in PowerPoint's editing view.
                If shp.m_nType = MsoShapeType.msoPlaceholder AndAlso shp.m_txf.m_sText.Length = 0 Then
                    Using pen As New Pen(Color.Gray, 1 / scale)
                        pen.DashStyle = DashStyle.Dash
                        g.DrawPolygon(pen, FrameCorners(shp))
                    End Using
                End If
            Next
            Dim sel As Selection = slide.Presentation.Window.Selection
            If slide.Presentation.Window.View.Slide Is slide Then
                Using pen As New Pen(Color.DodgerBlue, 1.5F / scale)
                    pen.DashStyle = DashStyle.Dash
                    For Each shp As Shape In sel.m_lstShapes
                        Dim pts() As PointF = FrameCorners(shp)
                        g.DrawPolygon(pen, pts)
                        For Each p As PointF In pts
                            g.FillRectangle(Brushes.White, p.X - 3 / scale, p.Y - 3 / scale, 6 / scale, 6 / scale)
                            g.DrawRectangle(Pens.DodgerBlue, p.X - 3 / scale, p.Y - 3 / scale, 6 / scale, 6 / scale)
                        Next
                    Next
                End Using
            End If
            g.Restore(st)
        End Sub

        ''' <summary>stand-in: for the host. The topmost shape (top level, groups whole) whose frame holds the slide point, or Nothing.</summary>
        Public Shared Function HitTest(ByVal slide As Slide, ByVal x As Single, ByVal y As Single) As Shape
            For n As Integer = slide.Shapes.m_lstItems.Count - 1 To 0 Step -1
                Dim shp As Shape = slide.Shapes.m_lstItems(n)
                If Hits(shp, x, y) Then Return shp
            Next
            Return Nothing
        End Function

        Private Shared Function Hits(ByVal shp As Shape, ByVal x As Single, ByVal y As Single) As Boolean
            If shp.IsGroup Then Return shp.m_lstItems.Exists(Function(s) Hits(s, x, y))
            Dim mtx As Matrix = ShapeMatrix(shp)
            mtx.Invert()
            Dim pts() As PointF = {New PointF(x, y)}
            mtx.TransformPoints(pts)
            Dim fTol As Single = Math.Max(3.0F, shp.m_line.m_fWeight / 2)
            Return pts(0).X >= shp.m_fLeft - fTol AndAlso pts(0).X <= shp.m_fLeft + shp.m_fWidth + fTol AndAlso
                   pts(0).Y >= shp.m_fTop - fTol AndAlso pts(0).Y <= shp.m_fTop + shp.m_fHeight + fTol
        End Function

        Private Shared Sub DrawBackground(ByVal g As Graphics, ByVal slide As Slide, ByVal rc As RectangleF)
            Dim fill As FillFormat = slide.m_shpBackground.m_fill
            ' While the slide follows its master, this stub paints plain white, whereas PowerPoint
            ' draws the master's own background there, whether a fill, a picture or a gradient.
            If slide.FollowMasterBackground <> MsoTriState.msoFalse Then
                g.FillRectangle(Brushes.White, rc)
            ElseIf fill.m_bmpPicture IsNot Nothing Then
                g.DrawImage(fill.m_bmpPicture, rc)
            Else
                Using br As New SolidBrush(ColorTranslator.FromOle(fill.m_clFore.m_nRGB))
                    g.FillRectangle(br, rc)
                End Using
            End If
        End Sub

        Private Shared Function ToColor(ByVal nRGB As Integer, ByVal fTransparency As Single) As Color
            Dim cl As Color = ColorTranslator.FromOle(nRGB And &HFFFFFF)
            Return Color.FromArgb(CInt(Math.Max(0, Math.Min(255, 255 * (1 - fTransparency)))), cl)
        End Function

        Private Shared Sub DrawShape(ByVal g As Graphics, ByVal shp As Shape)
            If shp.IsGroup Then
                For Each m As Shape In shp.m_lstItems
                    DrawShape(g, m)
                Next
                Return
            End If
            Dim st As GraphicsState = g.Save()
            g.MultiplyTransform(ShapeMatrix(shp))
            Dim rc As New RectangleF(shp.m_fLeft, shp.m_fTop, shp.m_fWidth, shp.m_fHeight)
            Using path As GraphicsPath = ToPath(LocalFigure(shp), shp.m_bAlternate)
                If shp.m_bmp IsNot Nothing Then g.DrawImage(shp.m_bmp, rc)
                If shp.m_nType <> MsoShapeType.msoLine AndAlso shp.m_fill.m_bVisible <> MsoTriState.msoFalse Then
                    If shp.m_fill.m_bmpPicture IsNot Nothing Then
                        Dim clip As Region = g.Clip
                        g.SetClip(path, CombineMode.Intersect)
                        g.DrawImage(shp.m_fill.m_bmpPicture, rc)
                        g.Clip = clip
                    Else
                        Using br As New SolidBrush(ToColor(shp.m_fill.m_clFore.m_nRGB, shp.m_fill.m_fTransparency))
                            g.FillPath(br, path)
                        End Using
                    End If
                End If
                If shp.m_line.m_bVisible <> MsoTriState.msoFalse Then
                    Using pen As New Pen(ToColor(shp.m_line.m_clFore.m_nRGB, shp.m_line.m_fTransparency), Math.Max(0.1F, shp.m_line.m_fWeight))
                        ' Every dash style other than solid is drawn here as the same plain dash.
                        ' PowerPoint draws each MsoLineDashStyle with its own pattern, such as
                        ' round dot, dash-dot or long dash.
                        If shp.m_line.m_nDash <> MsoLineDashStyle.msoLineSolid Then pen.DashStyle = DashStyle.Dash
                        ' Any arrowhead style, whatever its kind, gets one fixed 3-by-3 arrow cap
                        ' in this stub, and arrowhead length and width settings play no part.
                        ' PowerPoint draws triangle, open, stealth, diamond and oval heads each in
                        ' its own shape and size.
                        If shp.m_line.m_nBegin > MsoArrowheadStyle.msoArrowheadNone Then pen.CustomStartCap = New AdjustableArrowCap(3, 3)
                        If shp.m_line.m_nEnd > MsoArrowheadStyle.msoArrowheadNone Then pen.CustomEndCap = New AdjustableArrowCap(3, 3)
                        g.DrawPath(pen, path)
                    End Using
                End If
            End Using
            If shp.m_txf.m_sText.Length > 0 Then DrawText(g, shp, rc)
            g.Restore(st)
        End Sub

        Private Shared Function TextFont(ByVal txf As TextFrame) As System.Drawing.Font
            Dim ff As FontFamily = FontFamily.GenericSansSerif
            If txf.m_font.m_sName.Length > 0 Then
                Try
                    ff = New FontFamily(txf.m_font.m_sName)
                Catch ex As ArgumentException
                End Try
            End If
            ' Only the font name, size and bold setting shape the text here. Italic, underline and
            ' other font settings that PowerPoint honours are not applied.
            Return New System.Drawing.Font(ff, Math.Max(1.0F, txf.m_font.m_fSize), If(txf.m_font.m_bBold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.Pixel)
        End Function

        Friend Shared Function MeasureText(ByVal txf As TextFrame, ByVal fWidth As Single) As SizeF
            Using bmp As New Bitmap(1, 1), g As Graphics = Graphics.FromImage(bmp), fnt As System.Drawing.Font = TextFont(txf)
                g.PageUnit = GraphicsUnit.Pixel
                Return g.MeasureString(txf.m_sText, fnt, New SizeF(Math.Max(1.0F, fWidth), 0))
            End Using
        End Function

        Private Shared Sub DrawText(ByVal g As Graphics, ByVal shp As Shape, ByVal rc As RectangleF)
            Dim txf As TextFrame = shp.m_txf
            Dim rcText As RectangleF = RectangleF.Inflate(rc, -7.2F, -3.6F)
            If rcText.Width < 1 Then rcText = rc
            Using fnt As System.Drawing.Font = TextFont(txf), sf As New StringFormat()
                Select Case txf.m_nAlign
                    Case PpParagraphAlignment.ppAlignCenter : sf.Alignment = StringAlignment.Center
                    Case PpParagraphAlignment.ppAlignRight : sf.Alignment = StringAlignment.Far
                    Case Else : sf.Alignment = StringAlignment.Near
                End Select
                sf.LineAlignment = If(shp.m_nType = MsoShapeType.msoTextBox, StringAlignment.Near, StringAlignment.Center)
                ' A box sized to its text keeps the text on one line at any zoom.
                If txf.m_nAutoSize = PpAutoSize.ppAutoSizeShapeToFitText Then sf.FormatFlags = StringFormatFlags.NoWrap
                Using br As New SolidBrush(ToColor(txf.m_font.Color.m_nRGB, 0))
                    Dim ln As Core.LineFormat = shp.m_txf2.TextRange.Font.Line
                    If ln.Visible <> MsoTriState.msoFalse Then
                        Using path As New GraphicsPath(), pen As New Pen(ToColor(ln.ForeColor.RGB, 0), ln.Weight)
                            path.AddString(txf.m_sText, fnt.FontFamily, fnt.Style, fnt.Size, rcText, sf)
                            g.FillPath(br, path)
                            g.DrawPath(pen, path)
                        End Using
                    Else
                        g.DrawString(txf.m_sText, fnt, br, rcText, sf)
                    End If
                End Using
            End Using
        End Sub

        ''' <summary>Graphics path of a figure list (nodes with Start flags; curves take three nodes).</summary>
        Friend Shared Function ToPath(ByVal lst As List(Of PathNode), ByVal bAlternate As Boolean) As GraphicsPath
            Dim path As New GraphicsPath(If(bAlternate, FillMode.Alternate, FillMode.Winding))
            Dim nFirst As Integer = 0
            Dim i As Integer = 0
            While i < lst.Count
                If i = 0 OrElse lst(i).Start Then
                    If i > 0 Then EndFigure(path, lst, nFirst, i - 1)
                    path.StartFigure()
                    nFirst = i
                    If i + 1 >= lst.Count OrElse lst(i + 1).Start Then path.AddLine(lst(i).X, lst(i).Y, lst(i).X, lst(i).Y)
                    i += 1
                    Continue While
                End If
                Dim p As PathNode = lst(i - 1)
                If lst(i).Seg = MsoSegmentType.msoSegmentCurve AndAlso i + 2 < lst.Count AndAlso Not lst(i + 1).Start AndAlso Not lst(i + 2).Start Then
                    path.AddBezier(p.X, p.Y, lst(i).X, lst(i).Y, lst(i + 1).X, lst(i + 1).Y, lst(i + 2).X, lst(i + 2).Y)
                    i += 3
                Else
                    path.AddLine(p.X, p.Y, lst(i).X, lst(i).Y)
                    i += 1
                End If
            End While
            If lst.Count > 0 Then EndFigure(path, lst, nFirst, lst.Count - 1)
            Return path
        End Function

        Private Shared Sub EndFigure(ByVal path As GraphicsPath, ByVal lst As List(Of PathNode), ByVal nFirst As Integer, ByVal nLast As Integer)
            If nLast > nFirst + 1 AndAlso Math.Abs(lst(nFirst).X - lst(nLast).X) < 0.01 AndAlso Math.Abs(lst(nFirst).Y - lst(nLast).Y) < 0.01 Then path.CloseFigure()
        End Sub
#End Region

#Region "Geometry"
        ''' <summary>Maps the shape's unrotated frame to the slide: flips and rotation about its centre, then its groups' rotations.</summary>
        Friend Shared Function ShapeMatrix(ByVal shp As Shape) As Matrix
            Dim m As New Matrix()
            Dim cx As Single = shp.Left + shp.Width / 2, cy As Single = shp.Top + shp.Height / 2
            m.Translate(-cx, -cy, MatrixOrder.Append)
            m.Scale(If(shp.m_bFlipH, -1.0F, 1.0F), If(shp.m_bFlipV, -1.0F, 1.0F), MatrixOrder.Append)
            m.Rotate(shp.m_fRotation, MatrixOrder.Append)
            m.Translate(cx, cy, MatrixOrder.Append)
            Dim grp As Shape = shp.m_grp
            While grp IsNot Nothing
                If grp.m_fRotation <> 0 Then
                    Dim rc As RectangleF = grp.GroupBounds()
                    m.Translate(-(rc.Left + rc.Width / 2), -(rc.Top + rc.Height / 2), MatrixOrder.Append)
                    m.Rotate(grp.m_fRotation, MatrixOrder.Append)
                    m.Translate(rc.Left + rc.Width / 2, rc.Top + rc.Height / 2, MatrixOrder.Append)
                End If
                grp = grp.m_grp
            End While
            Return m
        End Function

        Private Shared Function FrameCorners(ByVal shp As Shape) As PointF()
            Dim pts() As PointF = {New PointF(shp.Left, shp.Top), New PointF(shp.Left + shp.Width, shp.Top), New PointF(shp.Left + shp.Width, shp.Top + shp.Height), New PointF(shp.Left, shp.Top + shp.Height)}
            If shp.IsGroup Then
                If shp.m_fRotation <> 0 OrElse shp.m_grp IsNot Nothing Then
                    ' A group turns about its own centre like a plain shape.
                    Dim m As New Matrix()
                    m.RotateAt(shp.m_fRotation, New PointF(shp.Left + shp.Width / 2, shp.Top + shp.Height / 2))
                    m.TransformPoints(pts)
                End If
            Else
                ShapeMatrix(shp).TransformPoints(pts)
            End If
            Return pts
        End Function

        Friend Shared Function NodeBounds(ByVal lst As List(Of PathNode)) As RectangleF
            If lst.Count = 0 Then Return RectangleF.Empty
            Dim x0 As Single = Single.MaxValue, y0 As Single = Single.MaxValue, x1 As Single = Single.MinValue, y1 As Single = Single.MinValue
            For Each p As PathNode In lst
                x0 = Math.Min(x0, p.X) : y0 = Math.Min(y0, p.Y) : x1 = Math.Max(x1, p.X) : y1 = Math.Max(y1, p.Y)
            Next
            Return RectangleF.FromLTRB(x0, y0, x1, y1)
        End Function

        ''' <summary>The outline in unrotated slide points: a freeform's nodes, or the plain outline of the shape kind.</summary>
        Friend Shared Function LocalFigure(ByVal shp As Shape) As List(Of PathNode)
            Dim lst As New List(Of PathNode)
            If shp.IsGroup Then
                For Each m As Shape In shp.m_lstItems : lst.AddRange(LocalFigure(m)) : Next
                Return lst
            End If
            Dim L As Single = shp.m_fLeft, T As Single = shp.m_fTop, W As Single = shp.m_fWidth, H As Single = shp.m_fHeight
            Dim lineTo = Sub(x As Single, y As Single) lst.Add(New PathNode(L + x * W, T + y * H, MsoSegmentType.msoSegmentLine, lst.Count = 0))
            If shp.m_lstNodes IsNot Nothing Then
                For Each p As PathNode In shp.m_lstNodes
                    lst.Add(New PathNode(L + p.X * W, T + p.Y * H, p.Seg, p.Start, p.Edit))
                Next
                Return lst
            End If
            If shp.m_nType = MsoShapeType.msoLine Then
                lineTo(0, 0) : lineTo(1, 1)
                Return lst
            End If
            Select Case shp.m_nAutoType
                Case MsoAutoShapeType.msoShapeOval
                    Dim k As Single = KAPPA / 2
                    lineTo(1, 0.5F)
                    For Each q() As Single In {New Single() {1, 0.5F + k, 0.5F + k, 1, 0.5F, 1}, New Single() {0.5F - k, 1, 0, 0.5F + k, 0, 0.5F},
                                               New Single() {0, 0.5F - k, 0.5F - k, 0, 0.5F, 0}, New Single() {0.5F + k, 0, 1, 0.5F - k, 1, 0.5F}}
                        For j As Integer = 0 To 4 Step 2
                            lst.Add(New PathNode(L + q(j) * W, T + q(j + 1) * H, MsoSegmentType.msoSegmentCurve))
                        Next
                    Next
                Case MsoAutoShapeType.msoShapeArc
                    ' A pie sector from adjustment 1 to 2 (degrees, clockwise from 3 o'clock).
                    Dim a0 As Double = If(shp.m_lstAdj.Count > 0, shp.m_lstAdj(0), -90)
                    Dim a1 As Double = If(shp.m_lstAdj.Count > 1, shp.m_lstAdj(1), 0)
                    Dim fSweep As Double = (a1 - a0) Mod 360
                    If fSweep <= 0 Then fSweep += 360
                    lineTo(0.5F, 0.5F)
                    Dim nSteps As Integer = Math.Max(2, CInt(Math.Ceiling(fSweep / 10)))
                    For j As Integer = 0 To nSteps
                        Dim a As Double = (a0 + fSweep * j / nSteps) * Math.PI / 180
                        lineTo(CSng(0.5 + 0.5 * Math.Cos(a)), CSng(0.5 + 0.5 * Math.Sin(a)))
                    Next
                    lineTo(0.5F, 0.5F)
                Case MsoAutoShapeType.msoShapeIsoscelesTriangle
                    Dim fApex As Single = If(shp.m_lstAdj.Count > 0, shp.m_lstAdj(0), 0.5F)
                    lineTo(fApex, 0) : lineTo(1, 1) : lineTo(0, 1) : lineTo(fApex, 0)
                Case MsoAutoShapeType.msoShapeRightTriangle
                    lineTo(0, 0) : lineTo(1, 1) : lineTo(0, 1) : lineTo(0, 0)
                ' Any autoshape type not handled above is drawn by this stub as its plain frame
                ' rectangle. PowerPoint draws each type's own geometry, such as rounded corners,
                ' stars or arrows.
                Case Else
                    lineTo(0, 0) : lineTo(1, 0) : lineTo(1, 1) : lineTo(0, 1) : lineTo(0, 0)
            End Select
            Return lst
        End Function

        ''' <summary>The outline in slide points, rotation and flips applied; a group gives all its members' outlines.</summary>
        Friend Shared Function WorldFigure(ByVal shp As Shape) As List(Of PathNode)
            Dim lst As New List(Of PathNode)
            If shp.IsGroup Then
                For Each m As Shape In shp.m_lstItems : lst.AddRange(WorldFigure(m)) : Next
                Return lst
            End If
            lst = LocalFigure(shp)
            If lst.Count = 0 Then Return lst
            Dim pts() As PointF = lst.ConvertAll(Function(p) New PointF(p.X, p.Y)).ToArray()
            ShapeMatrix(shp).TransformPoints(pts)
            For i As Integer = 0 To lst.Count - 1
                lst(i).X = pts(i).X : lst(i).Y = pts(i).Y
            Next
            lst(0).Start = True
            Return lst
        End Function

        ''' <summary>Splits a node list into figures.</summary>
        Private Shared Function Figures(ByVal lst As List(Of PathNode)) As List(Of List(Of PathNode))
            Dim lstFig As New List(Of List(Of PathNode))
            For Each p As PathNode In lst
                If p.Start OrElse lstFig.Count = 0 Then lstFig.Add(New List(Of PathNode))
                lstFig(lstFig.Count - 1).Add(p)
            Next
            Return lstFig
        End Function
#End Region

#Region "Merge"
        ''' <summary>
        ''' Merge Shapes on the shapes' bounding boxes: Union/Combine/Fragment keep every outline; Intersect keeps the outline
        ''' with the most nodes (upright rectangles only clip) clipped to the common box; Subtract keeps the primary shape's outline with the others' outlines
        ''' clipped into it as holes. The result (a freeform with the primary's format) replaces the inputs and is selected.
        ''' </summary>
        Friend Shared Sub Merge(ByVal lstShapes As List(Of Shape), ByVal nCmd As MsoMergeCmd, ByVal shpPrimary As Shape)
            If lstShapes.Count < 2 Then Throw New System.Runtime.InteropServices.COMException("Merge Shapes needs two or more shapes.")
            If shpPrimary Is Nothing Then shpPrimary = lstShapes(0)
            Dim sld As Slide = shpPrimary.SlideOf
            Dim lstFig As New List(Of List(Of PathNode))
            For Each shp As Shape In lstShapes : lstFig.Add(WorldFigure(shp)) : Next
            Dim lstResult As New List(Of PathNode)
            Dim bAlternate As Boolean = nCmd <> MsoMergeCmd.msoMergeUnion
            ' Unlike PowerPoint, which computes the exact boolean outline of the shapes, this stub
            ' works only on node lists and bounding boxes. Union and Combine stack every outline
            ' in one freeform, where Union uses winding fill and the rest use alternate fill.
            ' Fragment returns that single freeform rather than the separate pieces PowerPoint
            ' creates.
            Select Case nCmd
                Case MsoMergeCmd.msoMergeIntersect
                    Dim rc As RectangleF = NodeBounds(lstFig(0))
                    Dim nKey As Integer = -1
                    For i As Integer = 0 To lstFig.Count - 1
                        rc = IntersectBox(rc, NodeBounds(lstFig(i)))
                        ' An upright rectangle only clips: the outline kept is another shape's, the one with the most nodes.
                        If Not IsBox(lstFig(i)) AndAlso (nKey < 0 OrElse lstFig(i).Count >= lstFig(nKey).Count) Then nKey = i
                    Next
                    If nKey < 0 Then nKey = lstFig.Count - 1
                    If rc.Width < 0 OrElse rc.Height < 0 Then Throw New System.Runtime.InteropServices.COMException("The shapes do not overlap.")
                    lstResult = ClipInto(lstFig(nKey), rc)
                    bAlternate = shpPrimary.m_bAlternate OrElse lstShapes(nKey).m_bAlternate
                Case MsoMergeCmd.msoMergeSubtract
                    Dim nBase As Integer = lstShapes.IndexOf(shpPrimary)
                    Dim rc As RectangleF = NodeBounds(lstFig(nBase))
                    lstResult.AddRange(lstFig(nBase))
                    For i As Integer = 0 To lstFig.Count - 1
                        If i <> nBase Then lstResult.AddRange(ClipInto(lstFig(i), rc))
                    Next
                Case Else
                    For Each lst As List(Of PathNode) In lstFig : lstResult.AddRange(lst) : Next
            End Select
            If lstResult.Count < 2 Then Throw New System.Runtime.InteropServices.COMException("The merge leaves no shape.")
            Dim shpNew As Shape = Shape.NewFreeform(lstResult)
            shpNew.m_bAlternate = bAlternate
            CopyFormat(shpPrimary, shpNew)
            Dim nIndex As Integer = sld.Shapes.m_lstItems.IndexOf(If(shpPrimary.m_grp Is Nothing, shpPrimary, TopLevel(shpPrimary)))
            For Each shp As Shape In lstShapes
                If Not shp.m_bDeleted Then shp.Delete()
            Next
            sld.Shapes.AddNew(shpNew, Nothing, Math.Max(0, Math.Min(nIndex, sld.Shapes.m_lstItems.Count)))
            shpNew.Select(MsoTriState.msoTrue)
        End Sub

        Private Shared Function TopLevel(ByVal shp As Shape) As Shape
            While shp.m_grp IsNot Nothing
                shp = shp.m_grp
            End While
            Return shp
        End Function

        ''' <summary>True when the outline is its own bounding box (an upright rectangle).</summary>
        Private Shared Function IsBox(ByVal lst As List(Of PathNode)) As Boolean
            Dim rc As RectangleF = NodeBounds(lst)
            Return lst.Count >= 4 AndAlso lst.TrueForAll(Function(p) (Math.Abs(p.X - rc.Left) < 0.01 OrElse Math.Abs(p.X - rc.Right) < 0.01) AndAlso
                                                              (Math.Abs(p.Y - rc.Top) < 0.01 OrElse Math.Abs(p.Y - rc.Bottom) < 0.01))
        End Function

        Private Shared Function IntersectBox(ByVal a As RectangleF, ByVal b As RectangleF) As RectangleF
            Return RectangleF.FromLTRB(Math.Max(a.Left, b.Left), Math.Max(a.Top, b.Top), Math.Min(a.Right, b.Right), Math.Min(a.Bottom, b.Bottom))
        End Function

        ''' <summary>Figures that touch the box, their points clamped into it.</summary>
        Private Shared Function ClipInto(ByVal lst As List(Of PathNode), ByVal rc As RectangleF) As List(Of PathNode)
            Dim lstRet As New List(Of PathNode)
            For Each fig As List(Of PathNode) In Figures(lst)
                Dim rcFig As RectangleF = NodeBounds(fig)
                Dim rcCommon As RectangleF = IntersectBox(rcFig, rc)
                If rcCommon.Width < 0 OrElse rcCommon.Height < 0 Then Continue For
                For Each p As PathNode In fig
                    lstRet.Add(New PathNode(Math.Max(rc.Left, Math.Min(rc.Right, p.X)), Math.Max(rc.Top, Math.Min(rc.Bottom, p.Y)), p.Seg, p.Start, p.Edit))
                Next
            Next
            Return lstRet
        End Function

        Private Shared Sub CopyFormat(ByVal shpSrc As Shape, ByVal shpDst As Shape)
            If shpSrc.IsGroup Then shpSrc = shpSrc.m_lstItems(0)
            With shpDst.m_fill
                .m_bVisible = shpSrc.m_fill.m_bVisible
                .m_clFore.m_nRGB = shpSrc.m_fill.m_clFore.m_nRGB
                .m_clBack.m_nRGB = shpSrc.m_fill.m_clBack.m_nRGB
                .m_fTransparency = shpSrc.m_fill.m_fTransparency
                .m_bmpPicture = If(shpSrc.m_fill.m_bmpPicture, shpSrc.m_bmp)
            End With
            If shpSrc.m_nType = MsoShapeType.msoTextBox OrElse shpSrc.m_nType = MsoShapeType.msoPicture Then
                ' Text and pictures become filled outlines.
                If shpDst.m_fill.m_bmpPicture Is Nothing Then
                    shpDst.m_fill.m_bVisible = MsoTriState.msoTrue
                    shpDst.m_fill.m_clFore.m_nRGB = shpSrc.m_txf.m_font.Color.m_nRGB
                End If
            End If
            With shpDst.m_line
                .m_bVisible = shpSrc.m_line.m_bVisible
                .m_clFore.m_nRGB = shpSrc.m_line.m_clFore.m_nRGB
                .m_fWeight = shpSrc.m_line.m_fWeight
                .m_nStyle = shpSrc.m_line.m_nStyle
                .m_nDash = shpSrc.m_line.m_nDash
                .m_fTransparency = shpSrc.m_line.m_fTransparency
            End With
        End Sub
#End Region

#Region "Pictures"
        ''' <summary>A bitmap detached from its bytes, keeping their DPI.</summary>
        Friend Shared Function LoadBitmap(ByVal aryBytes As Byte()) As Bitmap
            Using ms As New MemoryStream(aryBytes), img As Image = Image.FromStream(ms)
                Dim bmp As New Bitmap(img)
                If img.HorizontalResolution > 0 AndAlso img.VerticalResolution > 0 Then bmp.SetResolution(img.HorizontalResolution, img.VerticalResolution)
                Return bmp
            End Using
        End Function

        Private Shared Function PngBytes(ByVal bmp As Bitmap) As Byte()
            Using ms As New MemoryStream()
                bmp.Save(ms, Imaging.ImageFormat.Png)
                Return ms.ToArray()
            End Using
        End Function

        ''' <summary>A 96-DPI picture of the shapes (a lone unrotated picture gives its own bitmap).</summary>
        Friend Shared Function RenderShapes(ByVal lstShapes As List(Of Shape)) As Bitmap
            If lstShapes.Count = 1 AndAlso lstShapes(0).m_bmp IsNot Nothing AndAlso lstShapes(0).m_fRotation = 0 AndAlso
               Not lstShapes(0).m_bFlipH AndAlso Not lstShapes(0).m_bFlipV AndAlso lstShapes(0).m_line.m_bVisible = MsoTriState.msoFalse AndAlso lstShapes(0).m_grp Is Nothing Then
                Return New Bitmap(lstShapes(0).m_bmp)
            End If
            Dim lstAll As New List(Of PathNode)
            Dim fPad As Single = 1
            For Each shp As Shape In lstShapes
                lstAll.AddRange(WorldFigure(shp))
                fPad = Math.Max(fPad, If(shp.m_line.m_bVisible = MsoTriState.msoFalse, 0, shp.m_line.m_fWeight / 2) + 1)
            Next
            Dim rc As RectangleF = NodeBounds(lstAll)
            rc.Inflate(fPad, fPad)
            Const S As Single = 96.0F / 72.0F
            Dim bmp As New Bitmap(Math.Max(1, CInt(Math.Ceiling(rc.Width * S))), Math.Max(1, CInt(Math.Ceiling(rc.Height * S))), Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Transparent)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.ScaleTransform(S, S)
                g.TranslateTransform(-rc.Left, -rc.Top)
                Dim lstSorted As New List(Of Shape)(lstShapes)
                lstSorted.Sort(Function(a, b) a.ZOrderPosition.CompareTo(b.ZOrderPosition))
                For Each shp As Shape In lstSorted
                    DrawShape(g, shp)
                Next
            End Using
            bmp.SetResolution(96, 96)
            Return bmp
        End Function

        ''' <summary>A 96-DPI picture of the whole slide.</summary>
        Friend Shared Function RenderSlide(ByVal sld As Slide) As Bitmap
            Dim pgs As PageSetup = sld.Presentation.PageSetup
            Const S As Single = 96.0F / 72.0F
            Dim bmp As New Bitmap(Math.Max(1, CInt(pgs.SlideWidth * S)), Math.Max(1, CInt(pgs.SlideHeight * S)), Imaging.PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.SmoothingMode = SmoothingMode.AntiAlias
                g.ScaleTransform(S, S)
                DrawBackground(g, sld, New RectangleF(0, 0, pgs.SlideWidth, pgs.SlideHeight))
                For Each shp As Shape In sld.Shapes.m_lstItems
                    DrawShape(g, shp)
                Next
            End Using
            bmp.SetResolution(96, 96)
            Return bmp
        End Function
#End Region

#Region "Clipboard"
        ''' <summary>The picture as PowerPoint puts it: "PNG" with its alpha, and the device-independent bitmap without, on white.</summary>
        Private Shared Sub PutImage(ByVal dob As DataObject, ByVal bmp As Bitmap)
            Dim bmpDib As New Bitmap(bmp.Width, bmp.Height, Imaging.PixelFormat.Format24bppRgb)
            If bmp.HorizontalResolution > 0 AndAlso bmp.VerticalResolution > 0 Then bmpDib.SetResolution(bmp.HorizontalResolution, bmp.VerticalResolution)
            Using g As Graphics = Graphics.FromImage(bmpDib)
                g.Clear(Color.White)
                g.DrawImage(bmp, 0, 0, bmp.Width, bmp.Height)
            End Using
            dob.SetData(DataFormats.Bitmap, True, bmpDib)
            dob.SetData("PNG", False, New MemoryStream(PngBytes(bmp)))
        End Sub

        ''' <summary>Shapes (in z-order) to the clipboard: our format, "Art::GVML ClipFormat" bytes and a rendered picture.</summary>
        Friend Shared Sub CopyShapes(ByVal lstShapes As List(Of Shape))
            If lstShapes.Count = 0 Then Throw New System.Runtime.InteropServices.COMException("Nothing to copy.")
            Dim lstSorted As New List(Of Shape)(lstShapes)
            lstSorted.Sort(Function(a, b) a.ZOrderPosition.CompareTo(b.ZOrderPosition))
            Dim aryBytes As Byte() = WriteShapes(lstSorted)
            Dim dob As New DataObject()
            dob.SetData(CLIP_SHAPES, False, Convert.ToBase64String(aryBytes))
            dob.SetData(CLIP_GVML, False, New MemoryStream(aryBytes))
            PutImage(dob, RenderShapes(lstSorted))
            Clipboard.SetDataObject(dob, True)
        End Sub

        ''' <summary>A slide to the clipboard: "PowerPoint 14.0 Slides Package" bytes and a picture of the slide.</summary>
        Friend Shared Sub CopySlide(ByVal sld As Slide)
            Dim aryBytes As Byte()
            Using ms As New MemoryStream(), bw As New BinaryWriter(ms)
                bw.Write(MAGIC_SLIDES)
                bw.Write(CInt(sld.FollowMasterBackground))
                WriteShape(bw, sld.m_shpBackground)
                bw.Write(sld.Shapes.m_lstItems.Count)
                For Each shp As Shape In sld.Shapes.m_lstItems : WriteShape(bw, shp) : Next
                bw.Flush()
                aryBytes = ms.ToArray()
            End Using
            Dim dob As New DataObject()
            dob.SetData(CLIP_SLIDES, False, New MemoryStream(aryBytes))
            PutImage(dob, RenderSlide(sld))
            Clipboard.SetDataObject(dob, True)
        End Sub

        Private Shared Function ClipBytes(ByVal dob As IDataObject, ByVal sFormat As String) As Byte()
            If dob Is Nothing OrElse Not dob.GetDataPresent(sFormat) Then Return Nothing
            Dim o As Object = dob.GetData(sFormat)
            If TypeOf o Is MemoryStream Then Return CType(o, MemoryStream).ToArray()
            If TypeOf o Is Stream Then
                Using ms As New MemoryStream()
                    CType(o, Stream).CopyTo(ms)
                    Return ms.ToArray()
                End Using
            End If
            If TypeOf o Is Byte() Then Return CType(o, Byte())
            If TypeOf o Is String Then Return Convert.FromBase64String(CStr(o))
            Return Nothing
        End Function

        Private Shared Function IsOurs(ByVal aryBytes As Byte(), ByVal nMagic As Integer) As Boolean
            Return aryBytes IsNot Nothing AndAlso aryBytes.Length >= 4 AndAlso BitConverter.ToInt32(aryBytes, 0) = nMagic
        End Function

        ''' <summary>Shapes.Paste: our shapes or GVML bytes, else the clipboard picture as a picture in the slide's centre.</summary>
        Friend Shared Function PasteShapes(ByVal shapes As Shapes) As List(Of Shape)
            Dim dob As IDataObject = Clipboard.GetDataObject()
            Dim aryBytes As Byte() = ClipBytes(dob, CLIP_SHAPES)
            If Not IsOurs(aryBytes, MAGIC_SHAPES) Then aryBytes = ClipBytes(dob, CLIP_GVML)
            Dim lst As New List(Of Shape)
            If IsOurs(aryBytes, MAGIC_SHAPES) Then
                For Each shp As Shape In ReadShapes(aryBytes)
                    lst.Add(shapes.AddNew(shp))
                Next
                Return lst
            End If
            Dim img As Image = Clipboard.GetImage()
            If img Is Nothing Then Throw New System.Runtime.InteropServices.COMException("Shapes.Paste : Invalid request.  Clipboard is empty or contains data which may not be pasted here.")
            Dim bmp As Bitmap = LoadBitmap(PngBytes(New Bitmap(img)))
            If img.HorizontalResolution > 0 Then bmp.SetResolution(img.HorizontalResolution, img.VerticalResolution)
            Dim shpPic As Shape = Shape.NewPicture(bmp, 0, 0, -1, -1)
            Dim pgs As PageSetup = CType(shapes.Parent, Slide).Presentation.PageSetup
            shpPic.m_fLeft = (pgs.SlideWidth - shpPic.m_fWidth) / 2
            shpPic.m_fTop = (pgs.SlideHeight - shpPic.m_fHeight) / 2
            lst.Add(shapes.AddNew(shpPic))
            Return lst
        End Function

        ''' <summary>Slides.Paste: a slides package becomes a new slide before nIndex.</summary>
        Friend Shared Function PasteSlides(ByVal prs As Presentation, ByVal nIndex As Integer) As List(Of Slide)
            Dim aryBytes As Byte() = ClipBytes(Clipboard.GetDataObject(), CLIP_SLIDES)
            If Not IsOurs(aryBytes, MAGIC_SLIDES) Then Throw New System.Runtime.InteropServices.COMException("Slides.Paste : Invalid request.  Clipboard is empty or contains data which may not be pasted here.")
            Dim sld As New Slide(prs)
            Using br As New BinaryReader(New MemoryStream(aryBytes))
                br.ReadInt32()
                sld.FollowMasterBackground = CType(br.ReadInt32(), MsoTriState)
                Dim shpBack As Shape = ReadShape(br)
                shpBack.m_fill.m_clFore.m_actChanged = Nothing
                sld.m_shpBackground.m_fill.m_bVisible = shpBack.m_fill.m_bVisible
                sld.m_shpBackground.m_fill.m_clFore.m_nRGB = shpBack.m_fill.m_clFore.m_nRGB
                sld.m_shpBackground.m_fill.m_bmpPicture = shpBack.m_fill.m_bmpPicture
                prs.Slides.Insert(nIndex, sld)
                Dim nCount As Integer = br.ReadInt32()
                For i As Integer = 1 To nCount
                    sld.Shapes.AddNew(ReadShape(br))
                Next
            End Using
            Return New List(Of Slide) From {sld}
        End Function
#End Region

#Region "Serialisation (clipboard formats and Duplicate)"
        Friend Shared Function CloneShape(ByVal shp As Shape) As Shape
            Return ReadShapes(WriteShapes(New List(Of Shape) From {shp}))(0)
        End Function

        Private Shared Function WriteShapes(ByVal lst As List(Of Shape)) As Byte()
            Using ms As New MemoryStream(), bw As New BinaryWriter(ms)
                bw.Write(MAGIC_SHAPES)
                bw.Write(lst.Count)
                For Each shp As Shape In lst : WriteShape(bw, shp) : Next
                bw.Flush()
                Return ms.ToArray()
            End Using
        End Function

        Private Shared Function ReadShapes(ByVal aryBytes As Byte()) As List(Of Shape)
            Dim lst As New List(Of Shape)
            Using br As New BinaryReader(New MemoryStream(aryBytes))
                br.ReadInt32()
                Dim nCount As Integer = br.ReadInt32()
                For i As Integer = 1 To nCount : lst.Add(ReadShape(br)) : Next
            End Using
            Return lst
        End Function

        Private Shared Sub WriteBitmap(ByVal bw As BinaryWriter, ByVal bmp As Bitmap)
            If bmp Is Nothing Then
                bw.Write(0)
                Return
            End If
            Dim aryBytes As Byte() = PngBytes(bmp)
            bw.Write(aryBytes.Length)
            bw.Write(aryBytes)
            bw.Write(bmp.HorizontalResolution)
            bw.Write(bmp.VerticalResolution)
        End Sub

        Private Shared Function ReadBitmap(ByVal br As BinaryReader) As Bitmap
            Dim n As Integer = br.ReadInt32()
            If n = 0 Then Return Nothing
            Dim bmp As Bitmap = LoadBitmap(br.ReadBytes(n))
            Dim fX As Single = br.ReadSingle(), fY As Single = br.ReadSingle()
            If fX > 0 AndAlso fY > 0 Then bmp.SetResolution(fX, fY)
            Return bmp
        End Function

        Private Shared Sub WriteShape(ByVal bw As BinaryWriter, ByVal shp As Shape)
            bw.Write(CInt(shp.m_nType)) : bw.Write(CInt(shp.m_nAutoType)) : bw.Write(If(shp.m_sName, ""))
            bw.Write(shp.m_fLeft) : bw.Write(shp.m_fTop) : bw.Write(shp.m_fWidth) : bw.Write(shp.m_fHeight)
            bw.Write(shp.m_fRotation) : bw.Write(shp.m_bFlipH) : bw.Write(shp.m_bFlipV) : bw.Write(shp.m_bAlternate)
            With shp.m_fill
                bw.Write(CInt(.m_bVisible)) : bw.Write(.m_clFore.m_nRGB) : bw.Write(.m_clBack.m_nRGB) : bw.Write(.m_fTransparency)
                WriteBitmap(bw, .m_bmpPicture)
            End With
            With shp.m_line
                bw.Write(CInt(.m_bVisible)) : bw.Write(.m_clFore.m_nRGB) : bw.Write(.m_fWeight) : bw.Write(CInt(.m_nStyle)) : bw.Write(CInt(.m_nDash))
                bw.Write(CInt(.m_nBegin)) : bw.Write(CInt(.m_nEnd)) : bw.Write(.m_fTransparency)
            End With
            With shp.m_txf
                bw.Write(.m_sText) : bw.Write(.m_font.Color.m_nRGB) : bw.Write(.m_font.m_fSize) : bw.Write(.m_font.m_sName) : bw.Write(.m_font.m_bBold)
                bw.Write(CInt(.m_nAlign)) : bw.Write(CInt(.m_nAutoSize))
            End With
            With shp.m_txf2.TextRange.Font.Line
                bw.Write(CInt(.Visible)) : bw.Write(.Weight) : bw.Write(.ForeColor.RGB)
            End With
            bw.Write(shp.m_lstAdj.Count)
            For Each f As Single In shp.m_lstAdj : bw.Write(f) : Next
            bw.Write(If(shp.m_lstNodes Is Nothing, -1, shp.m_lstNodes.Count))
            If shp.m_lstNodes IsNot Nothing Then
                For Each p As PathNode In shp.m_lstNodes
                    bw.Write(p.X) : bw.Write(p.Y) : bw.Write(CInt(p.Seg)) : bw.Write(CInt(p.Edit)) : bw.Write(p.Start)
                Next
            End If
            WriteBitmap(bw, shp.m_bmp)
            bw.Write(If(shp.m_lstItems Is Nothing, -1, shp.m_lstItems.Count))
            If shp.m_lstItems IsNot Nothing Then
                For Each m As Shape In shp.m_lstItems : WriteShape(bw, m) : Next
            End If
        End Sub

        Private Shared Function ReadShape(ByVal br As BinaryReader) As Shape
            Dim nType As MsoShapeType = CType(br.ReadInt32(), MsoShapeType)
            Dim nAuto As MsoAutoShapeType = CType(br.ReadInt32(), MsoAutoShapeType)
            Dim sName As String = br.ReadString()
            Dim shp As New Shape(nType, nAuto, br.ReadSingle(), br.ReadSingle(), br.ReadSingle(), br.ReadSingle())
            shp.m_sName = sName
            shp.m_fRotation = br.ReadSingle() : shp.m_bFlipH = br.ReadBoolean() : shp.m_bFlipV = br.ReadBoolean() : shp.m_bAlternate = br.ReadBoolean()
            With shp.m_fill
                .m_bVisible = CType(br.ReadInt32(), MsoTriState) : .m_clFore.m_nRGB = br.ReadInt32() : .m_clBack.m_nRGB = br.ReadInt32() : .m_fTransparency = br.ReadSingle()
                .m_bmpPicture = ReadBitmap(br)
            End With
            With shp.m_line
                .m_bVisible = CType(br.ReadInt32(), MsoTriState) : .m_clFore.m_nRGB = br.ReadInt32() : .m_fWeight = br.ReadSingle()
                .m_nStyle = CType(br.ReadInt32(), MsoLineStyle) : .m_nDash = CType(br.ReadInt32(), MsoLineDashStyle)
                .m_nBegin = CType(br.ReadInt32(), MsoArrowheadStyle) : .m_nEnd = CType(br.ReadInt32(), MsoArrowheadStyle) : .m_fTransparency = br.ReadSingle()
            End With
            With shp.m_txf
                .m_sText = br.ReadString() : .m_font.Color.m_nRGB = br.ReadInt32() : .m_font.m_fSize = br.ReadSingle() : .m_font.m_sName = br.ReadString() : .m_font.m_bBold = br.ReadBoolean()
                .m_nAlign = CType(br.ReadInt32(), PpParagraphAlignment) : .m_nAutoSize = CType(br.ReadInt32(), PpAutoSize)
            End With
            With shp.m_txf2.TextRange.Font.Line
                Dim nVisible As MsoTriState = CType(br.ReadInt32(), MsoTriState)
                .Weight = br.ReadSingle() : .ForeColor.RGB = br.ReadInt32() : .Visible = nVisible
            End With
            shp.m_lstAdj.Clear()
            Dim n As Integer = br.ReadInt32()
            For i As Integer = 1 To n : shp.m_lstAdj.Add(br.ReadSingle()) : Next
            n = br.ReadInt32()
            If n >= 0 Then
                shp.m_lstNodes = New List(Of PathNode)
                For i As Integer = 1 To n
                    Dim fX As Single = br.ReadSingle(), fY As Single = br.ReadSingle()
                    Dim nSeg As MsoSegmentType = CType(br.ReadInt32(), MsoSegmentType)
                    Dim nEdit As MsoEditingType = CType(br.ReadInt32(), MsoEditingType)
                    shp.m_lstNodes.Add(New PathNode(fX, fY, nSeg, br.ReadBoolean(), nEdit))
                Next
            End If
            shp.m_bmp = ReadBitmap(br)
            n = br.ReadInt32()
            If n >= 0 Then
                shp.m_lstItems = New List(Of Shape)
                For i As Integer = 1 To n
                    Dim m As Shape = ReadShape(br)
                    m.m_grp = shp
                    shp.m_lstItems.Add(m)
                Next
            End If
            Return shp
        End Function
#End Region

    End Class

End Namespace
