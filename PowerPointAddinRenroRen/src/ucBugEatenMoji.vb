' Provides a PowerPoint control that applies a scattered dot pattern to the selected text box. The
' OK handler checks the selection and options, then asks cShapeUtil.BuildSandPattern for a pattern
' the size of the text box. It turns the text box into a shape with RegionAdd and combines that
' shape with the pattern at the slide origin. The result is moved back over the text box and
' intersected with it. Selection order matters: the text box must be the first selected shape and,
' when a pattern shape is used, that shape must be the second.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Microsoft.Office
Imports Microsoft.Office.Interop

Public Class ucBugEatenMoji

#Region "Load / Unload"

    ''' <summary>
    ''' Checks one option in each group so that both Select Case True blocks in the OK handler
    ''' always find a checked case.
    ''' </summary>
    Private Sub ucBugEatenMoji_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        rbtnSrcCircle.Checked = True
        rbtnLengthFixed.Checked = True

    End Sub
#End Region
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim pLength As Single

        If cShapeUtil.isSelectedShapeOver(1, "") = False Then Return

        With Globals.ThisAddIn.Application.ActiveWindow.Selection

            If .ShapeRange(1).Type <> Core.MsoShapeType.msoTextBox Then
                MsgBox("テキストボックスを選択して下さい。", MsgBoxStyle.Exclamation, "虫食い文字")
                Return
            End If

            Dim returnValue As evnobex.evnobexReturns = Nothing

            .Copy()

            Dim sTextbox As PowerPoint.Shape = .ShapeRange(1)
            Dim tWidth As Single = sTextbox.Width
            Dim tHeight As Single = sTextbox.Height

            Dim pSize As Drawing.SizeF
            Dim isRandom As Boolean = False
            Dim pSrcShape As PowerPoint.Shape = Nothing

            Select Case True
                Case rbtnSrcCircle.Checked
                    ' In circle mode only the text box may be selected, and BuildSandPattern
                    ' receives Nothing as its source shape.
                    If cShapeUtil.isSelectedShapeOnly(1, "") = False Then Return
                    pSrcShape = Nothing

                Case rbtnSrcShape.Checked
                    ' In shape mode exactly two shapes are required, and the line and group checks
                    ' cover both of them, the text box included.
                    If cShapeUtil.isSelectedShapeOnly(2, "") = False Then Return

                    If cShapeUtil.haveLine(.ShapeRange) = True Then
                        MsgBox("パターン図形に線は使えません。", MsgBoxStyle.Exclamation, "虫食い文字")
                        Return
                    End If

                    If cShapeUtil.haveGroup(.ShapeRange) = True Then
                        MsgBox("選択図形にグループがあります。", MsgBoxStyle.Exclamation, "虫食い文字")
                        Return
                    End If

                    pSrcShape = .ShapeRange(2)
            End Select

            Select Case True
                Case rbtnLengthFixed.Checked
                    isRandom = False
                    pLength = nudLengthFixed.Value

                Case rbtnLengthRandom.Checked
                    ' Equal bounds are rejected, for example 5 and 5. In random mode pLength
                    ' carries the minimum, while the maximum is passed separately; it is passed in
                    ' fixed mode too, with isRandom False.
                    If nudLengthRandomMin.Value >= nudLengthRandomMax.Value Then
                        MsgBox("図形幅の最小値は最大値より小さくなくてはいけません。", MsgBoxStyle.Exclamation, "虫食い文字")
                        Return
                    End If
                    isRandom = True
                    pLength = nudLengthRandomMin.Value

            End Select

            pSize = New Drawing.SizeF(sTextbox.Width, sTextbox.Height)
            returnValue = cShapeUtil.BuildSandPattern(False, pSize, nudDotNumbers.Value, pLength, isRandom, Nothing, nudLengthRandomMax.Value, pSrcShape)
            If returnValue.Code <> 0 Then
                MsgBox(returnValue.ErrorMessage, MsgBoxStyle.Critical, "虫食い文字")
                Return
            End If

            ' Only the first shape in the returned list is used as the pattern.
            Dim pGroupShape As PowerPoint.Shape = CType(returnValue.Value, List(Of PowerPoint.Shape))(0)
            Dim mainShape As PowerPoint.Shape = cShapeUtil.RegionAdd(sTextbox)

            ' Both pieces are merged at the top-left of the slide, and the merged result is moved
            ' back over the text box afterwards.
            mainShape.Left = 0
            mainShape.Top = 0

            ' The first Select replaces the current selection and the second adds to it, so the
            ' merge acts on exactly these two shapes.
            pGroupShape.Select(Core.MsoTriState.msoTrue)
            mainShape.Select(Core.MsoTriState.msoFalse)

            Dim pShape As PowerPoint.Shape = cShapeUtil.MergeShapes(MergeShapesType.Combine)
            pShape.Left = sTextbox.Left
            pShape.Top = sTextbox.Top

            sTextbox.Copy()

            ' The original text box is still in place, so Intersect works on it and on the
            ' combined shape that now lies over it.
            sTextbox.Select(Core.MsoTriState.msoTrue)
            pShape.Select(Core.MsoTriState.msoFalse)

            cShapeUtil.MergeShapes(MergeShapesType.Intersect)

        End With
    End Sub

End Class
