' Draws a spiral on the active slide out of chained half-circle arcs, then groups or merges them
' into one shape. With the line source, new arcs are created at the slide centre by HalfCircleAdd.
' With the shape source, the selected shape is duplicated and resized. Each arc is stacked above
' or below the previous one, and every other arc is flipped. RotateMirror acts on the current
' selection, so each new arc must be the only selected shape before it is called.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Public Class frmSpiral

    ''' <summary>
    ''' Default choices: build from a radius, grow in equal steps, and merge the result.
    ''' </summary>
    Private Sub frmSpiral_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.rbtnSrcLine.Checked = True
        Me.rbtnEqually.Checked = True
        Me.ckbxMergeUnion.Checked = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            If Me.rbtnSrcLine.Checked = True Then
                AddSpiral(CType(Me.nudRadius.Value, Single), CType(Me.nudTimes.Value, Integer), CType(Me.nudIncrement.Value, Single))
            Else
                ' The shape path runs only when cShapeUtil.isSelectedShapeOnly(1, "") returns
                ' True; otherwise the click does nothing.
                If cShapeUtil.isSelectedShapeOnly(1, "") = True Then
                    AddSpiral(.ShapeRange(1), CType(Me.nudTimes.Value, Integer), CType(Me.nudIncrement.Value, Single))
                End If
            End If
        End With
    End Sub

    Private Sub AddSpiral(ByVal nRadius As Single, ByVal nTimes As Integer, ByVal nIncrement As Single)
        Dim sld As Microsoft.Office.Interop.PowerPoint.Slide = cShapeUtil.ActiveSlide()
        Dim nRdBase As Single = nRadius
        Dim swapShape As Microsoft.Office.Interop.PowerPoint.Shape
        Dim prevShape As Microsoft.Office.Interop.PowerPoint.Shape
        Dim arShapes As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        prevShape = HalfCircleAdd(sld, nRdBase)
        arShapes.Add(prevShape)
        prevShape.Select(MsoTriState.msoTrue)
        ' Builds nTimes*2 arcs in all, the first made before the loop. In equal mode, radius r
        ' gives radii r, 2r, 3r. In progression mode, an increment of 10 multiplies each radius by
        ' 1.1.
        For i As Integer = 2 To nTimes * 2
            If Me.rbtnEqually.Checked = True Then
                nRdBase += nRadius
            Else
                nRdBase *= CType(1 + (Me.nudIncrement.Value / 100), Single)
            End If
            swapShape = HalfCircleAdd(sld, nRdBase)
            ' A failed AddShape has already shown a message, so the spiral stops there, leaving
            ' the arcs made so far ungrouped.
            If swapShape Is Nothing Then Exit Sub
            ' Selecting with msoTrue replaces the selection, so RotateMirror flips only this new
            ' arc.
            swapShape.Select(MsoTriState.msoTrue)

            ' Even steps are flipped and hung below the previous arc with left edges aligned:
            ' previous Top 200 and Height 50 give Top 250. Odd steps sit above it with right edges
            ' aligned.
            If i Mod 2 = 0 Then
                RotateMirror(1)
                swapShape.Left = prevShape.Left
                swapShape.Top = prevShape.Top + prevShape.Height
            Else
                swapShape.Left = prevShape.Left + prevShape.Width - swapShape.Width
                swapShape.Top = prevShape.Top - swapShape.Height
            End If
            arShapes.Add(swapShape)
            prevShape = swapShape
        Next
        ' The first arc replaces the selection and the rest are added with msoFalse, so Group
        ' receives every arc.
        arShapes(0).Select(MsoTriState.msoTrue)
        For i As Integer = 1 To arShapes.Count - 1
            arShapes(i).Select(MsoTriState.msoFalse)
        Next i
        Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
    End Sub
    Private Sub AddSpiral(ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape, ByVal nTimes As Integer, ByVal nIncrement As Single)
        ' nDia is half the source width, while nRdBase starts at the full width. In equal mode,
        ' width 100 grows to 150, then 200.
        Dim nDia As Single = shpSrc.Width / 2

        With cShapeUtil.ActiveSlide
            With Globals.ThisAddIn.Application.ActiveWindow.Selection
                Dim nRdBase As Single = nDia * 2
                Dim swapShape As Microsoft.Office.Interop.PowerPoint.Shape
                Dim prevShape As Microsoft.Office.Interop.PowerPoint.Shape
                Dim arShapes As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
                prevShape = shpSrc
                arShapes.Add(prevShape)
                prevShape.Select(MsoTriState.msoTrue)
                For i As Integer = 2 To nTimes * 2
                    If Me.rbtnEqually.Checked = True Then
                        nRdBase += nDia
                    Else
                        nRdBase *= CType(1 + (Me.nudIncrement.Value / 100), Single)
                    End If
                    swapShape = prevShape.Duplicate().Item(1)
                    swapShape.Width = nRdBase
                    ' Height is scaled from the source's aspect ratio, not the previous copy's.
                    swapShape.Height = nRdBase * shpSrc.Height / shpSrc.Width
                    If swapShape Is Nothing Then Exit Sub
                    swapShape.Select(MsoTriState.msoTrue)

                    ' Unlike the radius path, every copy is flipped here, because each copy is
                    ' duplicated from an already flipped predecessor.
                    RotateMirror(1)
                    If i Mod 2 = 0 Then
                        swapShape.Left = prevShape.Left
                        swapShape.Top = prevShape.Top + prevShape.Height
                    Else
                        swapShape.Left = prevShape.Left + prevShape.Width - swapShape.Width
                        swapShape.Top = prevShape.Top - swapShape.Height
                    End If
                    arShapes.Add(swapShape)
                    prevShape = swapShape
                Next
                arShapes(0).Select(MsoTriState.msoTrue)
                For i As Integer = 1 To arShapes.Count - 1
                    arShapes(i).Select(MsoTriState.msoFalse)
                Next i
                ' Union merges all selected arcs into one freeform outline; otherwise they are
                ' only grouped.
                If Me.ckbxMergeUnion.Checked = True Then
                    .ShapeRange.MergeShapes(MsoMergeCmd.msoMergeUnion)
                Else
                    Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
                End If
            End With
        End With
    End Sub


    Private Function HalfCircleAdd(ByVal sld As Microsoft.Office.Interop.PowerPoint.Slide, ByVal nR As Single) As Microsoft.Office.Interop.PowerPoint.Shape
        Dim newShape As Microsoft.Office.Interop.PowerPoint.Shape
        With Globals.ThisAddIn.Application.ActivePresentation
            Try
                ' The arc's bounding square is 2*nR wide and centred on the slide, so its centre
                ' is the slide centre.
                newShape = sld.Shapes.AddShape(MsoAutoShapeType.msoShapeArc, .PageSetup.SlideWidth / 2 - nR, .PageSetup.SlideHeight / 2 - nR, nR * 2, nR * 2)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "円弧作成")
                Return Nothing
            End Try
            ' Sets the arc's two angle adjustments to -180 and 0, which turns it into a half
            ' circle.
            newShape.Adjustments.Item(1) = -180
            newShape.Adjustments.Item(2) = 0
            Return newShape
        End With
    End Function

    Private Sub RotateMirror(ByVal nDirection As Integer)
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            ' Flips only when shapes (or text inside them) are selected. nDirection 1 is a
            ' vertical flip. Afterwards the first shape is reselected alone.
            If .Type >= PowerPoint.PpSelectionType.ppSelectionShapes Then
                .ShapeRange.Flip(nDirection)
                .ShapeRange(1).Select(MsoTriState.msoTrue)
            End If
        End With
    End Sub

    ''' <summary>
    ''' The radius box is disabled while the source is a selected shape, because that shape's width
    ''' supplies the size.
    ''' </summary>
    Private Sub rbtnSrc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnSrcLine.CheckedChanged, rbtnSrcShape.CheckedChanged
        If Me.rbtnSrcShape.Checked = True Then
            Me.nudRadius.Enabled = False
        Else
            Me.nudRadius.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The percentage box matters only in progression mode, so it is enabled only then.
    ''' </summary>
    Private Sub rbtnProgression_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnEqually.CheckedChanged, rbtnProgression.CheckedChanged
        If Me.rbtnProgression.Checked = True Then
            Me.nudIncrement.Enabled = True
        Else
            Me.nudIncrement.Enabled = False
        End If
    End Sub
End Class
