' Draws spirals on the active PowerPoint slide, either as a chain of arc autoshapes or as resized
' duplicates of one selected shape, each duplicate passed through
' cShapeUtil.CircleComponentization. btnOK_Click reads the radio buttons to choose 2D or 3D, line
' or shape source, and a size growth rule, then calls one of four builders. Each builder creates
' its pieces one at a time, placing each against the previous piece and keeping them in a list. It
' then selects the whole list, groups or merges it, and either scales the result to the slide and
' moves it to the top-left corner, or centres it on the slide. The change handlers enable only the
' inputs that the current choices use.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office.Core

Public Class ucSpiral

    ''' <summary>
    ''' Sets the default choices. When a Checked value actually changes, the matching CheckedChanged
    ''' handlers below run and set which inputs are enabled.
    ''' </summary>
    Private Sub frmSpiral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        rbtnSrcLine.Checked = True
        rbtn2D.Checked = True
        rbtnDiameterIncreaseMethodNon.Checked = True
        ckbxFitToSlide.Checked = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shp As PowerPoint.Shape
        ' An unassigned enum variable holds 0, which is Non, so this value stays Non if no growth
        ' radio button is checked.
        Dim nDiameterIncreaseMethod As DiameterIncreaseMethod


        '直径増加方法
        Select Case True
            Case rbtnDiameterIncreaseMethodNon.Checked
                nDiameterIncreaseMethod = DiameterIncreaseMethod.Non
            Case rbtnDiameterIncreaseMethodProgression.Checked
                nDiameterIncreaseMethod = DiameterIncreaseMethod.Progression
            Case rbtnDiameterIncreaseMethodExponential.Checked
                nDiameterIncreaseMethod = DiameterIncreaseMethod.Exponential
            Case rbtnDiameterIncreaseMethodFibonacci.Checked
                nDiameterIncreaseMethod = DiameterIncreaseMethod.Fibonacci
        End Select

        Select Case True
            Case rbtn2D.Checked
                Select Case True
                    Case rbtnSrcLine.Checked
                        ' The button is disabled, and DoEvents lets that state paint before the
                        ' long build blocks the UI thread. The button is enabled again once the
                        ' builder returns.
                        btnOK.Enabled = False
                        System.Windows.Forms.Application.DoEvents()
                        ' The NumericUpDown values are Decimal and are converted implicitly to the
                        ' Single and Integer parameter types, so nudTimes is rounded to a whole
                        ' number of turns.
                        AddSpiralLine2D(nudRadius.Value, nudTimes.Value, nDiameterIncreaseMethod, nudIncrement.Value, nudRadix.Value)
                        btnOK.Enabled = True
                        Exit Sub
                    Case rbtnSrcShape.Checked ' srcSelectedShape
                        ' Exits without drawing when cShapeUtil.isSelectedShapeOnly rejects the
                        ' current selection.
                        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then
                            Exit Sub
                        End If
                        shp = sel.ShapeRange(1)
                        ' The surface builders delete the source shape when they finish
                        ' successfully, so this clipboard copy is what remains of the original.
                        shp.Copy()
                        btnOK.Enabled = False
                        System.Windows.Forms.Application.DoEvents()
                        AddSpiralSurface2D(shp, nudTimes.Value, nDiameterIncreaseMethod, nudIncrement.Value, nudRadix.Value, rbtnMergeUnion.Checked)
                        btnOK.Enabled = True
                        Exit Sub
                End Select
            Case rbtn3D.Checked
                Select Case True
                    Case rbtnSrcLine.Checked
                        btnOK.Enabled = False
                        System.Windows.Forms.Application.DoEvents()
                        AddSpiralLine3D(nudRadius.Value, nudTimes.Value, nudAngleView.Value, nDiameterIncreaseMethod, nudIncrement.Value, nudRadix.Value)
                        btnOK.Enabled = True
                        Exit Sub
                    Case rbtnSrcShape.Checked ' srcSelectedShape
                        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then
                            Exit Sub
                        End If
                        shp = sel.ShapeRange(1)
                        shp.Copy()
                        btnOK.Enabled = False
                        System.Windows.Forms.Application.DoEvents()
                        ' The 3D surface build always passes False for bConfigureLine.
                        AddSpiralSurface3D(shp, nudTimes.Value, nudAngleView.Value,
                        nDiameterIncreaseMethod, nudIncrement.Value, nudRadix.Value,
                        False, rbtnMergeUnion.Checked)
                        btnOK.Enabled = True
                        Exit Sub
                End Select
        End Select


    End Sub

    ''' <summary>
    ''' Builds nTimes*2 half-circle arcs. nLastDiameter is passed to HalfCircleAdd as a radius, so
    ''' the first arc spans 2*nRadius. With Non and nRadius 10, nTimes 2, the radii are 10, 20, 30,
    ''' 40. With Progression and an increment of 10, the radii run 10, 22, 35.2. The Progression
    ''' branch reads nudIncrement directly rather than the nIncrement parameter.
    ''' </summary>
    Private Sub AddSpiralLine2D(ByVal nRadius As Single, ByVal nTimes As Integer, ByVal nDiameterIncreaseMethod As Integer, ByVal nIncrement As Single, ByVal nRadix As Single)

        Dim sld As PowerPoint.Slide = cShapeUtil.ActiveSlide()
        Dim shp1 As PowerPoint.Shape
        Dim shp11 As PowerPoint.Shape
        Dim nLastDiameter As Single = nRadius
        Dim i As Integer
        Dim nF1 As Integer = 1
        Dim nF2 As Integer = 1
        Dim listShapes As List(Of PowerPoint.Shape) = New List(Of PowerPoint.Shape)

        '最初の半円作成
        shp11 = HalfCircleAdd(sld, nLastDiameter, 0, -180)
        listShapes.Add(shp11)

        '２つ目以降の半円作成
        For j = 2 To nTimes * 2
            Select Case nDiameterIncreaseMethod
                Case DiameterIncreaseMethod.Non
                    nLastDiameter = nLastDiameter + nRadius
                Case DiameterIncreaseMethod.Progression
                    nLastDiameter = (nLastDiameter + nRadius) * (1 + nudIncrement.Value / 100)
                Case DiameterIncreaseMethod.Exponential
                    ' The exponent is nTimes, not j, so each step multiplies by the same factor.
                    ' For example, radix 1.1 with nTimes 3 gives ×1.331 at every step.
                    nLastDiameter = nLastDiameter * (nRadix ^ (nTimes))
                Case DiameterIncreaseMethod.Fibonacci
                    ' i runs 2, 3, 5, 8 and so on, giving growth factors 1.04, 1.06, 1.10, 1.16
                    ' for successive pieces.
                    i = nF1 + nF2
                    nLastDiameter = nLastDiameter * (1 + i / 50)
                    nF1 = nF2
                    nF2 = i
            End Select
            shp1 = HalfCircleAdd(sld, nLastDiameter, 0, -180)
            ' Stops the build, and the arcs already added stay on the slide ungrouped.
            If shp1 Is Nothing Then
                Exit Sub
            End If
            ' An arc's box is its whole circle, so every piece shares the previous one's centre line.
            ' Even pieces are flipped vertically (lower half) with left edges aligned. Odd pieces
            ' (upper half) have right edges aligned. This alternation joins the half turns into one curve.
            If j Mod 2 = 0 Then
                RotateMirror(shp1, 1) '' 垂直に反転
                shp1.Left = shp11.Left
            Else
                shp1.Left = shp11.Left + shp11.Width - shp1.Width
            End If
            ' For example, a previous arc of height 40 and a new arc of height 60 put the new top
            ' 10 points above the previous top.
            shp1.Top = shp11.Top + (shp11.Height - shp1.Height) / 2
            listShapes.Add(shp1)
            shp11 = shp1

        Next

        ' Select with msoTrue replaces the selection, and each msoFalse call adds to it, so the
        ' ShapeRange grouped next holds exactly the pieces in listShapes. This also undoes the
        ' single-shape selection left by RotateMirror.
        listShapes(0).Select(Office.MsoTriState.msoTrue)
        For i = 1 To listShapes.Count - 1
            listShapes(i).Select(Office.MsoTriState.msoFalse)
        Next

        shp1 = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group

        Dim nWidth As Single = shp1.Width
        Dim nHeight As Single = shp1.Height

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        ' Only a group that reaches the slide width or height is scaled down and moved to the
        ' top-left corner. Anything smaller, or any result when the box is unchecked, is centred
        ' instead.
        If ckbxFitToSlide.Checked Then
            If shp1.Width >= pre.PageSetup.SlideWidth Or shp1.Height >= pre.PageSetup.SlideHeight Then
                shp1 = FitToSlide(shp1)
                shp1.Left = 0
                shp1.Top = 0
                Exit Sub
            End If
        End If


        cShapeUtil.LocateSlideCenter(shp1)
    End Sub
    ''' <summary>
    ''' Each turn is a pair of arcs sharing one box: a full-height arc from -90 to -270 and a 90 to
    ''' 270 arc whose height is scaled by ratio. For example, an nAngleView of 45 gives a ratio of
    ''' 0.5. The loop adds nTimes-1 more turns, making nTimes*2 arcs in total. Non keeps every turn
    ''' at nRadius. Exponential uses the exponent j, so radix 1.1 multiplies by 1.21 at turn 2 and
    ''' by 1.331 at turn 3.
    ''' </summary>
    Private Sub AddSpiralLine3D(ByVal nRadius As Single, ByVal nTimes As Integer, ByVal nAngleView As Integer,
                           ByVal nDiameterIncreaseMethod As Integer, ByVal nIncrement As Single, ByVal nRadix As Single)

        Dim sld As PowerPoint.Slide = cShapeUtil.ActiveSlide()
        Dim ratio As Single = nAngleView / 90
        Dim shp1, shp2, shp11, shp12 As PowerPoint.Shape
        Dim nLastDiameter As Single = nRadius
        Dim i As Integer
        Dim nF1 As Integer = 1
        Dim nF2 As Integer = 1
        Dim listShapes As List(Of PowerPoint.Shape) = New List(Of PowerPoint.Shape)

        '最初の半円作成
        shp11 = HalfCircleAdd(sld, nLastDiameter, -90, -270)
        listShapes.Add(shp11)
        shp12 = HalfCircleAdd(sld, nLastDiameter, 90, 270)
        ' Squashing the second arc vertically is what gives the turn its viewing angle.
        shp12.Height = shp11.Height * ratio
        ' Both halves of a turn sit in the same circle box, so their ends meet on its centre line.
        shp12.Left = shp11.Left
        shp12.Top = shp11.Top
        listShapes.Add(shp12)

        '２つ目以降の半円作成
        For j = 2 To nTimes
            Select Case nDiameterIncreaseMethod
                Case DiameterIncreaseMethod.Non
                    nLastDiameter = nRadius
                Case DiameterIncreaseMethod.Progression
                    nLastDiameter = nLastDiameter * (1 + nIncrement / 100)
                Case DiameterIncreaseMethod.Exponential
                    nLastDiameter = nLastDiameter * (nRadix ^ (j))
                Case DiameterIncreaseMethod.Fibonacci
                    i = nF1 + nF2
                    nLastDiameter = nLastDiameter * (1 + i / 50)
                    nF1 = nF2
                    nF2 = i
            End Select
            shp1 = HalfCircleAdd(sld, nLastDiameter, -90, -270)
            If shp1 Is Nothing Then
                Exit Sub
            End If
            listShapes.Add(shp1)
            ' The new turn is centred horizontally on the previous second arc, and its bottom is
            ' aligned with that arc's bottom. For example, a previous arc at left 100 and width 40
            ' with a new width of 60 puts the new left at 90.
            shp1.Left = shp12.Left + (shp12.Width - shp1.Width) / 2
            shp1.Top = shp12.Top + shp12.Height - shp1.Height

            shp2 = HalfCircleAdd(sld, nLastDiameter, 90, 270)
            If shp2 Is Nothing Then
                Exit Sub
            End If
            shp2.Height = shp1.Height * ratio
            shp2.Left = shp1.Left
            shp2.Top = shp1.Top
            listShapes.Add(shp2)

            shp11 = shp1
            shp12 = shp2
        Next

        listShapes(0).Select(Office.MsoTriState.msoTrue)
        For i = 1 To listShapes.Count - 1
            listShapes(i).Select(Office.MsoTriState.msoFalse)
        Next

        shp2 = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group
        ' The whole grouped coil is flattened to a third of its height, so 300 points becomes 100
        ' before the fit-to-slide check.
        shp2.Height = shp2.Height / 3

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        If ckbxFitToSlide.Checked Then
            If shp2.Width >= pre.PageSetup.SlideWidth Or shp2.Height >= pre.PageSetup.SlideHeight Then
                shp2 = FitToSlide(shp2)
                shp2.Left = 0
                shp2.Top = 0
                Exit Sub
            End If
        End If

        cShapeUtil.LocateSlideCenter(shp2)
    End Sub
    ''' <summary>
    ''' The source width sets the first diameter, and half of it is the step for Non. For width 40
    ''' the widths run 40, 60, 80. Heights keep the source's height-to-width ratio. The source line
    ''' is hidden before duplicating, so every duplicate is made from a source whose line is hidden.
    ''' </summary>
    Private Sub AddSpiralSurface2D(ByVal shpSrc As PowerPoint.Shape, ByVal nTimes As Integer,
                                 ByVal nDiameterIncreaseMethod As Integer, ByVal nIncrement As Single, ByVal nRadix As Single, ByVal bMergeUnion As Boolean)
        Dim nRadius As Single = shpSrc.Width / 2
        Dim sld As PowerPoint.Slide = cShapeUtil.ActiveSlide()
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim shp1 As PowerPoint.Shape
        Dim shp11 As PowerPoint.Shape
        Dim nLastDiameter As Single = nRadius * 2
        Dim i As Integer
        Dim nF1 As Integer = 1
        Dim nF2 As Integer = 1
        Dim listShapes As List(Of PowerPoint.Shape) = New List(Of PowerPoint.Shape)
        shpSrc.Line.Visible = Office.MsoTriState.msoFalse

        ''shape複製して操作対象とする。
        shp11 = shpSrc.Duplicate.Item(1)
        ' The first piece is the componentized duplicate, moved onto the source's position. The
        ' third argument is 0 for every 2D piece.
        shp1 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 0, False)
        If shp1 Is Nothing Then
            Exit Sub
        End If
        shp1.Left = shpSrc.Left
        shp1.Top = shpSrc.Top
        listShapes.Add(shp1)

        '２つ目以降の半円作成
        For j = 2 To nTimes * 2
            Select Case nDiameterIncreaseMethod
                Case DiameterIncreaseMethod.Non
                    nLastDiameter = nLastDiameter + nRadius
                Case DiameterIncreaseMethod.Progression
                    ' Unlike the 2D line build, this branch uses the nIncrement parameter.
                    nLastDiameter = (nLastDiameter + nRadius) * (1 + nIncrement / 100)
                Case DiameterIncreaseMethod.Exponential
                    nLastDiameter = nLastDiameter * (nRadix ^ (nTimes))
                Case DiameterIncreaseMethod.Fibonacci
                    i = nF1 + nF2
                    nLastDiameter = nLastDiameter * (1 + i / 50)
                    nF1 = nF2
                    nF2 = i
            End Select
            shp11 = shpSrc.Duplicate.Item(1)
            shp11.Width = nLastDiameter
            shp11.Height = nLastDiameter * shpSrc.Height / shpSrc.Width
            shp11 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 0, False)
            If shp11 Is Nothing Then
                Exit Sub
            End If
            ' Even pieces are flipped, left-aligned and placed directly below the previous piece.
            ' Odd pieces are right-aligned and placed directly above it. Each piece is measured
            ' against the one just placed.
            If j Mod 2 = 0 Then
                RotateMirror(shp11, 1) '' 垂直に反転
                shp11.Left = shp1.Left
                shp11.Top = shp1.Top + shp1.Height
            Else
                shp11.Left = shp1.Left + shp1.Width - shp11.Width
                shp11.Top = shp1.Top - shp11.Height
            End If
            listShapes.Add(shp11)
            shp1 = shp11

        Next

        listShapes(0).Select(Office.MsoTriState.msoTrue)
        For i = 1 To listShapes.Count - 1
            listShapes(i).Select(Office.MsoTriState.msoFalse)
        Next

        ' Group acts on the selection built above. MergeShapes takes no shape argument and is
        ' called while that same selection is in place.
        If bMergeUnion Then
            shp11 = cShapeUtil.MergeShapes(MergeShapesType.Union)
        Else
            shp11 = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group
        End If

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        If ckbxFitToSlide.Checked Then
            If shp11.Width >= pre.PageSetup.SlideWidth Or shp11.Height >= pre.PageSetup.SlideHeight Then
                shp11 = FitToSlide(shp11)
                shp11.Left = 0
                shp11.Top = 0
                ' The source shape is deleted only on these two successful paths. The earlier
                ' Nothing exits leave it on the slide with its line hidden.
                shpSrc.Delete()
                Exit Sub
            End If
        End If
        cShapeUtil.LocateSlideCenter(shp11)
        shpSrc.Delete()
    End Sub

    ''' <summary>
    ''' Width and height are tracked separately, so a non-circular source keeps its proportions.
    ''' Each turn is a piece made with argument 1, followed by a piece made with argument 3 whose
    ''' height is the first piece's height times ratio. Non, Progression, Exponential and Fibonacci
    ''' scale both sizes as in the 3D line build.
    ''' </summary>
    Private Sub AddSpiralSurface3D(ByVal shpSrc As PowerPoint.Shape, ByVal nTimes As Integer, ByVal nAngleView As Integer,
                                 ByVal nDiameterIncreaseMethod As Integer, ByVal nIncrement As Single, ByVal nRadix As Single,
                                 ByVal bConfigureLine As Boolean, ByVal bMergeUnion As Boolean)

        Dim sld As PowerPoint.Slide = cShapeUtil.ActiveSlide()
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim ratio As Single = nAngleView / 90
        Dim shp1, shp2, shp11 As PowerPoint.Shape
        Dim nLastWidth As Single = shpSrc.Width
        Dim nLastHeight As Single = shpSrc.Height
        Dim i As Integer
        Dim nF1 As Integer = 1
        Dim nF2 As Integer = 1
        Dim listShapes As List(Of PowerPoint.Shape) = New List(Of PowerPoint.Shape)
        shpSrc.Line.Visible = Office.MsoTriState.msoFalse

        ''shape複製して操作対象とする。
        shp11 = shpSrc.Duplicate.Item(1)
        shp1 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 1, bConfigureLine)
        If shp1 Is Nothing Then
            Exit Sub
        End If
        shp1.Left = shpSrc.Left
        shp1.Top = shpSrc.Top
        listShapes.Add(shp1)
        shp11 = shpSrc.Duplicate.Item(1)
        shp11.Height = shp1.Height * ratio
        shp2 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 3, bConfigureLine)
        If shp2 Is Nothing Then
            Exit Sub
        End If
        ' The second piece is placed one of its own widths to the right of the first piece's left
        ' edge.
        shp2.Left = shp1.Left + shp2.Width
        shp2.Top = shp1.Top
        listShapes.Add(shp2)
        ''２つ目以降の
        For j = 2 To nTimes
            ' Any exception while building a turn shows a message box titled with the form's name
            ' and aborts the build, leaving the pieces made so far on the slide.
            Try
                Select Case nDiameterIncreaseMethod
                    Case DiameterIncreaseMethod.Non
                        nLastWidth = shpSrc.Width
                        nLastHeight = shpSrc.Height
                    Case DiameterIncreaseMethod.Progression
                        nLastWidth = nLastWidth * (1 + nIncrement / 100)
                        nLastHeight = nLastHeight * (1 + nIncrement / 100)
                    Case DiameterIncreaseMethod.Exponential
                        nLastWidth = nLastWidth * (nRadix ^ (j))
                        nLastHeight = nLastHeight * (nRadix ^ (j))
                    Case DiameterIncreaseMethod.Fibonacci
                        i = nF1 + nF2
                        nLastWidth = nLastWidth * (1 + i / 50)
                        nLastHeight = nLastHeight * (1 + i / 50)
                        nF1 = nF2
                        nF2 = i
                End Select
                shp11 = shpSrc.Duplicate.Item(1)
                shp11.Width = nLastWidth
                shp11.Height = nLastHeight
                shp1 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 1, bConfigureLine)
                If shp1 Is Nothing Then
                    Exit Sub
                End If
                ' Each later first piece ends at the previous second piece's left edge, and its
                ' bottom is aligned with that piece's bottom.
                shp1.Left = shp2.Left - shp1.Width
                shp1.Top = shp2.Top + shp2.Height - shp1.Height
                listShapes.Add(shp1)
                shp11 = shpSrc.Duplicate.Item(1)
                shp11.Width = nLastWidth
                shp11.Height = shp1.Height * ratio
                shp2 = cShapeUtil.CircleComponentization(shp11, nudLineWidth.Value, 3, bConfigureLine)
                If shp2 Is Nothing Then
                    Exit Sub
                End If
                shp2.Left = shp1.Left + shp2.Width
                shp2.Top = shp1.Top
                listShapes.Add(shp2)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "螺旋")
                Exit Sub
            End Try

        Next

        listShapes(0).Select(Office.MsoTriState.msoTrue)
        For i = 1 To listShapes.Count - 1
            listShapes(i).Select(Office.MsoTriState.msoFalse)
        Next

        If bMergeUnion Then
            shp11 = cShapeUtil.MergeShapes(MergeShapesType.Union)
        Else
            shp11 = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group
        End If
        ' As in the 3D line build, the result is flattened to a third of its height.
        shp11.Height = shp11.Height / 3

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        If ckbxFitToSlide.Checked Then
            If shp11.Width >= pre.PageSetup.SlideWidth Or shp11.Height >= pre.PageSetup.SlideHeight Then
                shp11 = FitToSlide(shp11)
                shp11.Left = 0
                shp11.Top = 0
                shpSrc.Delete()
                Exit Sub
            End If
        End If

        cShapeUtil.LocateSlideCenter(shp11)
        shpSrc.Delete()
    End Sub

    ''' <summary>
    ''' The two locals hold the new shape size, not the slide size. The shape is scaled to the
    ''' limiting slide dimension while its aspect ratio is kept. On a 960×540 slide, 1200×400
    ''' becomes 960×320, and 600×800 takes the else branch and becomes 405×540. Callers pass only
    ''' shapes that reach the slide width or height.
    ''' </summary>
    Private Function FitToSlide(ByVal shpSrc As PowerPoint.Shape) As PowerPoint.Shape
        Dim nSlideWidth As Single
        Dim nSlideHeight As Single

        nSlideWidth = shpSrc.Width
        nSlideHeight = shpSrc.Height

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        If shpSrc.Width > pre.PageSetup.SlideWidth Then
            nSlideWidth = pre.PageSetup.SlideWidth
            nSlideHeight = shpSrc.Height * pre.PageSetup.SlideWidth / shpSrc.Width
            If nSlideHeight > pre.PageSetup.SlideHeight Then
                nSlideWidth = nSlideWidth * pre.PageSetup.SlideHeight / nSlideHeight
                nSlideHeight = pre.PageSetup.SlideHeight
            End If
        Else
            nSlideHeight = pre.PageSetup.SlideHeight
            nSlideWidth = shpSrc.Width * pre.PageSetup.SlideHeight / shpSrc.Height
            If nSlideWidth > pre.PageSetup.SlideWidth Then
                nSlideHeight = nSlideHeight * pre.PageSetup.SlideWidth / nSlideWidth
                nSlideWidth = pre.PageSetup.SlideWidth
            End If

        End If
        shpSrc.Width = nSlideWidth
        shpSrc.Height = nSlideHeight
        Return shpSrc
    End Function
    ''' <summary>
    ''' Adds an arc whose bounding box is a 2*nR square centred on the slide, then sets its two
    ''' angle adjustments in degrees. If AddShape fails, it shows a message box and returns Nothing,
    ''' and the loop callers check for that.
    ''' </summary>
    Private Function HalfCircleAdd(ByVal sld As PowerPoint.Slide, ByVal nR As Single, ByVal nFirstAngle As Single, ByVal nLastAngle As Single) As PowerPoint.Shape

        Dim pre As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim shp As PowerPoint.Shape
        Try
            shp = sld.Shapes.AddShape(Office.MsoAutoShapeType.msoShapeArc, pre.PageSetup.SlideWidth / 2 - nR, pre.PageSetup.SlideHeight / 2 - nR, nR * 2, nR * 2) 'Arc
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "円弧作成")
            Return Nothing
        End Try
        shp.Adjustments.Item(1) = nLastAngle
        shp.Adjustments.Item(2) = nFirstAngle
        Return shp
    End Function
    ''' <summary>
    ''' Selecting the shape with msoTrue makes it the only selected shape, and the flip then acts on
    ''' it. A value of 1 is msoFlipVertical. The selection change is why the builders rebuild the
    ''' full selection afterwards.
    ''' </summary>
    Private Sub RotateMirror(ByVal shp As PowerPoint.Shape, ByVal nDirection As Integer)
        shp.Select(Office.MsoTriState.msoTrue)
        Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Flip(nDirection)
    End Sub

    ''' <summary>
    ''' With a shape source, the size comes from the shape, so the radius is disabled. With a line
    ''' source, the builders always group, so Group is forced and union merging is disabled.
    ''' </summary>
    Private Sub rbtnSrc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        rbtnSrcShape.CheckedChanged, rbtnSrcLine.CheckedChanged
        If rbtnSrcShape.Checked Then
            nudRadius.Enabled = False
            nudLineWidth.Enabled = True
            rbtnMergeUnion.Enabled = True
        Else
            nudRadius.Enabled = True
            nudLineWidth.Enabled = False
            rbtnGroup.Checked = True
            rbtnMergeUnion.Checked = False
            rbtnMergeUnion.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Handles every growth button. Because Select Case True reads the current Checked state, the
    ''' event for the button being cleared and the one for the button being set both leave the
    ''' inputs consistent. Only Progression uses the increment, and only Exponential uses the radix.
    ''' </summary>
    Private Sub rbtnProgression_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    rbtnDiameterIncreaseMethodNon.CheckedChanged, rbtnDiameterIncreaseMethodProgression.CheckedChanged,
    rbtnDiameterIncreaseMethodExponential.CheckedChanged, rbtnDiameterIncreaseMethodFibonacci.CheckedChanged
        Select Case True
            Case rbtnDiameterIncreaseMethodNon.Checked
                nudIncrement.Enabled = False
                nudRadix.Enabled = False
            Case rbtnDiameterIncreaseMethodProgression.Checked
                nudIncrement.Enabled = True
                nudRadix.Enabled = False
            Case rbtnDiameterIncreaseMethodExponential.Checked
                nudIncrement.Enabled = False
                nudRadix.Enabled = True
            Case rbtnDiameterIncreaseMethodFibonacci.Checked
                nudIncrement.Enabled = False
                nudRadix.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Has no Handles clause. When the source is not a line, it checks the Group option.
    ''' </summary>
    Private Sub ckbxConfigureLine_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If rbtnSrcLine.Checked = False Then
            rbtnGroup.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The viewing angle only feeds the ratio used by the 3D builders, so it is disabled for 2D.
    ''' </summary>
    Private Sub rbtn2D_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtn2D.CheckedChanged
        If rbtn2D.Checked Then
            nudAngleView.Enabled = False
        Else
            nudAngleView.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The builders take this as an Integer parameter and compare it against these values. Non, at
    ''' 0, is also the default for an unassigned variable.
    ''' </summary>
    Private Enum DiameterIncreaseMethod
        Non = 0
        Progression = 1
        Exponential = 2
        Fibonacci = 3
    End Enum
End Class
