' Builds an outlined-text effect on a selected PowerPoint text box. Each colour button opens a
' frmColorSelecter below itself and hands it a preview picture box; OK reads the two preview
' colours and passes them to DecoText. The two picker fields are the shared state: a button opens
' a picker only while its field is Nothing, and clicking the form or calling the SetNothing
' methods clears them.
Imports Office = Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class frmDecoMoji

    ''' <summary>
    ''' Open front colour picker, or Nothing when none is tracked.
    ''' </summary>
    Dim m_frmColorFront As frmColorSelecter
    Dim m_frmColorBack As frmColorSelecter

    Private Sub frmDecoMoji_Load(sender As Object, e As EventArgs) Handles Me.Load
        m_frmColorFront = Nothing
        m_frmColorBack = Nothing
    End Sub

    Public Sub SetNothingFront()
        m_frmColorFront = Nothing
    End Sub

    Public Sub SetNothingBack()
        m_frmColorBack = Nothing
    End Sub


    ''' <summary>
    ''' Closes any open picker and clears its field so the next button click creates a new one.
    ''' </summary>
    Private Sub frmDecoMoji_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        If m_frmColorFront IsNot Nothing Then
            m_frmColorFront.Close()
            m_frmColorFront = Nothing
        End If
        If m_frmColorBack IsNot Nothing Then
            m_frmColorBack.Close()
            m_frmColorBack = Nothing
        End If
    End Sub

    Private Sub btnColorFront_Click(sender As System.Object, e As System.EventArgs) Handles btnColorFront.Click
        If m_frmColorFront Is Nothing Then
            If m_frmColorBack IsNot Nothing Then
                Call m_frmColorBack.Close()
            End If
            m_frmColorFront = New frmColorSelecter
            ' Screen coordinates of the button; the picker's top is set to the button's bottom
            ' edge.
            Dim rect As Rectangle = btnColorFront.RectangleToScreen(New Rectangle(0, 0, btnColorFront.Width, btnColorFront.Height))

            m_frmColorFront.nMeLeft = rect.Left
            m_frmColorFront.nMeTop = rect.Top + rect.Height

            ' The picker gets the preview box itself, which btnOK later reads the front colour
            ' from.
            m_frmColorFront.pbxSetColor = pbxColorFront
            Call m_frmColorFront.Show(Me)
        End If
    End Sub

    Private Sub btnColorBack_Click(sender As System.Object, e As System.EventArgs) Handles btnColorBack.Click
        If m_frmColorBack Is Nothing Then
            If m_frmColorFront IsNot Nothing Then
                Call m_frmColorFront.Close()
            End If
            m_frmColorBack = New frmColorSelecter
            Dim rect As Rectangle = btnColorBack.RectangleToScreen(New Rectangle(0, 0, btnColorBack.Width, btnColorBack.Height))

            m_frmColorBack.nMeLeft = rect.Left
            m_frmColorBack.nMeTop = rect.Top + rect.Height

            m_frmColorBack.pbxSetColor = pbxColorBack
            Call m_frmColorBack.Show(Me)
        End If
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click

        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            If Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1).Type <> Office.MsoShapeType.msoTextBox Then
                '選択されたのテキストボックスでない
                MsgBox("テキストボックスを選択して下さい。", MsgBoxStyle.Exclamation, "袋文字")
                Exit Sub
            End If

            Dim nThick1 As Long
            Dim nThick2 As Long

            ' The front colour gets the thinner 6 pt outline and the back colour 12 pt, so the
            ' back colour shows as a wider band around it.
            nThick1 = 6
            nThick2 = 12

            ' RGB packs R + G*256 + B*65536, so pure red (255,0,0) becomes 255.
            Call DecoText(nThick1, nThick2, RGB(pbxColorFront.BackColor.R, pbxColorFront.BackColor.G, pbxColorFront.BackColor.B), _
                          RGB(pbxColorBack.BackColor.R, pbxColorBack.BackColor.G, pbxColorBack.BackColor.B))


        End If

    End Sub

    ''' <summary>
    ''' Stacks the original text box over a thin front-colour copy and a thick back-colour copy,
    ''' then aligns and groups the three.
    ''' </summary>
    Private Sub DecoText(nThick1 As Long, nThick2 As Long, nColor1 As Long, nColor2 As Long)
        Dim ShapeTemp(3) As PowerPoint.Shape
        Dim pPree As PowerPoint.Presentation
        pPree = Globals.ThisAddIn.Application.ActivePresentation
        Dim oSlide As PowerPoint.Slide
        Dim oCurrentSel As PowerPoint.Selection
        oCurrentSel = Globals.ThisAddIn.Application.ActiveWindow.Selection

        '選択されたのテキストボックス、スライド
        ShapeTemp(1) = oCurrentSel.ShapeRange(1)
        oSlide = pPree.Slides(ShapeTemp(1).Parent.SlideIndex)
        '複製
        ShapeTemp(1).Duplicate()
        ' Takes the last shape on the slide as the new duplicate.
        ShapeTemp(2) = oSlide.Shapes(oSlide.Shapes.Count())
        With ShapeTemp(2)
            .TextFrame2.TextRange.Font.Line.Weight = nThick1
            .TextFrame2.TextRange.Font.Line.ForeColor.RGB = nColor1
        End With

        ShapeTemp(1).Duplicate()
        ShapeTemp(3) = oSlide.Shapes(oSlide.Shapes.Count())
        With ShapeTemp(3)
            .TextFrame2.TextRange.Font.Line.Weight = nThick2
            .TextFrame2.TextRange.Font.Line.ForeColor.RGB = nColor2
        End With

        '複製されたのを前に
        ShapeTemp(2).ZOrder(Office.MsoZOrderCmd.msoBringToFront)
        ' Leaves the order, back to front: thick copy 3, thin copy 2, original.
        ShapeTemp(1).ZOrder(Office.MsoZOrderCmd.msoBringToFront)

        'グループ
        Dim i As Long
        Dim j As Long
        Dim objShape As Object = New Object(2) {}
        ' Shapes.Range takes 1-based positions, so each ShapeTemp is found by reference and its
        ' position stored in objShape(0..2).
        For i = 1 To 3
            j = 1
            For Each oshape As PowerPoint.Shape In oSlide.Shapes
                If oshape Is ShapeTemp(i) Then
                    objShape(i - 1) = j
                    Exit For
                End If
                j = j + 1
            Next oshape
        Next i
        Dim oshaps As PowerPoint.ShapeRange
        oshaps = oSlide.Shapes.Range(objShape)
        ' msoFalse aligns the shapes to each other rather than to the slide.
        oshaps.Align(Office.MsoAlignCmd.msoAlignCenters, Office.MsoTriState.msoFalse)
        oshaps.Align(Office.MsoAlignCmd.msoAlignMiddles, Office.MsoTriState.msoFalse)
        oshaps.Group()

    End Sub

End Class
