' Builds a faint, speckled version of a selected text box from many small random dots. The OK
' handler first checks that exactly one text box is selected, then scatters black 2x2 ovals over
' an area the size of the box near the slide centre. It selects all the dots and unions them into
' one shape through cShapeUtil.MergeShapes. If the merge option is ticked, it moves that shape
' onto the text box and intersects the two.
Option Explicit On
Option Strict On
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop

Public Class frmFaintCharacter

    Private Sub frmFaintCharacter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The progress label stays hidden until the dots start being created.
        lblMsg.Visible = False
    End Sub

    
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click


        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow().Selection

        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then
            Exit Sub
        End If

        Dim i As Integer

        If sel.Type <> PowerPoint.PpSelectionType.ppSelectionShapes OrElse _
           sel.ShapeRange.Type <> MsoShapeType.msoTextBox OrElse _
           sel.ShapeRange(1).Type <> MsoShapeType.msoTextBox Then

            'テキストボックスではない場合

            MsgBox("テキストボックスを選択して下さい。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "かすれ文字")
            Exit Sub

        Else
            If sel.ShapeRange.Count <> 1 Then
                MsgBox("テキストボックスを1つだけ選択して下さい。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "図形選択")
            End If

            ' DoEvents lets the label repaint before the long run of AddShape calls blocks the UI
            ' thread.
            lblMsg.Visible = True
            Windows.Forms.Application.DoEvents()

            Dim Prs As PowerPoint.Presentation = Globals.ThisAddIn.Application.ActivePresentation

            Dim iMax As Integer
            Dim shp As PowerPoint.Shape = sel.ShapeRange(1)
            Dim fChrW As Single = shp.Width
            Dim fChrH As Single = shp.Height

            Dim fDotW As Single
            Dim fDotH As Single

            Dim shpDot As PowerPoint.Shape
            Dim sldActive As PowerPoint.Slide = cShapeUtil.ActiveSlide
            Dim rndX As New System.Random

            Dim shps As New List(Of PowerPoint.Shape)

            'スライドの中央隅に作成(画面タッチによるCSの呼び出し対応)
            Dim fTop As Single = Prs.PageSetup.SlideHeight / 2
            ' Dots start at the slide centre, not over the text box, and are moved onto it only
            ' after the union.
            Dim fLeft As Single = Prs.PageSetup.SlideWidth / 2

            fDotW = CSng(rndX.Next(CInt(fChrW * 100)))
            fDotW = fDotW / 100

            fDotH = CSng(rndX.Next(CInt(fChrH * 100)))
            fDotH = fDotH / 100

            ' Each dot's offset is Random.Next of the box size truncated to Integer, so 0 to
            ' size-1; e.g. a 100x40 box on a 960x540 slide gives lefts 480 to 579 and tops 270 to
            ' 309.
            For iMax = 1 To CInt(nudDotNumbers.Value)

                fDotW = rndX.Next(CInt(fChrW))
                fDotH = rndX.Next(CInt(fChrH))
                shpDot = sldActive.Shapes.AddShape(MsoAutoShapeType.msoShapeOval, fLeft + fDotW, fTop + fDotH, 2, 2)

                shpDot.Fill.ForeColor.RGB = RGB(0, 0, 0)
                shpDot.Line.Visible = MsoTriState.msoFalse

                shps.Add(shpDot)
            Next


            ' Passing msoTrue replaces the current selection with the first dot, and msoFalse on
            ' the rest adds them, so the union covers only the new dots.
            shps(0).Select(MsoTriState.msoTrue)

            For i = 1 To shps.Count - 1
                shps(i).Select(MsoTriState.msoFalse)
            Next

            shpDot = cShapeUtil.MergeShapes(MergeShapesType.Union)
            ' When the union gives Nothing, the form stays open.
            If shpDot Is Nothing Then

            Else

                If ckbxMerge.Checked Then
                    '合成
                    shpDot.Left = shp.Left
                    shpDot.Top = shp.Top

                    ' msoFalse adds the text box to the selection, so the intersect covers the
                    ' union shape and the text box, with the text box as primary shape.
                    shp.Select(MsoTriState.msoFalse)

                    sel.ShapeRange.MergeShapes(MsoMergeCmd.msoMergeIntersect, shp)

                End If

                Me.Close()
            End If
        End If

    End Sub

End Class
