''' <summary>
''' Builds concentric copies of one selected PowerPoint shape. The OK handler turns the radio
''' buttons and numeric fields into integer codes and passes them to BuildConcentric.
''' BuildConcentric duplicates the source nTimes, scales each copy by the chosen growth rule, can
''' turn each copy into a frame, places it centred or bottom-aligned on the source, and sets its
''' stacking. It then keeps, frames or deletes the source, selects every result together, and can
''' group or merge them. The CheckedChanged handlers keep the numeric inputs and join options
''' consistent with the chosen rule and frame setting.
''' </summary>
Public Class ucConcentric

    ''' <summary>
    ''' Sets one default in each radio group, so the Select Case blocks in btnOK_Click and
    ''' BuildConcentric always find a checked button.
    ''' </summary>
    Private Sub ucConcentric_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.rbtnCenter.Checked = True
        Me.rbtnDiameterIncreaseMethodProgression.Checked = True
        Me.rbtnSrcNon.Checked = True
        Me.rbtnJointNon.Checked = True
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim shp As Microsoft.Office.Interop.PowerPoint.Shape
        Dim increaseMethod As Integer
        Dim joint As Integer
        If cShapeUtil.isSelectedShapeOnly(1, "") = True Then
            With Globals.ThisAddIn.Application.ActiveWindow.Selection
                .Copy()
                shp = .ShapeRange(1)
            End With
            ' The increment is rounded to an Integer here, although BuildConcentric takes it as a
            ' Single.
            Dim increment As Integer = Convert.ToInt32(Me.nudIncrement.Value)
            Select Case True
                ' If no method button is checked, increaseMethod stays 0, which is Non.
                ' BuildConcentric then matches no case and leaves the copies at the source size.
                Case rbtnDiameterIncreaseMethodProgression.Checked : increaseMethod = DiameterIncreaseMethod.Progression
                Case rbtnDiameterIncreaseMethodExponential.Checked : increaseMethod = DiameterIncreaseMethod.Exponential
                Case rbtnDiameterIncreaseMethodFibonacci.Checked : increaseMethod = DiameterIncreaseMethod.Fibonacci
            End Select
            Select Case True
                ' These codes match Case 1 and Case 2 at the end of BuildConcentric. Code 0 leaves
                ' the shapes ungrouped.
                Case rbtnJointNon.Checked : joint = 0
                Case rbtnJointGroup.Checked : joint = 1
                Case rbtnJointMergeUnion.Checked : joint = 2
            End Select

            BuildConcentric(shp, Me.rbtnCenter.Checked, Convert.ToInt32(Me.nudTimes.Value), increaseMethod, increment, Convert.ToSingle(Me.nudRadix.Value), Me.ckbxShapeLine.Checked, joint)
        End If
    End Sub

    Private Enum DiameterIncreaseMethod
        Non = 0
        Progression = 1
        Exponential = 2
        Fibonacci = 3
    End Enum

    Private Sub BuildConcentric(ByVal shpSrc As Microsoft.Office.Interop.PowerPoint.Shape, ByVal bCenter As Boolean, ByVal nTimes As Integer, ByVal nDiameterIncreaseMethod As Integer, ByVal nIncrement As Single, ByVal nRadix As Single, ByVal bShapeLine As Boolean, ByVal nJoint As Integer) '元図形中心・中央下とする同心図形を作成します

        Dim i As Integer '作業インデクス
        Dim fiboX As Integer = 1 'フィボナッチ
        Dim fiboY As Integer = 1 'フィボナッチ
        Dim fiboTmp As Integer 'フィボナッチ
        Dim fiboIncrement As Integer = 0 'フィボナッチ
        ' The source centre is computed once before the loop, so every copy is placed against the
        ' same point.
        Dim x As Single = shpSrc.Left + (shpSrc.Width / 2)
        Dim y As Single = shpSrc.Top + (shpSrc.Height / 2)
        Dim shp As Microsoft.Office.Interop.PowerPoint.Shape
        Dim shps As New System.Collections.Generic.List(Of Microsoft.Office.Interop.PowerPoint.Shape)
        Try
            For i = 1 To nTimes
                ' Each duplicate starts at the source size, so every scale factor applies to the
                ' source and not to the previous copy.
                shp = shpSrc.Duplicate()(1)
                Dim newWidth As Single = shp.Width
                Dim newHeight As Single = shp.Height
                Select Case nDiameterIncreaseMethod
                    Case DiameterIncreaseMethod.Progression
                        ' For example, an increment of 10 at i = 3 gives a factor of 1.3, so a 100
                        ' pt wide source yields a 130 pt copy.
                        newWidth = newWidth * (1 + (nIncrement * i / 100))
                        newHeight = newHeight * (1 + (nIncrement * i / 100))
                    Case DiameterIncreaseMethod.Exponential
                        ' With a radix of 1.5, i = 2 gives a factor of 2.25. A radix below 1
                        ' produces shrinking copies.
                        newWidth = newWidth * (nRadix ^ i)
                        newHeight = newHeight * (nRadix ^ i)
                    Case DiameterIncreaseMethod.Fibonacci
                        nDiameterIncreaseMethod = DiameterIncreaseMethod.Fibonacci '比例計算用。すでに次回情報に書き換えられている場合もあるので、再セットしておく
                        ' Trace: i=1 gives tmp 2, running total 2, factor 1.2; i=2 gives tmp 3,
                        ' total 5, factor 1.5; i=3 gives tmp 5, total 10, factor 2.0.
                        fiboTmp = fiboX + fiboY
                        fiboIncrement = fiboIncrement + fiboTmp
                        newWidth = newWidth * (1 + (fiboIncrement / 10))
                        newHeight = newHeight * (1 + (fiboIncrement / 10))
                        fiboX = fiboY
                        fiboY = fiboTmp
                End Select
                shp.Width = newWidth
                shp.Height = newHeight

                If bShapeLine = True Then
                    ' When MakeFrameshape returns Nothing, the method ends before any source
                    ' handling or selection, and copies already built stay on the slide.
                    shp = cShapeUtil.MakeFrameshape(shp, Convert.ToSingle(Me.nudLineWidth.Value))
                    If shp Is Nothing Then Return
                End If
                If bCenter = True Then
                    shp.Left = x - (shp.Width / 2)
                    shp.Top = y - (shp.Height / 2)
                Else
                    ' In bottom mode each copy shares the source's bottom edge and horizontal
                    ' centre.
                    Dim ybottom As Single = shpSrc.Top + shpSrc.Height
                    shp.Left = x - (shp.Width / 2)
                    shp.Top = ybottom - shp.Height
                End If
                shps.Add(shp)
                ' The stacking order follows the copy's size against the source. A larger copy
                ' is sent behind the previous ones, so larger copies stay underneath. A copy no
                ' larger than the source is brought to the front.
                If newWidth <= shpSrc.Width AndAlso newHeight <= shpSrc.Height Then
                    shp.ZOrder(Microsoft.Office.Core.MsoZOrderCmd.msoBringToFront)
                Else
                    shp.ZOrder(Microsoft.Office.Core.MsoZOrderCmd.msoSendToBack)
                End If
            Next
        Catch ex As Exception
            ' On any exception, the message is shown and the method exits. Copies created before
            ' the failure remain on the slide unselected.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "同心図形")
            Exit Sub
        End Try
        Select Case True '元図形後処理
            Case rbtnSrcNon.Checked
                ' The source, or its frame, goes to index 0 and becomes the first shape selected.
                ' When the source is deleted, the first copy takes that place.
                shps.Insert(0, shpSrc)
            Case rbtnSrcShapeLine.Checked
                shp = cShapeUtil.MakeFrameshape(shpSrc, Convert.ToSingle(Me.nudLineWidth.Value))
                If shp Is Nothing Then Return
                shps.Insert(0, shp)
            Case rbtnSrcDelete.Checked
                shpSrc.Delete()
        End Select
        'それぞれ選択状態にする
        shps(0).Select(Microsoft.Office.Core.MsoTriState.msoTrue)
        ' The first Select with msoTrue replaces the current selection, and each later msoFalse
        ' call adds to it, so the Group below works on all these shapes.
        For i = 1 To shps.Count - 1
            shps(i).Select(Microsoft.Office.Core.MsoTriState.msoFalse)
        Next
        Select Case nJoint 'シェイプをまとめる
            Case 1
                ' The grouped shape is selected afterwards so it becomes the active selection.
                shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group
                shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)

            Case 2
                shp = cShapeUtil.MergeShapes(MergeShapesType.Union)
                shp.Select(Microsoft.Office.Core.MsoTriState.msoTrue)

        End Select
    End Sub

    ''' <summary>
    ''' Merge-union is enabled only while the frame option is on. Clearing the frame option resets
    ''' the join to none, so a disabled option cannot stay checked.
    ''' </summary>
    Private Sub ckbxShapeLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxShapeLine.CheckedChanged
        If Me.ckbxShapeLine.Checked = True Then
            Me.rbtnJointMergeUnion.Enabled = True
        Else
            Me.rbtnJointNon.Checked = True
            Me.rbtnJointMergeUnion.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three method buttons. It enables only the input the chosen rule
    ''' reads: the increment for progression, the radix for exponential, and neither for Fibonacci,
    ''' which uses a fixed sequence.
    ''' </summary>
    Private Sub rbtnDiameterIncreaseMethodProgression_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnDiameterIncreaseMethodProgression.CheckedChanged, rbtnDiameterIncreaseMethodExponential.CheckedChanged, rbtnDiameterIncreaseMethodFibonacci.CheckedChanged
        Select Case True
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

End Class
