' Moves the selected PowerPoint shapes by nudAmount in the direction of the clicked picture box
' and marks that box orange.
Imports Microsoft.Office.Interop

Public Class ucShapeMove
    ''' <summary>
    ''' Last clicked box; set to pbxRight on load so the first click has one to reset.
    ''' </summary>
    Private m_pbxPre As PictureBox

    Private Sub ucCopyLocate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_pbxPre = [pbxRight]
    End Sub

    Private Sub pbx_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxLeft.Click, pbxRight.Click, pbxUpper.Click, pbxLower.Click
        ' Nothing changes, highlight included, unless this check passes.
        If cShapeUtil.isSelectedShapeOver(1, "") Then
            m_pbxPre.BackColor = Color.Transparent
            m_pbxPre = CType(sender, PictureBox)
            m_pbxPre.BackColor = Color.Orange

            Dim List As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection()

            Dim shape As PowerPoint.Shape
            Dim pbx As PictureBox = CType(sender, PictureBox)
            For i As Integer = 0 To List.Count - 1
                shape = List(i)
                ' Matches the sender by reference; with nudAmount 5, pbxUpper subtracts 5 from
                ' each Top, moving shapes up.
                Select Case True
                    Case pbx Is pbxLeft
                        shape.Left -= nudAmount.Value
                    Case pbx Is pbxRight
                        shape.Left += nudAmount.Value
                    Case pbx Is pbxUpper
                        shape.Top -= nudAmount.Value
                    Case pbx Is pbxLower
                        shape.Top += nudAmount.Value
                End Select
            Next

        End If

    End Sub
End Class
