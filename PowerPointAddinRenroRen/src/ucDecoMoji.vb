' Builds layered outline text from one selected PowerPoint text box. It duplicates the box once,
' or twice when triple mode is checked, and gives each copy a text outline with its own weight and
' colour. The copies are moved behind the original and all are grouped. Two picture-box swatches
' hold the colours; they are set through a shared popup colour form, a standard colour dialog, or
' by sampling the first selected shape's fill. The popup form is created on Load, and every other
' handler that uses it relies on that.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.PowerPoint

Public Class ucDecoMoji

    ''' <summary>
    ''' One popup instance is reused for both swatches; each button click retargets it through
    ''' pbxSetColor before showing it.
    ''' </summary>
    Private m_frmColor As frmColorSelecter

    Private Sub frmDecoMoji_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        m_frmColor = New frmColorSelecter
    End Sub
    Private Sub frmDecoMoji_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick
        m_frmColor.Hide()
    End Sub
    Private Sub ucDecoMoji_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave
        m_frmColor.Hide()
    End Sub

    Private Sub btnColorFront_Click(sender As Object, e As EventArgs) Handles btnColorFront.Click
        ' Converts the button's bounds to screen coordinates so the popup opens just under the
        ' button's bottom-left corner, e.g. a 24-pixel-high button at screen (100, 200) puts the
        ' popup at (100, 224).
        Dim rect As Rectangle = btnColorFront.RectangleToScreen(New Rectangle(0, 0, btnColorFront.Width, btnColorFront.Height))
        m_frmColor.nMeLeft = rect.Left
        m_frmColor.nMeTop = rect.Top + rect.Height
        m_frmColor.pbxSetColor = pbxColorFront
        m_frmColor.Show()
    End Sub
    Private Sub btnColorBack_Click(sender As Object, e As EventArgs) Handles btnColorBack.Click
        Dim rect As Rectangle = btnColorBack.RectangleToScreen(New Rectangle(0, 0, btnColorBack.Width, btnColorBack.Height))
        m_frmColor.nMeLeft = rect.Left
        m_frmColor.nMeTop = rect.Top + rect.Height
        m_frmColor.pbxSetColor = pbxColorBack
        m_frmColor.Show()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Exit Sub
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            If .ShapeRange(1).Type <> MsoShapeType.msoTextBox Then
                MsgBox("テキストボックスを選択して下さい。", MsgBoxStyle.Exclamation, "袋文字")
                Exit Sub
            End If
            .Copy()
        End With
        ' RGB packs the swatch components into an Office colour integer (R + G*256 + B*65536), so
        ' pure red gives 255.
        DecoText(nudWeight1.Value, nudWeight2.Value, _
                 RGB(pbxColorFront.BackColor.R, pbxColorFront.BackColor.G, pbxColorFront.BackColor.B), _
                 RGB(pbxColorBack.BackColor.R, pbxColorBack.BackColor.G, pbxColorBack.BackColor.B))
    End Sub

    Private Sub DecoText(nWeight1 As Single, nWeight2 As Single, nColor1 As Integer, nColor2 As Integer)
        ' Index 0 is unused; 1 is the original box, 2 the first copy and 3 the optional second
        ' copy.
        Dim shps(3) As Shape
        Dim pre As Presentation = Globals.ThisAddIn.Application.ActivePresentation
        Dim sld As Slide
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            shps(1) = .ShapeRange(1)
            sld = cShapeUtil.ActiveSlide()
            Dim shp As Shape = shps(1).Duplicate.Item(1)
            shps(2) = shp
            ' Only the outline weight and colour change, so each copy keeps the original's text
            ' and fill.
            With shp.TextFrame2.TextRange.Font.Line
                .Weight = nWeight1
                .ForeColor.RGB = nColor1
            End With
            If ckbxTriple.Checked Then
                shp = shps(1).Duplicate.Item(1)
                shps(3) = shp
                With shp.TextFrame2.TextRange.Font.Line
                    .Weight = nWeight2
                    .ForeColor.RGB = nColor2
                End With
            End If
            Dim nMax As Integer = 2
            If ckbxTriple.Checked Then nMax = 3
            ' Each copy is sent to the back in turn, so copy 3 ends up behind copy 2 and shows
            ' only where its outline is wider.
            For i As Integer = 1 To nMax
                shp = shps(i)
                ' Selecting the original replaces the selection, and msoFalse adds each copy to
                ' it, so Group acts on exactly these shapes.
                If i = 1 Then
                    shp.Select()
                Else
                    cShapeUtil.LocateShapeCenter(shps(1), shp)
                    shp.ZOrder(MsoZOrderCmd.msoSendToBack)
                    shp.Select(MsoTriState.msoFalse)
                End If
            Next
            .ShapeRange.Group()
        End With
    End Sub

    Private Sub pbxColorFront_Click(sender As Object, e As EventArgs) Handles pbxColorFront.Click
        CustomColor(pbxColorFront)
    End Sub
    Private Sub pbxColorBack_Click(sender As Object, e As EventArgs) Handles pbxColorBack.Click
        CustomColor(pbxColorBack)
    End Sub
    ''' <summary>
    ''' The dialog starts from the swatch's current colour, and cancelling leaves the swatch
    ''' unchanged.
    ''' </summary>
    Private Sub CustomColor(pbx As PictureBox)
        Dim dlgColor As New ColorDialog()
        dlgColor.Color = pbx.BackColor
        dlgColor.AllowFullOpen = True
        'フルオープン状態で開く
        dlgColor.FullOpen = True
        'Windows7の色の赤での表示を避ける
        dlgColor.SolidColorOnly = False

        If dlgColor.ShowDialog() = DialogResult.OK Then
            pbx.BackColor = dlgColor.Color
        End If
    End Sub

    Private Sub rbtnInjecterFront_Click(sender As Object, e As EventArgs) Handles rbtnInjecterFront.Click
        If cShapeUtil.isSelectedShapeOver(1, "") Then Injecter(pbxColorFront)
    End Sub
    Private Sub rbtnInjecterBack_Click(sender As Object, e As EventArgs) Handles rbtnInjecterBack.Click
        If cShapeUtil.isSelectedShapeOver(1, "") Then Injecter(pbxColorBack)
    End Sub
    Private Sub Injecter(pbx As PictureBox)
        ' Only the first selected shape is sampled; its fill colour comes back as an OLE integer,
        ' which FromOle turns into a Color.
        Dim clrCode As Integer = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Item(1).Fill.ForeColor.RGB
        pbx.BackColor = ColorTranslator.FromOle(clrCode)
    End Sub

End Class
