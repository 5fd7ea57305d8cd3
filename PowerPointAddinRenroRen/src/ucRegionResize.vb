''' <summary>
''' Grows or shrinks one edge of the selected shape by the nudAmount value, with eight picture-box
''' buttons sharing this click handler. Left and top changes shift the position and adjust the size
''' oppositely so the far edge stays put, while right and bottom changes alter only the size.
''' </summary>
Public Class ucRegionResize
    Private Sub pbx_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxLeftInc.Click, pbxTopInc.Click, pbxRightInc.Click, pbxBottomInc.Click, pbxLeftDec.Click, pbxTopDec.Click, pbxRightDec.Click, pbxBottomDec.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            Dim pbx As PictureBox = sender
            Dim shp = cShapeUtil.SaveSelection()(0)

            ' Rotated shapes are refused and left unchanged.
            If shp.Rotation <> 0 Then
                MsgBox("リージョンサイズ変更は回転角が0度でなければいけません。", MsgBoxStyle.Exclamation, "リージョンサイズ変更")
                Exit Sub
            End If

            Select Case True
                Case pbx Is pbxLeftInc
                    ' For example, Left 100, Width 50 and amount 5 become Left 95, Width 55,
                    ' keeping the right edge at 150.
                    shp.Left -= nudAmount.Value
                    shp.Width += nudAmount.Value
                Case pbx Is pbxLeftDec
                    shp.Left += nudAmount.Value
                    shp.Width -= nudAmount.Value
                Case pbx Is pbxRightInc
                    shp.Width += nudAmount.Value
                Case pbx Is pbxRightDec
                    shp.Width -= nudAmount.Value
                Case pbx Is pbxTopInc
                    shp.Top -= nudAmount.Value
                    shp.Height += nudAmount.Value
                Case pbx Is pbxTopDec
                    shp.Top += nudAmount.Value
                    shp.Height -= nudAmount.Value
                Case pbx Is pbxBottomInc
                    shp.Height += nudAmount.Value
                Case pbx Is pbxBottomDec
                    shp.Height -= nudAmount.Value
            End Select
        End If
    End Sub
End Class
