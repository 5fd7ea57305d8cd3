' Finds shapes whose fill or line color matches a reference shape and selects them, or deletes the
' current selection. The first shape of the saved selection is the reference. In selected-area
' mode only the rest of the selection is compared; otherwise every shape on the active slide is.
' Radio buttons choose between fill and line comparison, and a checkbox adds a fill transparency
' match. Matches collect in a list that starts with the reference, and that list then replaces the
' PowerPoint selection.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

Public Class ucColorFind


    Private m_frmColor As frmColorSelecter

    ''' <summary>
    ''' Sets the defaults to compare within the selection, on fill, with transparency. These values
    ''' decide which branches btnSearch_Click takes until the user changes them.
    ''' </summary>
    Private Sub ucColorReplace_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'ui
        Me.rbtnSelectedArea.Checked = True
        Me.rbtnSurface.Checked = True

        Me.ckbxCompareTransparency.Checked = True

        m_frmColor = New frmColorSelecter
    End Sub


    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        Dim i As Integer
        Dim i_max As Integer
        Dim sld As PowerPoint.Slide
        Dim shp As PowerPoint.Shape
        Dim selectShape As PowerPoint.Shape
        Dim targetShapes As New List(Of PowerPoint.Shape)


        ' Leaves when the selection check fails, so that shps(0) below has a shape to read.
        If Not cShapeUtil.isSelectedShapeOver(1, "") Then
            Exit Sub
        End If

        Dim window As PowerPoint._Application = Globals.ThisAddIn.Application
        Dim selection As PowerPoint.Selection = window.ActiveWindow.Selection

        sld = cShapeUtil.ActiveSlide


        Dim shps As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        ' The first saved shape is the reference. It is added up front so the selection step at
        ' the end has an entry at index 0.
        selectShape = shps(0)
        targetShapes.Add(selectShape)
        'すべてのスライド図形に対し
        If Me.rbtnSelectedArea.Checked Then
            For i = 1 To shps.Count - 1
                shp = shps(i)

                ' In fill mode, a reference with Transparency 1 (fully clear) matches only fully
                ' clear shapes, whatever their color. Otherwise the fill RGB must be equal, and
                ' with the checkbox on, the transparency must be equal too. For example, a red
                ' reference at 0.5 matches a red shape at 0 only when the checkbox is off.
                If Me.rbtnSurface.Checked Then
                    '面を選択している場合
                    If selectShape.Fill.Transparency = 1 Then
                        '透過だったら
                        '対象が透過ならカウントする
                        If shp.Fill.Transparency = 1 Then
                            targetShapes.Add(shp)
                        End If
                    Else
                        If selectShape.Fill.ForeColor.RGB = shp.Fill.ForeColor.RGB Then
                            If Me.ckbxCompareTransparency.Checked = True Then
                                If shp.Fill.Transparency = selectShape.Fill.Transparency Then
                                    targetShapes.Add(shp)
                                    '面の比較だけ.対象が透過なら抜ける
                                    Continue For
                                End If
                            Else
                                targetShapes.Add(shp)
                            End If
                        Else
                            'スルー
                        End If
                    End If
                Else
                    'ラインを選択している場合
                    If selectShape.Line.Visible = False Then
                        '透過だったら
                        '対象が透過ならカウントする
                        If shp.Line.Visible = False Then
                            targetShapes.Add(shp)
                        End If
                    Else
                        ' In line mode, a reference with a hidden line matches only shapes whose
                        ' line is also hidden. A visible line matches on line RGB alone, with no
                        ' transparency check.
                        If selectShape.Line.ForeColor.RGB = shp.Line.ForeColor.RGB Then
                            targetShapes.Add(shp)
                        Else
                            'スルー
                        End If

                    End If
                End If

            Next
        Else
            ' Slide-wide mode runs a second selection check before scanning; if it fails, nothing
            ' is searched or selected.
            If cShapeUtil.isSelectedShapeOnly(1, "") = False Then
                Exit Sub
            End If

            i_max = sld.Shapes.Count

            'すべてのスライド図形に対し
            For i = 1 To i_max
                ' Slide shapes are indexed from 1, and the scan covers every shape on the slide,
                ' the reference included.
                shp = sld.Shapes(i)

                If Me.rbtnSurface.Checked Then
                    '面を選択している場合
                    If selectShape.Fill.Transparency = 1 Then
                        '透過だったら
                        '対象が透過ならカウントする
                        If shp.Fill.Transparency = 1 Then
                            targetShapes.Add(shp)
                        End If
                    Else
                        If selectShape.Fill.ForeColor.RGB = shp.Fill.ForeColor.RGB Then
                            If Me.ckbxCompareTransparency.Checked = True Then
                                If shp.Fill.Transparency = selectShape.Fill.Transparency Then
                                    targetShapes.Add(shp)
                                    '面の比較だけ.対象が透過なら抜ける
                                    Continue For
                                End If
                            Else
                                targetShapes.Add(shp)
                            End If
                        Else
                            'スルー
                        End If
                    End If
                Else
                    'ラインを選択している場合
                    If selectShape.Line.Visible = False Then
                        '透過だったら
                        '対象が透過ならカウントする
                        If shp.Line.Visible = False Then
                            targetShapes.Add(shp)
                        End If
                    Else
                        If selectShape.Line.ForeColor.RGB = shp.Line.ForeColor.RGB Then
                            targetShapes.Add(shp)
                        Else
                            'スルー
                        End If

                    End If
                End If

            Next
        End If

        ' msoTrue replaces the current selection with the first entry, and msoFalse adds each
        ' later entry to it, so the final selection is exactly the collected list.
        targetShapes(0).Select(MsoTriState.msoTrue)
        For i = 1 To targetShapes.Count - 1
            targetShapes(i).Select(MsoTriState.msoFalse)
        Next
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If cShapeUtil.isSelectedShapeOver(1, "") = False Then
            Exit Sub

        End If

        Dim sCnt As Integer

        Dim shps As List(Of PowerPoint.Shape) = cShapeUtil.SaveSelection
        sCnt = shps.Count
        ' Walks the saved list from its last shape to its first, deleting each one, rather than
        ' reading the live selection while it changes.
        For i = sCnt - 1 To 0 Step -1
            shps.Item(i).Delete()
        Next
    End Sub
End Class
