' A user control that duplicates the selected shape repeatedly in one of four directions, scaling
' each copy by a percentage and aligning it against the shape it came from. It also outlines
' shapes in a chosen color and deletes those outlined in red. A click on a direction picture box
' records that direction and calls the matching Copy routine as many times as nudTimes asks. Each
' call ends with only the new copy selected, so the next call copies from it. Deletion first
' gathers the selection, ungroups groups one level, and removes matches only after the scan.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.PowerPoint
Imports evnobex
Imports System.Math

Public Class ucCopyLocate

    ''' <summary>
    ''' The direction picture box clicked last, shown in orange and used to choose the Copy routine.
    ''' It is set to pbxRight at load, so the first click has a box to clear.
    ''' </summary>
    Private m_pbxPre As System.Windows.Forms.PictureBox


    Private Sub ucCopyLocate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_pbxPre = pbxRight
        rbtnLocateTL.Checked = True
    End Sub


    Private Sub CopyRight()
        If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Exit Sub
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        ' The scale factor comes from the percent increment: 10 gives 1.1, 0 keeps the size, and
        ' negative values shrink the copy.
        Dim multiple As Single = 1 + nudIncrement.Value / 100

        Dim objS As Shape = sel.ShapeRange.Item(1)

        Dim objD As Shape = (objS.Duplicate()).Item(1)
        '縮小拡大の場合(倍率は増分を100で割ったもの)
        objD.Width = objD.Width * multiple
        ' Width is read from the fresh duplicate and height from the source, and both still match
        ' the source here, so a 100x50 shape with an increment of 10 becomes 110x55.
        objD.Height = objS.Height * multiple

        ' Makes the source the only selected shape, then adds the duplicate without replacing it,
        ' so the selection holds both before the Join call, which takes no arguments.
        objS.Select(MsoTriState.msoTrue)
        objD.Select(MsoTriState.msoFalse)

        ' Select Case True runs the branch of the first checked radio button. If none is checked,
        ' no Join runs and the duplicate stays where Duplicate placed it.
        Select Case True
            Case rbtnLocateTL.Checked
                cShapeUtil.JoinRightTop()
            Case rbtnLocateCenter.Checked
                cShapeUtil.JoinRightCenter()
            Case rbtnLocateBR.Checked
                cShapeUtil.JoinRightBottom()
        End Select

        ' Leaves only the copy selected, so when pbx_Click repeats this routine the next copy is
        ' made from this one and the sizes compound: 100, 110, 121.
        objD.Select(MsoTriState.msoTrue)

    End Sub

    Private Sub CopyLeft()
        If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Exit Sub
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim multiple As Single = 1 + nudIncrement.Value / 100

        Dim objS As Shape = sel.ShapeRange.Item(1)

        Dim objD As Shape = (objS.Duplicate()).Item(1)
        '縮小拡大の場合(倍率は増分を100で割ったもの)
        objD.Width = objD.Width * multiple
        objD.Height = objS.Height * multiple

        objS.Select(MsoTriState.msoTrue)
        objD.Select(MsoTriState.msoFalse)

        Select Case True
            Case rbtnLocateTL.Checked
                cShapeUtil.JoinLeftTop()
            Case rbtnLocateCenter.Checked
                cShapeUtil.JoinLeftCenter()
            Case rbtnLocateBR.Checked
                cShapeUtil.JoinLeftBottom()
        End Select

        objD.Select(MsoTriState.msoTrue)

    End Sub


    Private Sub CopyUp()
        If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Exit Sub
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim multiple As Single = 1 + nudIncrement.Value / 100

        Dim objS As Shape = sel.ShapeRange.Item(1)

        Dim objD As Shape = (objS.Duplicate()).Item(1)
        '縮小拡大の場合(倍率は増分を100で割ったもの)
        objD.Width = objD.Width * multiple
        objD.Height = objS.Height * multiple

        objS.Select(MsoTriState.msoTrue)
        objD.Select(MsoTriState.msoFalse)

        Select Case True
            Case rbtnLocateTL.Checked
                cShapeUtil.JoinTopLef()
            Case rbtnLocateCenter.Checked
                cShapeUtil.JoinTopCenter()
            Case rbtnLocateBR.Checked
                cShapeUtil.JoinTopRight()
        End Select

        objD.Select(MsoTriState.msoTrue)

    End Sub

    Private Sub CopyDown()
        If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Exit Sub
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim multiple As Single = 1 + nudIncrement.Value / 100

        Dim objS As Shape = sel.ShapeRange.Item(1)

        Dim objD As Shape = (objS.Duplicate()).Item(1)
        '縮小拡大の場合(倍率は増分を100で割ったもの)
        objD.Width = objD.Width * multiple
        objD.Height = objS.Height * multiple

        objS.Select(MsoTriState.msoTrue)
        objD.Select(MsoTriState.msoFalse)

        Select Case True
            Case rbtnLocateTL.Checked
                cShapeUtil.JoinBottomLeft()
            Case rbtnLocateCenter.Checked
                cShapeUtil.JoinBottomCenter()
            Case rbtnLocateBR.Checked
                cShapeUtil.JoinBottomRight()
        End Select

        objD.Select(MsoTriState.msoTrue)

    End Sub


    ''' <summary>
    ''' Handles all four direction boxes. The sender tells which box was clicked, and the highlight
    ''' moves from the previous box to it before any copying.
    ''' </summary>
    Private Sub pbx_Click(sender As System.Object, e As System.EventArgs) Handles pbxRight.Click, pbxLower.Click, pbxUpper.Click, pbxLeft.Click
        If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

        '前の選択を解除して、今回の選択を表示する
        m_pbxPre.BackColor = System.Drawing.Color.Transparent
        m_pbxPre = sender
        m_pbxPre.BackColor = System.Drawing.Color.Orange

        Dim cnt As Decimal
        Dim cntMax As Decimal = nudTimes.Value
        ' Repeats nudTimes times; a value of 0 makes no copies but still moves the highlight. Each
        ' pass checks the selection again inside the Copy routine.
        For cnt = 1 To cntMax
            Select Case True
                Case m_pbxPre Is pbxUpper
                    CopyUp()
                Case m_pbxPre Is pbxLower
                    CopyDown()
                Case m_pbxPre Is pbxLeft
                    CopyLeft()
                Case m_pbxPre Is pbxRight
                    CopyRight()
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Gives each selected shape a visible outline in the color shown by pbxColorDelete, which
    ''' marks it for btnDeleteShapes.
    ''' </summary>
    Private Sub btnDeleteColorSet_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteColorSet.Click
        If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        'オートシェイプの場合
        Dim shp As Shape
        Dim cnt As Integer
        Dim cntMax As Integer
        cntMax = sel.ShapeRange.Count
        For cnt = 1 To cntMax
            shp = sel.ShapeRange.Item(cnt)
            shp.Line.Visible = MsoTriState.msoTrue
            Dim aColor As System.Drawing.Color = pbxColorDelete.BackColor
            ' RGB packs the .NET color's components into the Office color value that
            ' DeleteMarkedShapes compares against.
            shp.Line.ForeColor.RGB = RGB(aColor.R, aColor.G, aColor.B)
        Next

    End Sub

    Private Sub btnDeleteShapes_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteShapes.Click
        If cShapeUtil.isSelectedShapeOver(1, "") = False Then Exit Sub

        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        Dim cnt As Integer
        ' Copies the selection into a list before anything is deleted, so removing shapes cannot
        ' change the range being read.
        Dim lstAdd As List(Of Shape) = New List(Of Shape)
        For cnt = 1 To sel.ShapeRange.Count
            lstAdd.Add(sel.ShapeRange.Item(cnt))
        Next

        DeleteMarkedShapes(lstAdd)

    End Sub


    ''' <summary>
    ''' Collects candidates first and deletes them in a second pass. A shape is a candidate only if
    ''' its outline is visible and exactly RGB(255,0,0), so shapes marked with another
    ''' pbxColorDelete color are left in place.
    ''' </summary>
    Private Sub DeleteMarkedShapes(lstShpAdd As List(Of Shape))
        Dim iShp As Integer
        Dim shpSrc As Shape
        Dim shpRngCon As ShapeRange
        Dim shpCon As Shape

        Dim lstShpDel As List(Of Shape) = New List(Of Shape)

        '①オートシェイプの場合
        For iShp = 0 To lstShpAdd.Count - 1
            shpSrc = lstShpAdd(iShp)

            'グループの場合は解除した中から探す
            If shpSrc.Type = MsoShapeType.msoGroup Then
                ' Ungroup runs even when no member matches, so every selected group ends up
                ' ungrouped. Only one level is opened, and a nested group is tested as a single
                ' shape.
                shpRngCon = shpSrc.Ungroup
                Dim i As Integer
                For i = 1 To shpRngCon.Count
                    shpCon = shpRngCon.Item(i)
                    If shpCon.Line.Visible = MsoTriState.msoTrue _
                    AndAlso shpCon.Line.ForeColor.RGB = RGB(255, 0, 0) _
                    Then
                        lstShpDel.Add(shpCon)
                    End If
                Next
            Else
                'グループでない場合はそのシェイプが対象
                If shpSrc.Line.Visible = MsoTriState.msoTrue _
                AndAlso shpSrc.Line.ForeColor.RGB = RGB(255, 0, 0) _
                Then
                    lstShpDel.Add(shpSrc)
                End If
            End If
        Next

        '削除実行
        For iShp = 0 To lstShpDel.Count - 1
            lstShpDel(iShp).Delete()
        Next

    End Sub


End Class
