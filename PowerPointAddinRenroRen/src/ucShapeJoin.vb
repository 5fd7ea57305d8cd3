' A control whose twenty picture boxes act as a selector. When cShapeUtil.isSelectedShapeOnly(2,
' "") returns True, a click turns the clicked box orange and calls the cShapeUtil method matched
' to that box. Two fields carry state between clicks: the box last highlighted and the color it
' had before. Each new accepted click first restores that old box. The Load handler clears this
' state, so no box is highlighted until the first accepted click.
Imports PPt = Microsoft.Office.Interop.PowerPoint

Public Class ucShapeJoin
    ''' <summary>
    ''' The box highlighted by the last accepted click, or Nothing before any.
    ''' </summary>
    Private m_pbxPre As PictureBox
    ''' <summary>
    ''' The back color that box had before it turned orange; it is written back on the next accepted
    ''' click.
    ''' </summary>
    Private m_ColorPre As Color
    Private Sub ucShapeJoin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.m_ColorPre = Color.Transparent
        Me.m_pbxPre = Nothing
    End Sub

    ''' <summary>
    ''' One handler serves all twenty boxes; sender identifies the one clicked.
    ''' </summary>
    Private Sub pbx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
         pbxTopLeft.Click, _
         pbxTopCenter.Click, _
         pbxTopRight.Click, _
         pbxRightTop.Click, _
         pbxRightCener.Click, _
         pbxRightBottom.Click, _
         pbxBottomRight.Click, _
         pbxBottomCenter.Click, _
         pbxBottomLeft.Click, _
         pbxLeftBottom.Click, _
         pbxLeftCenter.Click, _
         pbxLeftTop.Click, _
         pbxCornerRightTop.Click, _
         pbxCornerRightBottom.Click, _
         pbxCornerLeftTop.Click, _
         pbxCornerLeftBottom.Click, _
         pbxLeftAny.Click, _
         pbxRightAny.Click, _
         pbxBottomAny.Click, _
         pbxTopAny.Click

        ' When this returns False, nothing changes: the old highlight stays and no cShapeUtil
        ' method runs.
        If cShapeUtil.isSelectedShapeOnly(2, "") Then
            '前の値を戻す
            If Not Me.m_pbxPre Is Nothing Then
                ' Restoring before reassigning keeps at most one box orange. Clicking the same box
                ' twice still works: its original color is restored first, then read back, so the
                ' stored color stays correct.
                Me.m_pbxPre.BackColor = Me.m_ColorPre
            End If
            Me.m_pbxPre = DirectCast(sender, PictureBox)

            '選択されたものを記録
            Me.m_ColorPre = Me.m_pbxPre.BackColor

            ' This comes after the color is recorded; swapping the two steps would store Orange
            ' and lose the original color.
            Me.m_pbxPre.BackColor = Color.Orange

            '選択された図形
            With Globals.ThisAddIn.Application.ActiveWindow.Selection
                ' ShapeRange indexes from 1, so 1 and 2 are the first two selected shapes.
                Dim s1 As PPt.Shape = .ShapeRange(1)
                Dim s2 As PPt.Shape = .ShapeRange(2)

                ' Select Case True takes the first Case whose reference test holds. Each of the
                ' twenty boxes appears in exactly one Case, so one method runs per accepted click.
                Select Case True
                    Case Me.m_pbxPre Is pbxLeftTop
                        cShapeUtil.JoinLeftTop()
                    Case Me.m_pbxPre Is pbxLeftCenter
                        cShapeUtil.JoinLeftCenter()
                    Case Me.m_pbxPre Is pbxLeftBottom
                        cShapeUtil.JoinLeftBottom()
                    Case Me.m_pbxPre Is pbxLeftAny
                        cShapeUtil.JoinLeftAny()
                    Case Me.m_pbxPre Is pbxRightTop
                        cShapeUtil.JoinRightTop()
                    Case Me.m_pbxPre Is pbxRightCener
                        cShapeUtil.JoinRightCenter()
                    Case Me.m_pbxPre Is pbxRightBottom
                        cShapeUtil.JoinRightBottom()
                    Case Me.m_pbxPre Is pbxRightAny
                        cShapeUtil.JoinRightAny()

                    Case Me.m_pbxPre Is pbxTopLeft
                        cShapeUtil.JoinTopLef()
                    Case Me.m_pbxPre Is pbxTopCenter
                        cShapeUtil.JoinTopCenter()
                    Case Me.m_pbxPre Is pbxTopRight
                        cShapeUtil.JoinTopRight()
                    Case Me.m_pbxPre Is pbxTopAny
                        cShapeUtil.JoinTopAny()

                    Case Me.m_pbxPre Is pbxBottomLeft
                        cShapeUtil.JoinBottomLeft()
                    Case Me.m_pbxPre Is pbxBottomCenter
                        cShapeUtil.JoinBottomCenter()
                    Case Me.m_pbxPre Is pbxBottomRight
                        cShapeUtil.JoinBottomRight()
                    Case Me.m_pbxPre Is pbxBottomAny
                        cShapeUtil.JoinBottomAny()

                    ' Box names put the side first (LeftTop), while the called methods put the
                    ' vertical edge first (TopLeft). Each box is paired with its method by
                    ' position here, so rename both together.
                    Case Me.m_pbxPre Is pbxCornerLeftTop
                        cShapeUtil.JoinCornerTopLeft()
                    Case Me.m_pbxPre Is pbxCornerRightTop
                        cShapeUtil.JoinCornerCornerTopRight()
                    Case Me.m_pbxPre Is pbxCornerLeftBottom
                        cShapeUtil.JoinCornerBottomLeft()
                    Case Me.m_pbxPre Is pbxCornerRightBottom
                        cShapeUtil.JoinCornerBottomRight()
                End Select
            End With
        End If
    End Sub
End Class
