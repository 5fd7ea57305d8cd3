' Builds a kaleidoscope pattern in PowerPoint from the selected shapes. Each selected shape is
' first reset to zero rotation, then optionally turned into an outline frame, and the results are
' combined into a single shape. That shape is copied at even angular steps of 360/N degrees, where
' N is nudTimes. Full mode makes N pieces, removes those whose line is pure red, and then unions
' or groups the pieces. Half mode makes N/2 pieces, skips the red removal, and then unions or
' groups them. A separate button paints the selected shapes' lines in the chosen marking color.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class uckaleidoscope
    ''' <summary>
    ''' Sets the defaults: outline framing on, full rotation, and union as the final combine step.
    ''' </summary>
    Private Sub ucShapeMaker_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ckbxShapeLine.Checked = True
        rbtnRotateFull.Checked = True
        rbtnMergeUnion.Checked = True

    End Sub


    ''' <summary>
    ''' Only runs when cShapeUtil.isSelectedShapeOver accepts the current selection; the radio
    ''' button then picks half or full mode.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If cShapeUtil.isSelectedShapeOver(ENUM_ShapeCount.isOne, "") Then
            If rbtnRotateHalf.Checked Then
                BuildKaraidHalf()
            Else
                BuildKaraidFull()
            End If
        End If

    End Sub


    ''' <summary>
    ''' Full mode: normalize, frame, group, copy-rotate N times, drop the red-marked pieces, then
    ''' union or group the result.
    ''' </summary>
    Private Sub BuildKaraidFull()

        Dim oSel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        ' Puts the untouched selection on the clipboard before any shape is altered.
        oSel.Copy()


        Dim lstAngleZero As New List(Of PowerPoint.Shape)
        Dim i As Integer
        Dim o As PowerPoint.Shape         '作業オブジェクト

        '選択された図形を０度にする
        Dim lstSelectedShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        For i = 0 To lstSelectedShapes.Count - 1
            o = lstSelectedShapes.Item(i)
            Dim shpAngled = o
            ' Shapes already at 0 degrees are reused as they are; only rotated shapes go through
            ' AngleZero, which can fail and abort the whole build.
            If o.Rotation <> 0.0 Then
                shpAngled = cShapeUtil.AngleZero(o)
                If shpAngled Is Nothing Then
                    MsgBox("0度化でエラーが発生しました。発生しました。", MsgBoxStyle.Critical, "0度化")
                    Exit Sub
                End If
            End If

            lstAngleZero.Add(shpAngled)
        Next

        '図形枠化
        Dim shpF As PowerPoint.Shape
        Dim lstFrameshapes As New List(Of PowerPoint.Shape)
        For i = 0 To lstAngleZero.Count - 1
            o = lstAngleZero(i)
            If ckbxShapeLine.Checked Then
                shpF = cShapeUtil.MakeFrameshape(o, CSng(nudLineWidth.Value))
            Else
                shpF = o
            End If
            lstFrameshapes.Add(shpF)
        Next

        '全選択
        cShapeUtil.SelectAllShapes(lstFrameshapes)

        '図形を接合ないしグループ化

        Dim oMerged As PowerPoint.Shape         '作業オブジェクト
        If lstFrameshapes.Count = 1 Then
            oMerged = lstFrameshapes(0)
        Else
            ' Several shapes are grouped rather than merged, so their individual line colors
            ' survive until DeleteMarkedShapes ungroups them later.
            oMerged = oSel.ShapeRange.Group

            If oMerged Is Nothing Then
                Exit Sub
            End If
        End If


        Dim lstRotated As New List(Of PowerPoint.Shape)
        lstRotated.Add(oMerged)

        '一つになった図形を複製回転（元図形の接合も含む）
        Dim sng As Single = 360 / nudTimes.Value
        For i = 1 To nudTimes.Value - 1
            o = cShapeUtil.CopyRotate(oMerged, sng * i)
            If o Is Nothing Then
                MsgBox("コピー回転でエラーが発生しました。", MsgBoxStyle.Critical, "コピー回転")
                Exit Sub
            End If
            lstRotated.Add(o)
        Next

        '削除マーキングが付いた図形を削除
        lstRotated = DeleteMarkedShapes(lstRotated)


        '全選択
        cShapeUtil.SelectAllShapes(lstRotated)

        '図形を接合
        If oSel.ShapeRange.Count >= 2 Then
            If rbtnMergeUnion.Checked Then
                Dim oRlt As PowerPoint.Shape
                oRlt = cShapeUtil.MergeShapes(MergeShapesType.Union)

                '０度化
                If oRlt IsNot Nothing Then
                    ' AngleZero's returned shape is not kept; the call only normalizes the
                    ' rotation of the union result.
                    cShapeUtil.AngleZero(oRlt)
                End If
            Else
                '図形をグループ化
                Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
            End If
        End If



    End Sub
    ''' <summary>
    ''' Returns the surviving shapes and deletes, from the slide, every shape whose line is visible
    ''' and exactly RGB(255,0,0). A group is ungroupd first and each of its members is tested on its
    ''' own, so one group can yield several list entries.
    ''' </summary>
    Private Function DeleteMarkedShapes(ByVal lstShpAdd As List(Of PowerPoint.Shape)) As List(Of PowerPoint.Shape)
        Dim retList As New List(Of PowerPoint.Shape)

        For i As Integer = 0 To lstShpAdd.Count - 1
            Dim oShp As PowerPoint.Shape
            oShp = lstShpAdd(i)

            If oShp.Type = Microsoft.Office.Core.MsoShapeType.msoGroup Then
                ' Ungroup returns a 1-based ShapeRange, hence the loop runs from 1 to Count.
                Dim oSR As PowerPoint.ShapeRange = oShp.Ungroup
                For j = 1 To oSR.Count
                    Dim oS As PowerPoint.Shape = oSR.Item(j)
                    If oS.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso
                    oS.Line.ForeColor.RGB = RGB(255, 0, 0) Then
                        oS.Delete()
                    Else
                        retList.Add(oS)
                    End If
                Next

            Else
                If oShp.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue AndAlso
                    oShp.Line.ForeColor.RGB = RGB(255, 0, 0) Then
                    oShp.Delete()
                Else
                    retList.Add(oShp)
                End If


            End If

        Next


        Return retList

    End Function

    ''' <summary>
    ''' Half mode covers only half the circle and does not remove red-marked shapes.
    ''' </summary>
    Private Sub BuildKaraidHalf()

        If cShapeUtil.isSelectedShapeOver(ENUM_ShapeCount.isOne, "") = False Then
            Exit Sub
        End If

        Dim oSel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        oSel.Copy()


        Dim lstAngleZero As New List(Of PowerPoint.Shape)
        Dim i As Integer
        Dim o As PowerPoint.Shape         '作業オブジェクト

        '選択された図形を０度にする
        Dim lstSelectedShapes As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        For i = 0 To lstSelectedShapes.Count - 1
            o = lstSelectedShapes.Item(i)
            Dim shpAngled = o
            If o.Rotation <> 0.0 Then
                shpAngled = cShapeUtil.AngleZero(o)
                If shpAngled Is Nothing Then
                    MsgBox("0度化でエラーが発生しました。発生しました。", MsgBoxStyle.Critical, "0度化")
                    Exit Sub
                End If
            End If

            lstAngleZero.Add(shpAngled)
        Next

        '図形枠化
        Dim shpF As PowerPoint.Shape
        Dim lstFrameshapes As New List(Of PowerPoint.Shape)
        For i = 0 To lstAngleZero.Count - 1
            o = lstAngleZero(i)
            If ckbxShapeLine.Checked Then
                shpF = cShapeUtil.MakeFrameshape(o, CSng(nudLineWidth.Value))
            Else
                shpF = o
            End If
            lstFrameshapes.Add(shpF)
        Next

        '全選択
        cShapeUtil.SelectAllShapes(lstFrameshapes)

        '図形を接合ないしグループ化

        Dim oMerged As PowerPoint.Shape         '作業オブジェクト
        If lstFrameshapes.Count = 1 Then
            oMerged = lstFrameshapes(0)
        Else
            ' Unlike full mode, several frame shapes are unioned into one shape here, not grouped.
            oMerged = cShapeUtil.MergeShapes(MergeShapesType.Union)

            If oMerged Is Nothing Then
                Exit Sub
            End If
        End If


        Dim lstRotated As New List(Of PowerPoint.Shape)
        lstRotated.Add(oMerged)

        '一つになった図形を複製回転（元図形の接合も含む）
        Dim sng As Single = 360 / nudTimes.Value
        ' For example, N = 6 gives a step of 60 and copies at 60 and 120 degrees, so there are
        ' three pieces in total. For an odd N such as 5, the bound 1.5 is converted to the Integer
        ' loop type and becomes 2.
        For i = 1 To (nudTimes.Value / 2) - 1
            o = cShapeUtil.CopyRotate(oMerged, sng * i)
            If o Is Nothing Then
                MsgBox("コピー回転でエラーが発生しました。", MsgBoxStyle.Critical, "コピー回転")
                Exit Sub
            End If
            lstRotated.Add(o)
        Next

        '全選択
        cShapeUtil.SelectAllShapes(lstRotated)


        '図形を接合
        If oSel.ShapeRange.Count >= 2 Then
            If rbtnMergeUnion.Checked Then
                Dim oRlt As PowerPoint.Shape
                oRlt = cShapeUtil.MergeShapes(MergeShapesType.Union)

                '０度化
                If oRlt IsNot Nothing Then
                    cShapeUtil.AngleZero(oRlt)
                End If
            Else
                '図形をグループ化
                Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Marks each selected shape by making its line visible and setting the line to
    ''' pbxColorDelete's color. DeleteMarkedShapes only removes lines that are exactly pure red.
    ''' </summary>
    Private Sub btnDeleteColorSet_Click(sender As Object, e As EventArgs) Handles btnDeleteColorSet.Click

        If cShapeUtil.isSelectedShapeOver(ENUM_ShapeCount.isOne, "") = False Then
            Exit Sub
        End If

        Dim oSel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        For i = 1 To oSel.ShapeRange.Count
            Dim o As PowerPoint.Shape = oSel.ShapeRange(i)
            o.Line.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            Dim cl As Color = pbxColorDelete.BackColor
            o.Line.ForeColor.RGB = RGB(cl.R, cl.G, cl.B)
        Next

    End Sub

    ''' <summary>
    ''' The line width is only used when outline framing is on, so the width box is disabled
    ''' otherwise.
    ''' </summary>
    Private Sub ckbxShapeLine_CheckedChanged(sender As Object, e As EventArgs) Handles ckbxShapeLine.CheckedChanged
        If ckbxShapeLine.Checked Then
            nudLineWidth.Enabled = True
        Else
            nudLineWidth.Enabled = False
        End If
    End Sub

End Class
