' Lets the user fill an unrotated rectangle (the mount) on a PowerPoint slide with a scattered
' pattern of black dots. btnOK_Click checks the selection and options, then calls one of four
' builders: cShapeUtil.BuildSandPattern or one of the three shared functions below. It then either
' groups the dots or merges them with the mount. Each builder here places dots in a box the size
' of the mount, starting at slide coordinate 0. It fills three regions up to fixed shares by
' redrawing points, and returns an evnobexReturns whose Value is a list of shapes. The builders
' and merges act on the PowerPoint selection, so the order of the Select calls matters.
Imports evnobex

Public Class ucSandPattern

    ''' <summary>
    ''' Checks one button in each of the four radio groups, so every Select Case True in btnOK_Click
    ''' finds a checked option.
    ''' </summary>
    Private Sub ucSandPattern_Load(sender As Object, e As EventArgs) Handles Me.Load
        rbtnSrcCircle.Checked = True
        rbtnLengthRandom.Checked = True
        rbtnPatternSurface.Checked = True
        rbtnFormTemplate.Checked = True
    End Sub

    ''' <summary>
    ''' Item 1 of the selection is always the mount, and in shape-source mode item 2 is the pattern
    ''' shape. Any failed check shows a message and returns before any shape is created.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim sel As Microsoft.Office.Interop.PowerPoint.Selection
        sel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        If sel.Type <> Microsoft.Office.Interop.PowerPoint.PpSelectionType.ppSelectionShapes Then
            MsgBox("図形を選択して下さい。", MsgBoxStyle.Exclamation, "砂状パターン")
            Exit Sub
        End If

        Dim shpMount As Microsoft.Office.Interop.PowerPoint.Shape
        shpMount = sel.ShapeRange.Item(1)
        ' The builders treat the mount only as a Width by Height box, so it must be a plain
        ' rectangle at 0 degrees for the pattern to line up with it.
        If shpMount.AutoShapeType <> Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle Then
            MsgBox("台紙が四角形ではありません。", MsgBoxStyle.Exclamation, "砂状パターン")
            Exit Sub
        End If
        If shpMount.Rotation <> 0 Then
            MsgBox("台紙が0度ではありません。", MsgBoxStyle.Exclamation, "砂状パターン")
            Exit Sub
        End If

        Dim szMount As SizeF

        Dim shpResult As Microsoft.Office.Interop.PowerPoint.Shape = Nothing
        Dim bFigure As Boolean = False
        Dim bLengthRandom As Boolean = False
        Dim shpSrc As Microsoft.Office.Interop.PowerPoint.Shape = Nothing
        Dim lstShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = Nothing
        Dim lstShape2 As List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        Dim nLengthMin As Single

        ' In figure mode the dots stay separate shapes, collected in lstShape and grouped at the
        ' end. Otherwise each builder returns one unioned shape, which goes in shpResult.
        If rbtnFormFigure.Checked = True Then
            bFigure = True
            lstShape = New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        End If

        ' Select Case True runs the first case whose button is checked.
        ' cShapeUtil.isSelectedShapeOnly gets 1 for the circle source and 2 for the shape source,
        ' matching the shape case, which reads item 2 of the selection.
        Select Case True
            Case rbtnSrcCircle.Checked
                If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Exit Sub
                shpSrc = Nothing
            Case rbtnSrcShape.Checked
                If cShapeUtil.isSelectedShapeOnly(2, "") = False Then Exit Sub
                If cShapeUtil.haveLine(sel.ShapeRange) = True Then
                    MsgBox("パターン図形に線は使えません。", MsgBoxStyle.Exclamation, "砂状パターン")
                    Exit Sub
                End If
                If cShapeUtil.haveGroup(sel.ShapeRange) = True Then
                    MsgBox("選択図形にグループがあります。", MsgBoxStyle.Exclamation, "砂状パターン")
                    Exit Sub
                End If
                shpSrc = sel.ShapeRange.Item(2)
        End Select

        ' nLengthMin holds either the fixed length or the random lower bound. nudLengthRandomMax
        ' is always passed, but the builders read it only when bLengthRandom is True. Equal bounds
        ' are rejected because the builders call Random.Next(min*100, max*100), whose upper bound
        ' is exclusive.
        Select Case True
            Case (rbtnLengthFixed.Checked)
                bLengthRandom = False
                nLengthMin = CSng(nudLengthFixed.Value)

            Case (rbtnLengthRandom.Checked)
                If nudLengthRandomMin.Value >= nudLengthRandomMax.Value Then
                    MsgBox("図形幅の最小値は最大値より小さくなくてはいけません。", MsgBoxStyle.Exclamation, "砂状パターン")
                    Exit Sub
                End If
                bLengthRandom = True
                nLengthMin = CSng(nudLengthRandomMin.Value)
        End Select

        Dim ret As evnobexReturns
        Select Case True
            Case rbtnPatternSurface.Checked
                szMount = New SizeF(shpMount.Width, shpMount.Height)
                ' The surface pattern's list replaces lstShape outright, while the other three
                ' patterns append to the list created above.
                ret = cShapeUtil.BuildSandPattern(bFigure, szMount, CInt(Me.nudDotNumbers.Value), nLengthMin, bLengthRandom, Nothing, CSng(Me.nudLengthRandomMax.Value), shpSrc)
                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessage, MsgBoxStyle.Critical, "砂状パターン")
                    Exit Sub
                End If
                If bFigure = True Then
                    lstShape = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))
                Else
                    shpResult = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))(0)
                End If

            Case rbtnPatternDiagonal.Checked
                szMount = New SizeF(shpMount.Width, shpMount.Height)
                ret = BuildSandPatternCircleQuarter(bFigure, szMount, CInt(Me.nudDotNumbers.Value), nLengthMin, bLengthRandom, CSng(Me.nudLengthRandomMax.Value), shpSrc)
                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessage, MsgBoxStyle.Critical, "砂状パターン")
                    Exit Sub
                End If
                If bFigure = True Then
                    ' The builder's dots are copied into the handler's own list, which the
                    ' grouping step below reads.
                    lstShape2 = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))
                    For i As Integer = 0 To lstShape2.Count - 1
                        lstShape.Add(lstShape2(i))
                    Next
                Else
                    shpResult = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))(0)
                End If

            Case rbtnPatternConcentric.Checked
                szMount = New SizeF(shpMount.Width, shpMount.Height)
                ret = BuildSandPatternCircleFull(bFigure, szMount, CInt(Me.nudDotNumbers.Value), nLengthMin, bLengthRandom, CSng(Me.nudLengthRandomMax.Value), shpSrc)
                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessage, MsgBoxStyle.Critical, "砂状パターン")
                    Exit Sub
                End If
                If bFigure = True Then
                    lstShape2 = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))
                    For i As Integer = 0 To lstShape2.Count - 1
                        lstShape.Add(lstShape2(i))
                    Next
                Else
                    shpResult = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))(0)
                End If

            Case rbtnPatternTop.Checked
                szMount = New SizeF(shpMount.Width, shpMount.Height)
                ret = BuildSandPatternStage(bFigure, szMount, CInt(Me.nudDotNumbers.Value), nLengthMin, bLengthRandom, CSng(Me.nudLengthRandomMax.Value), shpSrc)
                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessage, MsgBoxStyle.Critical, "砂状パターン")
                    Exit Sub
                End If
                If bFigure = True Then
                    lstShape2 = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))
                    For i As Integer = 0 To lstShape2.Count - 1
                        lstShape.Add(lstShape2(i))
                    Next
                Else
                    shpResult = CType(ret.Value, List(Of Microsoft.Office.Interop.PowerPoint.Shape))(0)
                End If
        End Select

        If bFigure = False Then
            If shpResult Is Nothing Then
                MsgBox("作成されませんでした。", MsgBoxStyle.Critical, "砂状パターン")
                Exit Sub
            End If
        End If

        ' Selecting the first dot with msoTrue replaces the selection, and msoFalse adds each
        ' remaining dot. sel.ShapeRange is read again afterwards to group them.
        If rbtnFormFigure.Checked Then
            lstShape(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            For i As Integer = 1 To lstShape.Count - 1
                lstShape(i).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            Next
            shpResult = sel.ShapeRange.Group

            ' Builders place dots between slide coordinate 0 and the mount size rather than on the
            ' mount, so the finished shape is moved relative to the mount with LocateShapeCenter.
            cShapeUtil.LocateShapeCenter(shpMount, shpResult)

        Else
            ' The mount is duplicated and the copy is put back at the mount's exact Left and Top,
            ' because Duplicate offsets its copy. The duplicate is left out of the first merge and
            ' becomes the frame for the second.
            cShapeUtil.LocateShapeCenter(shpMount, shpResult)
            Dim shpResult2 As Microsoft.Office.Interop.PowerPoint.Shape = shpMount.Duplicate.Item(1)
            shpResult2.Left = shpMount.Left
            shpResult2.Top = shpMount.Top
            shpMount.Copy()
            ' The result is selected first and the mount is added, so the Combine merge receives
            ' exactly these two shapes.
            shpResult.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            shpMount.Select(Microsoft.Office.Core.MsoTriState.msoFalse)

            ' Dots are placed by their top-left corner, so a dot starting near the right or bottom
            ' edge can extend up to its length past the mount. The combined shape is re-centred on
            ' the duplicate and then merged with it in Intersect mode.
            shpResult = cShapeUtil.MergeShapes(MergeShapesType.Combine)
            cShapeUtil.LocateShapeCenter(shpResult2, shpResult)
            shpResult.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            shpResult2.Select(Microsoft.Office.Core.MsoTriState.msoFalse)

            shpResult = cShapeUtil.MergeShapes(MergeShapesType.Intersect)
        End If

    End Sub

    ''' <summary>
    ''' Dot density falls with distance from the top-left corner of the box. Distance from (0,0) is
    ''' compared with one third and two thirds of the shorter side, and the three bands receive 50%,
    ''' 30% and 20% of the dots. For example, a 300×150 box gives bands at 50 and 100: point (40,20)
    ''' lies 44.7 away, in band 1, and (90,30) lies 94.9 away, in band 2.
    ''' </summary>
    Public Shared Function BuildSandPatternCircleQuarter( _
                     ByVal bFigure As Boolean, _
                     ByVal szMount As SizeF, _
                     ByVal nDots As Int32, _
                     ByVal nLengthMin As Single, _
                     ByVal bLengthRandom As Boolean, _
                     ByVal nLengthMax As Single, _
                     ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape _
                    ) As evnobexReturns


        Dim ret As New evnobexReturns
        ret.Value = Nothing

        Dim pptPres As Microsoft.Office.Interop.PowerPoint.Presentation
        pptPres = Globals.ThisAddIn.Application.ActivePresentation
        Dim nWidth As Single = szMount.Width
        Dim nHeight As Single = szMount.Height
        Dim nSize As Single
        Dim nSize1 As Single
        If szMount.Width > szMount.Height Then
            nSize = szMount.Height / 3
            nSize1 = szMount.Height * 2 / 3
        Else
            nSize = szMount.Width / 3
            nSize1 = szMount.Width * 2 / 3
        End If

        Dim pptSld As Microsoft.Office.Interop.PowerPoint.Slide
        pptSld = cShapeUtil.ActiveSlide()


        Dim rnd As New System.Random
        Dim lstShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        Dim nLoop1 As Integer, nLoop2 As Integer, nLoop3 As Integer
        Dim nLoopDot As Integer
        nLoop1 = 0
        nLoop2 = 0
        nLoop3 = 0
        ' Each share is a Double rounded to Integer with VB's banker's rounding, so the total can
        ' differ from nDots. For nDots 3 the shares are 1.5→2, 0.9→1 and 0.6→1, giving 4 dots. For
        ' nDots 5 they are 2.5→2, 1.5→2 and 1→1, giving 5.
        Dim nLoopDot1 As Integer = nDots * 5 / 10
        Dim nLoopDot2 As Integer = nDots * 3 / 10
        Dim nLoopDot3 As Integer = nDots * 2 / 10
        nLoopDot = nLoopDot1 + nLoopDot2 + nLoopDot3

        ' This is rejection sampling. A point whose band is already full jumps back to
        ' Label_Resume and draws again without being counted, so the loop ends only when every
        ' band has reached its quota and exactly nLoopDot dots exist.
        Do While (nLoop1 + nLoop2 + nLoop3) < nLoopDot
Label_Resume:
            ' Coordinates are drawn in 0.01-point steps from 0 to just under the size. For
            ' example, width 300 gives rnd.Next(30000)/100, a value from 0.00 to 299.99.
            Dim nX As Single = rnd.Next(CInt(nWidth * 100)) / 100
            Dim nY As Single = rnd.Next(CInt(nHeight * 100)) / 100

            Dim nResult As Single = Math.Sqrt(nX ^ 2 + nY ^ 2)
            If nResult < nSize Then
                If nLoop1 >= nLoopDot1 Then GoTo Label_Resume
                nLoop1 = nLoop1 + 1
            ElseIf (nResult < nSize1) Then
                If nLoop2 >= nLoopDot2 Then GoTo Label_Resume
                nLoop2 = nLoop2 + 1
            Else
                If nLoop3 >= nLoopDot3 Then GoTo Label_Resume
                nLoop3 = nLoop3 + 1
            End If

            Dim nLength As Single
            If bLengthRandom Then
                ' Random.Next excludes its upper bound, so bounds of 1 and 3 give lengths from
                ' 1.00 to 2.99. The fixed branch yields nLengthMin unchanged.
                nLength = rnd.Next(CInt(nLengthMin * 100), CInt(nLengthMax * 100)) / 100
            Else
                nLength = nLengthMin * 100 / 100
            End If

            Dim shpAdd As Microsoft.Office.Interop.PowerPoint.Shape
            If shpSrc Is Nothing Then
                ' Without a source shape, each dot is a circle of diameter nLength whose top-left
                ' corner, not its centre, is at (nX, nY).
                shpAdd = pptSld.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, nX, nY, nLength, nLength)
            Else
                shpAdd = shpSrc.Duplicate.Item(1)
                shpAdd.Left = nX
                shpAdd.Top = nY
                ' Height is scaled from the old width before the width is set, which keeps the
                ' source's aspect ratio. For example, a 20×10 source with length 4 becomes 4 wide
                ' and 2 high.
                shpAdd.Height = shpAdd.Height * nLength / shpAdd.Width
                shpAdd.Width = nLength
            End If
            ' Every dot is filled black with no outline, whatever the source shape's formatting.
            shpAdd.Fill.ForeColor.RGB = RGB(0, 0, 0)
            shpAdd.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse

            lstShape.Add(shpAdd)
        Loop

        ' Figure mode returns every dot. Otherwise all dots are selected and unioned by
        ' MergeShapes. A Nothing result becomes Code 100 with a message. Success returns a
        ' one-element list, so the caller reads item 0.
        If bFigure Then
            ret.Value = lstShape
            Return ret
        Else
            lstShape.Item(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            For i As Integer = 1 To lstShape.Count - 1
                lstShape.Item(i).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            Next
            Dim shpResult As Microsoft.Office.Interop.PowerPoint.Shape
            shpResult = cShapeUtil.MergeShapes(MergeShapesType.Union)
            If shpResult Is Nothing Then
                ret.Code = 100
                ret.AddErrorMessage("図形の結合でエラーが発生しました。")
                Return ret
            Else
                shpResult.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                lstShape.Clear()
                lstShape.Add(shpResult)
                ret.Value = lstShape
                Return ret
            End If
        End If
    End Function

    ''' <summary>
    ''' Works like the quarter builder, but distance is measured from the centre of the box. The
    ''' bands end at one sixth and four sixths of the shorter side, with shares of 50%, 40% and 10%.
    ''' </summary>
    Public Shared Function BuildSandPatternCircleFull( _
                    ByVal bFigure As Boolean, _
                    ByVal szMount As SizeF, _
                    ByVal nDots As Int32, _
                    ByVal nLengthMin As Single, _
                    ByVal bLengthRandom As Boolean, _
                    ByVal nLengthMax As Single, _
                    ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape _
                   ) As evnobexReturns


        Dim ret As New evnobexReturns
        ret.Value = Nothing

        Dim pptPres As Microsoft.Office.Interop.PowerPoint.Presentation
        pptPres = Globals.ThisAddIn.Application.ActivePresentation
        Dim nWidth As Single = szMount.Width
        Dim nHeight As Single = szMount.Height
        Dim nSize As Single
        Dim nSize1 As Single
        If szMount.Width > szMount.Height Then
            nSize = szMount.Height / 6
            nSize1 = szMount.Height * 4 / 6
        Else
            nSize = szMount.Width / 6
            nSize1 = szMount.Width * 4 / 6
        End If

        Dim pptSld As Microsoft.Office.Interop.PowerPoint.Slide
        pptSld = cShapeUtil.ActiveSlide()


        Dim rnd As New System.Random
        Dim lstShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        Dim nLoop1 As Integer, nLoop2 As Integer, nLoop3 As Integer
        Dim nLoopDot As Integer
        nLoop1 = 0
        nLoop2 = 0
        nLoop3 = 0
        ' The same banker's rounding applies: nDots 25 gives 12.5→12, 10 and 2.5→2, for 24 dots.
        Dim nLoopDot1 As Integer = nDots * 5 / 10
        Dim nLoopDot2 As Integer = nDots * 4 / 10
        Dim nLoopDot3 As Integer = nDots * 1 / 10
        nLoopDot = nLoopDot1 + nLoopDot2 + nLoopDot3

        Do While (nLoop1 + nLoop2 + nLoop3) < nLoopDot
Label_Resume:
            Dim nX As Single = rnd.Next(CInt(nWidth * 100)) / 100
            Dim nY As Single = rnd.Next(CInt(nHeight * 100)) / 100

            ' For example, a 300×150 box has its centre at (150,75), with bands ending at 25 and
            ' 100; point (160,80) lies 11.2 from the centre, in band 1. The outer band can be
            ' small: in a 150×150 box the farthest corner is 106.1 from the centre, against a
            ' limit of 100, so only corner slivers qualify and its quota can take many redraws.
            Dim nX1 As Single = (nWidth / 2) - nX
            Dim nY1 As Single = (nHeight / 2) - nY
            Dim nResult As Single = Math.Sqrt(nX1 ^ 2 + nY1 ^ 2)
            If nResult < nSize Then
                If nLoop1 >= nLoopDot1 Then GoTo Label_Resume
                nLoop1 = nLoop1 + 1
            ElseIf (nResult < nSize1) Then
                If nLoop2 >= nLoopDot2 Then GoTo Label_Resume
                nLoop2 = nLoop2 + 1
            Else
                If nLoop3 >= nLoopDot3 Then GoTo Label_Resume
                nLoop3 = nLoop3 + 1
            End If

            Dim nLength As Single
            If bLengthRandom Then
                nLength = rnd.Next(CInt(nLengthMin * 100), CInt(nLengthMax * 100)) / 100
            Else
                nLength = nLengthMin * 100 / 100
            End If

            Dim shpAdd As Microsoft.Office.Interop.PowerPoint.Shape
            If shpSrc Is Nothing Then
                shpAdd = pptSld.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, nX, nY, nLength, nLength)
            Else
                shpAdd = shpSrc.Duplicate.Item(1)
                shpAdd.Left = nX
                shpAdd.Top = nY
                shpAdd.Height = shpAdd.Height * nLength / shpAdd.Width
                shpAdd.Width = nLength
            End If
            shpAdd.Fill.ForeColor.RGB = RGB(0, 0, 0)
            shpAdd.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse

            lstShape.Add(shpAdd)
        Loop

        ' Same return contract as the quarter builder: the raw dots in figure mode, otherwise one
        ' unioned shape or Code 100.
        If bFigure Then
            ret.Value = lstShape
            Return ret
        Else
            lstShape.Item(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            For i As Integer = 1 To lstShape.Count - 1
                lstShape.Item(i).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            Next
            Dim shpResult As Microsoft.Office.Interop.PowerPoint.Shape
            shpResult = cShapeUtil.MergeShapes(MergeShapesType.Union)
            If shpResult Is Nothing Then
                ret.Code = 100
                ret.AddErrorMessage("図形の結合でエラーが発生しました。")
                Return ret
            Else
                shpResult.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                lstShape.Clear()
                lstShape.Add(shpResult)
                ret.Value = lstShape
                Return ret
            End If
        End If
    End Function

    ''' <summary>
    ''' Bands are horizontal strips chosen by nY alone. The top sixth of the height receives 40% of
    ''' the dots, the next sixth 30% and the bottom four sixths 30%, so the top of the box is
    ''' densest. A point in a full band uses Continue Do, which redraws after re-testing the loop
    ''' condition.
    ''' </summary>
    Public Shared Function BuildSandPatternStage( _
                   ByVal bFigure As Boolean, _
                   ByVal szMount As SizeF, _
                   ByVal nDots As Int32, _
                   ByVal nLengthMin As Single, _
                   ByVal bLengthRandom As Boolean, _
                   ByVal nLengthMax As Single, _
                   ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape _
                  ) As evnobexReturns


        Dim ret As New evnobexReturns
        ret.Value = Nothing

        Dim pptPres As Microsoft.Office.Interop.PowerPoint.Presentation
        pptPres = Globals.ThisAddIn.Application.ActivePresentation
        Dim szWork As Single = szMount.Width
        Dim nHeight As Single = szMount.Height

        Dim pptSld As Microsoft.Office.Interop.PowerPoint.Slide
        pptSld = cShapeUtil.ActiveSlide()


        Dim rnd As New System.Random
        Dim lstShape As List(Of Microsoft.Office.Interop.PowerPoint.Shape) = New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        Dim nLoop1 As Integer, nLoop2 As Integer, nLoop3 As Integer
        Dim nLoopDot As Integer
        nLoop1 = 0
        nLoop2 = 0
        nLoop3 = 0
        ' Totals can again drift from nDots: nDots 5 gives 2, 1.5→2 and 1.5→2, for 6 dots, while
        ' nDots 100 gives exactly 40, 30 and 30.
        Dim nLoopDot1 As Integer = nDots * 4 / 10
        Dim nLoopDot2 As Integer = nDots * 3 / 10
        Dim nLoopDot3 As Integer = nDots * 3 / 10
        nLoopDot = nLoopDot1 + nLoopDot2 + nLoopDot3

        Do While (nLoop1 + nLoop2 + nLoop3) < nLoopDot
            Dim nX As Single = rnd.Next(CInt(szWork * 100)) / 100
            Dim nY As Single = rnd.Next(CInt(nHeight * 100)) / 100

            ' The first matching case wins. With height 120, nY 15 falls in band 1 (under 20), nY
            ' 30 in band 2 (under 40), and nY 100 in band 3.
            Select Case nY
                Case Is < nHeight * 1 / 6
                    If nLoop1 >= nLoopDot1 Then Continue Do
                    nLoop1 = nLoop1 + 1

                Case Is < nHeight * 2 / 6
                    If nLoop2 >= nLoopDot2 Then Continue Do
                    nLoop2 = nLoop2 + 1

                Case Else
                    If nLoop3 >= nLoopDot3 Then Continue Do
                    nLoop3 = nLoop3 + 1
            End Select

            Dim nLength As Single
            If bLengthRandom Then
                nLength = rnd.Next(CInt(nLengthMin * 100), CInt(nLengthMax * 100)) / 100
            Else
                nLength = nLengthMin * 100 / 100
            End If

            Dim shpAdd As Microsoft.Office.Interop.PowerPoint.Shape
            If shpSrc Is Nothing Then
                ' The dot shape, size and position follow the same rules as in the quarter
                ' builder, with the top-left corner at (nX, nY).
                shpAdd = pptSld.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeOval, nX, nY, nLength, nLength)
            Else
                shpAdd = shpSrc.Duplicate.Item(1)
                shpAdd.Left = nX
                shpAdd.Top = nY
                shpAdd.Height = shpAdd.Height * nLength / shpAdd.Width
                shpAdd.Width = nLength
            End If
            shpAdd.Fill.ForeColor.RGB = RGB(0, 0, 0)
            shpAdd.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse

            lstShape.Add(shpAdd)
        Loop

        ' The same return contract as the other builders: the raw dots in figure mode, or a
        ' one-element list holding the union.
        If bFigure Then
            ret.Value = lstShape
            Return ret
        Else
            lstShape.Item(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            For i As Integer = 1 To lstShape.Count - 1
                lstShape.Item(i).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            Next
            Dim shpResult As Microsoft.Office.Interop.PowerPoint.Shape
            shpResult = cShapeUtil.MergeShapes(MergeShapesType.Union)
            If shpResult Is Nothing Then
                ret.Code = 100
                ret.AddErrorMessage("図形の結合でエラーが発生しました。")
                Return ret
            Else
                shpResult.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
                lstShape.Clear()
                lstShape.Add(shpResult)
                ret.Value = lstShape
                Return ret
            End If
        End If

    End Function
End Class
