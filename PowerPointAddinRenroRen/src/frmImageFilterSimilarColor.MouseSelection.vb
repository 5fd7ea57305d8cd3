' Handles the mouse and keyboard side of the similar-color filter form: named settings profiles
' kept in an XML profile store, and color picking by dragging a rectangle over the source or
' two-color image. A drag starts in MouseDown, which creates a hidden overlay PictureBox.
' MouseMove redraws the overlay as a red-framed copy of the covered pixels. MouseUp turns the
' rectangle into a list of distinct colors and then either restarts layer building on the
' background worker bgwk00 or opens the color change dialog. The layer grid's current row selects
' the cLayer whose bitmap is shown. One level of Ctrl+Z undo is kept in form fields, which are
' cleared when another row becomes current.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Public Class frmImageFilterSimilarColor
    Inherits Form

    ' プロファイル追加
    Private Sub pbxProfileAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxProfileAdd.Click

        ' A name of only spaces is rejected, but when the name is accepted it is stored untrimmed,
        ' exactly as typed.
        If cbxProfile.Text.Trim.Length = 0 Then
            MsgBox("プロファイル名を入力してください。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル追加")
            Exit Sub
        End If
        Dim xmlProfile As Xml.XmlElement
        ' XPathLiteral quotes the name so that a name containing ' or " still builds a valid
        ' predicate. The match is exact and case-sensitive, so "A" and "a" count as different
        ' profiles.
        xmlProfile = p_EvnobexXmlProfile.ElementRoot.SelectSingleNode("PROFILE[@name=" & XPathLiteral(cbxProfile.Text) & "]")
        If Not xmlProfile Is Nothing Then
            MsgBox("同じプロファイル名があります。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル追加")
            Exit Sub
        End If
        ' The attributes below are added right after CreateElement and no element is passed to
        ' them. They use the same attribute names that the update handler writes, so both handlers
        ' produce the same profile layout.
        p_EvnobexXmlProfile.CreateElement(p_EvnobexXmlProfile.ElementRoot, "PROFILE")
        p_EvnobexXmlProfile.AddAttribute("name", cbxProfile.Text)
        p_EvnobexXmlProfile.AddAttribute("pen", cbxCutOutPattern.SelectedIndex)
        p_EvnobexXmlProfile.AddAttribute("penSize", nudPenSize.Value)
        ' The checkbox state is stored as the text "True" or "False" rather than as a number.
        p_EvnobexXmlProfile.AddAttribute("penColorSame", IIf(ckbxPenSameColor.Checked, "True", "False"))
        p_EvnobexXmlProfile.AddAttribute("colorNumber", nudColorUseNumber.Value)
        p_EvnobexXmlProfile.AddAttribute("gray", nudThresholdBlack.Value)
        p_EvnobexXmlProfile.AddAttribute("thinning", nudThresholdArea.Value)
        p_EvnobexXmlProfile.Save()
        ' If the save fails, the combo box is not rebuilt, so it still shows the list from before
        ' this add.
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "プロファイルファイル保存")
            Exit Sub
        End If
        RebuildCbxProfile()
        ' After the rebuild, the last entry of the list is selected, and that selection loads the
        ' values back into the controls through SelectedIndexChanged.
        cbxProfile.SelectedIndex = cbxProfile.Items.Count - 1
    End Sub

    ' プロファイル更新
    Private Sub pbxProfileUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxProfileUpdate.Click

        ' The first three combo entries (indexes 0, 1 and 2) are never written or removed,
        ' whatever their names are.
        If cbxProfile.SelectedIndex >= 0 AndAlso cbxProfile.SelectedIndex <= 2 Then
            MsgBox(cbxProfile.Text & "は更新できません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル更新")
            Exit Sub
        End If
        Dim xmlProfile As Xml.XmlElement
        ' The profile is found by the text now in the combo box. If the user typed a name that
        ' isn't stored, the update stops here.
        xmlProfile = p_EvnobexXmlProfile.ElementRoot.SelectSingleNode("PROFILE[@name=" & XPathLiteral(cbxProfile.Text) & "]")
        If xmlProfile Is Nothing Then
            MsgBox("プロファイルがありません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル削除")
            Exit Sub
        End If
        ' The name is rewritten with the same text it was found by, so it stays unchanged.
        xmlProfile.SetAttribute("name", cbxProfile.Text)
        xmlProfile.SetAttribute("pen", cbxCutOutPattern.SelectedIndex)
        xmlProfile.SetAttribute("penSize", nudPenSize.Value)
        xmlProfile.SetAttribute("penColorSame", IIf(ckbxPenSameColor.Checked, "True", "False"))
        xmlProfile.SetAttribute("colorNumber", nudColorUseNumber.Value)
        xmlProfile.SetAttribute("gray", nudThresholdBlack.Value)
        xmlProfile.SetAttribute("thinning", nudThresholdArea.Value)
        p_EvnobexXmlProfile.Save()
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "プロファイルファイル保存")
            Exit Sub
        End If
        RebuildCbxProfile()
        ' The rebuild can change positions in the list, so the entry is selected again by its
        ' exact name instead of by its old index.
        cbxProfile.SelectedIndex = cbxProfile.FindStringExact(xmlProfile.GetAttribute("name"))
    End Sub

    ' プロファイル削除
    Private Sub pbxProfileRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxProfileRemove.Click

        ' The same protection of indexes 0 to 2 as in update.
        If cbxProfile.SelectedIndex >= 0 AndAlso cbxProfile.SelectedIndex <= 2 Then
            MsgBox(cbxProfile.Text & "は削除できません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル更新")
            Exit Sub
        End If
        Dim xmlProfile As Xml.XmlElement
        xmlProfile = p_EvnobexXmlProfile.ElementRoot.SelectSingleNode("PROFILE[@name=" & XPathLiteral(cbxProfile.Text) & "]")
        If xmlProfile Is Nothing Then
            MsgBox("プロファイルがありません。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "プロファイル削除")
            Exit Sub
        End If
        ' The node is removed from the in-memory document before saving. If the save fails, the
        ' node is still gone from memory.
        xmlProfile.ParentNode.RemoveChild(xmlProfile)
        p_EvnobexXmlProfile.Save()
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "プロファイルファイル保存")
            Exit Sub
        End If
        RebuildCbxProfile()
    End Sub

    ' プロファイル変更
    Private Sub cbxProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbxProfile.SelectedIndexChanged

        ' Each combo item is an evnobexComboItem whose Value holds a cCbxItemProfile. Its fields
        ' are copied into the controls one by one. Setting a NumericUpDown to a value outside its
        ' Minimum and Maximum throws ArgumentOutOfRangeException.
        Dim vlsprofile As cCbxItemProfile = CType(CType(cbxProfile.SelectedItem, evnobex.evnobexComboItem).Value, cCbxItemProfile)
        cbxCutOutPattern.SelectedIndex = vlsprofile.nPen
        nudPenSize.Value = vlsprofile.nPenSize
        ckbxPenSameColor.Checked = vlsprofile.bPenColorSame
        nudColorUseNumber.Value = vlsprofile.nColorNumber
        nudThresholdBlack.Value = vlsprofile.nGray
        nudThresholdArea.Value = vlsprofile.nThinning
    End Sub

    ' 初期設定
    Private Sub frmImageFilterSimilarColor_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        ' The post-processing sliders are reset each time the form is shown, and each text box
        ' mirrors its slider's value.
        m_bUseContour = False
        trbBrightnessAfter.Value = 0
        txbBrightnessAfter.Text = trbBrightnessAfter.Value
        trbContrastAfter.Value = 0
        txbContrastAfer.Text = trbContrastAfter.Value
        ' The gamma text is the slider value divided by 10, so 6 shows as 0.6.
        trbGammerAfter.Value = 6
        txbGammerAfter.Text = trbGammerAfter.Value / 10.0#
        trbContourAfter.Value = 0
        txbContourAfter.Text = trbContourAfter.Value
        trbContourBinaryThresholdAfter.Value = 220
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
        trbContourTransparencyAfter.Value = 40
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value
        trbContourReduceColorAfter.Value = 48
        txbContourReduceColor.Text = trbContourReduceColorAfter.Value

        nudAnimaShadowArea.Value = 60
        nudAnimaShadowBrightness.Value = 128

        rbtnMountImageAlt.Checked = True
        rbtnContourSourceAlt.Checked = True

        tbpLayer.Focus()
    End Sub

    ''' <summary>
    ''' The pattern combo's items are Bitmaps. Only the top-left 20x20 pixels of each one are drawn,
    ''' inset 2 pixels inside the item bounds.
    ''' </summary>
    Private Sub cbxCutOutPattern_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cbxCutOutPattern.DrawItem

        e.DrawBackground()
        If e.Index > -1 Then
            Dim bmp As Bitmap = CType(cbxCutOutPattern.Items(e.Index), Bitmap)
            e.Graphics.DrawImage(bmp, New Rectangle(e.Bounds.X + 2, e.Bounds.Y + 2, 20, 20), New Rectangle(0, 0, 20, 20), GraphicsUnit.Pixel)
        Else
            ' Index -1 is the empty edit area, which is painted plain white.
            e.Graphics.FillRectangle(Brushes.White, e.Bounds)
        End If
        e.DrawFocusRectangle()
    End Sub

    ' マウスでイメージをカバーしてる範囲を設定
    Private Sub pbxSource_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbxBinary.MouseDown, pbxSource.MouseDown

        Dim pbx As PictureBox = CType(sender, PictureBox)
        ' While no layers exist, drags on the two-color image are ignored. Drags on the source
        ' image are always accepted.
        If dgvLayer.Rows.Count = 0 Then
            If pbx Is pbxBinary Then Exit Sub
        End If

        ' The flag is cleared first, so a right or middle press leaves MouseMove and MouseUp doing
        ' nothing.
        m_bMouseLeft = False

        If e.Button <> Windows.Forms.MouseButtons.Left Then Exit Sub

        m_bMouseLeft = True
        m_ptMouseStart = New Point(e.X, e.Y)

        ' 色範囲選択ポイントPictureBoxを配置
        m_pbxSelectedArea = New PictureBox
        ' The overlay is a child of the PictureBox that was pressed, so it shares that box's
        ' coordinates. It stays hidden until the first MouseMove gives it a size and image.
        m_pbxSelectedArea.Visible = False
        pbx.Controls.Add(m_pbxSelectedArea)
        m_pbxSelectedArea.BringToFront()
    End Sub

    Private Sub pbxSource_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbxBinary.MouseMove, pbxSource.MouseMove

        Dim pbx As PictureBox = CType(sender, PictureBox)
        If dgvLayer.Rows.Count = 0 Then
            If pbx Is pbxBinary Then Exit Sub
        End If

        ' m_bMouseLeft is set only by a left press in MouseDown. This is also what makes
        ' m_pbxSelectedArea exist before the code below uses it.
        If Not m_bMouseLeft Then Exit Sub
        Dim ptMouseEnd As Point = New Point(e.X, e.Y)
        Dim rectSelectedArea As Rectangle = ColorSelectedArea(ptMouseEnd)
        ' A new bitmap of the rectangle's size is built on every move. It is first filled red, so
        ' after the inset copy a 1-pixel red frame remains around it.
        Dim bmp As Bitmap = New Bitmap(rectSelectedArea.Width, rectSelectedArea.Height)
        ' Mouse coordinates are used directly as image pixel coordinates. Example: a drag from
        ' (10,10) to (19,14) gives a 10x5 rectangle, and the 8x3 interior starting at (11,11) is
        ' copied.
        Dim rectInside As Rectangle = New Rectangle(rectSelectedArea.X + 1, rectSelectedArea.Y + 1, rectSelectedArea.Width - 2, rectSelectedArea.Height - 2)
        With Graphics.FromImage(bmp)
            .FillRectangle(Brushes.Red, New Rectangle(0, 0, bmp.Width, bmp.Height))
            .DrawImage(pbx.Image, New Rectangle(1, 1, rectSelectedArea.Width - 2, rectSelectedArea.Height - 2), rectInside, GraphicsUnit.Pixel)
            .Dispose()
        End With
        ' マーカー枠
        m_pbxSelectedArea.Left = rectSelectedArea.Left
        m_pbxSelectedArea.Top = rectSelectedArea.Top
        m_pbxSelectedArea.Width = rectSelectedArea.Width
        m_pbxSelectedArea.Height = rectSelectedArea.Height
        ' The previous frame's bitmap is disposed before it is replaced, so moving the mouse does
        ' not pile up bitmaps.
        If m_pbxSelectedArea.Image IsNot Nothing Then m_pbxSelectedArea.Image.Dispose()
        m_pbxSelectedArea.Image = bmp
        m_pbxSelectedArea.Visible = True
    End Sub

    Private Sub pbxSource_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles pbxBinary.MouseUp, pbxSource.MouseUp

        Dim pbx As PictureBox = CType(sender, PictureBox)
        If dgvLayer.Rows.Count = 0 Then
            If pbx Is pbxBinary Then Exit Sub
        End If

        If Not m_bMouseLeft Then Exit Sub
        ' The drag ends here, so later MouseMove events no longer redraw the overlay.
        m_bMouseLeft = False

        ' 選択した範囲から色のリストを作る
        Dim ptMouseEnd As Point = New Point(e.X, e.Y)
        Dim rectSelectedArea As Rectangle = ColorSelectedArea(ptMouseEnd)
        ' The rectangle is clipped to the image for color collection. Example: on a 100-pixel-wide
        ' image, X=90 with width 20 gives nXs=90 and nXe=min(99,109)=99.
        Dim nXs As Integer = Math.Max(0, rectSelectedArea.X)
        Dim nYs As Integer = Math.Max(0, rectSelectedArea.Y)
        Dim nXe As Integer = Math.Min(pbx.Image.Width - 1, rectSelectedArea.X + rectSelectedArea.Width - 1)
        Dim nYe As Integer = Math.Min(pbx.Image.Height - 1, rectSelectedArea.Y + rectSelectedArea.Height - 1)

        Select Case True
            Case pbx Is pbxSource

                ' A source-image drag starts over: the distinct colors in the area become the full
                ' color list, and the layers are rebuilt from scratch.
                pbx.Controls.Remove(m_pbxSelectedArea)
                m_pbxSelectedArea.Dispose()

                ' 選択した色による範囲から色を探す
                Dim lstColors As List(Of Color) = CreateColorList(CType(pbxSource.Image, Bitmap), nXs, nYs, nXe, nYe)
                ' 色の順序をリセット
                cbxSortOrder.SelectedIndex = 0
                LockControls(False)
                ' レイヤーインデックスクリア
                m_nLayerIndex = 0
                ' 全色配列クリア　選択色リストを作る
                m_lstClAll = lstColors
                ' The color-use count follows the number of colors picked, not the NumericUpDown
                ' value.
                m_nColorUseNumber = lstColors.Count
                ' レイヤークリア
                m_lstLayer = New List(Of cLayer)
                ' The background worker receives the colors, pattern index and pen size. The last
                ' flag is False here and True in the two-color layering path, and it is the only
                ' argument that differs between the two calls.
                Dim bgwkParam As cBgwkParam = New cBgwkParam(lstColors, cbxCutOutPattern.SelectedIndex, nudPenSize.Value, True, False)
                bgwk00.RunWorkerAsync(bgwkParam)
            Case pbx Is pbxBinary

                '２色化でレイヤリング時の処理
                Select Case True
                    ' In the layer tab, the dragged area on the two-color image lists colors that
                    ' are to be turned off in the current layer.
                    Case tbcOperation.SelectedTab Is tbpLayer
                        pbx.Controls.Remove(m_pbxSelectedArea)
                        m_pbxSelectedArea.Dispose()

                        ' 選択した色による範囲から色を探す
                        Dim lstColorsWithout As List(Of Color) = CreateColorList(CType(pbxBinary.Image, Bitmap), nXs, nYs, nXe, nYe)
                        Dim layer As cLayer = CType(dgvLayer.CurrentRow.Tag, cLayer)
                        ' The row index, a copy of every enable flag and a copy of the layer
                        ' bitmap are saved before any change. Ctrl+Z restores them, and moving to
                        ' another row drops them.
                        m_nRowUndo = dgvLayer.CurrentCell.RowIndex
                        ' 逆戻し用コンポーネント可視判断を記憶
                        m_lstUndoComponentEnable = New List(Of Boolean)
                        For nIndex As Integer = 0 To layer.lstEnable.Count - 1
                            m_lstUndoComponentEnable.Add(layer.lstEnable(nIndex))
                        Next
                        m_bmpUndo = New Bitmap(layer.bmp)

                        ' For each picked color, only the first entry of layer.lstColors with the
                        ' same R, G and B is disabled, because the inner loop exits on the first
                        ' match. Alpha is ignored.
                        For nIndexWithout As Integer = 0 To lstColorsWithout.Count - 1
                            For nIndex As Integer = 0 To layer.lstColors.Count - 1
                                If lstColorsWithout(nIndexWithout).R = layer.lstColors.Item(nIndex).R AndAlso _
                                        lstColorsWithout(nIndexWithout).G = layer.lstColors.Item(nIndex).G AndAlso _
                                        lstColorsWithout(nIndexWithout).B = layer.lstColors.Item((nIndex)).B Then
                                    layer.lstEnable(nIndex) = False
                                    Exit For
                                End If
                            Next

                        Next
                        ' The colors still enabled, kept in layer order, become the new full color
                        ' list for the rebuild.
                        Dim lstColors As List(Of Color) = New List(Of Color)
                        For nIndex As Integer = 0 To layer.lstEnable.Count - 1
                            If layer.lstEnable(nIndex) Then
                                lstColors.Add(layer.lstColors(nIndex))
                            End If
                        Next
                        ' 色の順序をリセット
                        cbxSortOrder.SelectedIndex = 0
                        LockControls(False)
                        ' レイヤーインデックスクリア
                        m_nLayerIndex = 0
                        ' 全色配列クリア　選択色リストを作る
                        m_lstClAll = lstColors
                        m_nColorUseNumber = lstColors.Count
                        ' レイヤークリア
                        m_lstLayer = New List(Of cLayer)
                        Dim bgwkParam As cBgwkParam = New cBgwkParam(lstColors, cbxCutOutPattern.SelectedIndex, nudPenSize.Value, True, True)
                        bgwk00.RunWorkerAsync(bgwkParam)
                    Case tbcOperation.SelectedTab Is tbpColorComponent
                        ' In the color-component tab, every non-white color of the current layer
                        ' is given to the change dialog as both the selected list and the full
                        ' list.
                        Dim layer As cLayer = CType(dgvLayer.CurrentRow.Tag, cLayer)

                        Dim lstColors As List(Of Color) = New List(Of Color)
                        For nIndex As Integer = 0 To layer.lstColors.Count - 1
                            If Not evnobex.evnobexBitmap.RGBCompaire(Color.White, layer.lstColors.Item(nIndex)) Then
                                lstColors.Add(layer.lstColors.Item(nIndex))
                            End If
                        Next

                        Dim c As frmImageFilterSimilarColorChange = New frmImageFilterSimilarColorChange()
                        c.imgBinary = m_imgBinaryBackup
                        ' The unclipped drag rectangle is passed, not the clipped bounds used for
                        ' color lists.
                        c.rectSelect = rectSelectedArea
                        c.lstColorsSelect = lstColors
                        c.lstColorsAll = lstColors
                        Dim pt As Point = pnlSource.PointToScreen(New Point(0, 0))
                        ' The dialog's right edge is lined up with the right edge of pnlSource,
                        ' and its top with the top of the panel on screen.
                        c.nShowLeft = pt.X + pnlSource.Width - c.Width
                        c.nShowTop = pt.Y
                        ' On Cancel, only the overlay and the dialog are disposed, and the image
                        ' and layers stay as they were.
                        If c.ShowDialog(Me) = DialogResult.Cancel Then
                            pbx.Controls.Remove(m_pbxSelectedArea)
                            m_pbxSelectedArea.Dispose()
                            c.Dispose()

                            Exit Sub
                        End If

                        pbx.Controls.Remove(m_pbxSelectedArea)
                        m_pbxSelectedArea.Dispose()

                        ' 作り直した２色化を記憶・表示
                        m_imgBinary = New Bitmap(c.bmpNew)
                        ' Three separate copies of the dialog's bitmap are made: the working
                        ' image, the one handed to p_bmpAlt, and the backup. So disposing one does
                        ' not affect the others.
                        p_bmpAlt.ResetBmps(New Bitmap(c.bmpNew))
                        ' The old backup is disposed only after the field points to the new copy.
                        Dim bmpBackupOld As Bitmap = m_imgBinaryBackup
                        m_imgBinaryBackup = New Bitmap(c.bmpNew)
                        If Not bmpBackupOld Is Nothing Then bmpBackupOld.Dispose()
                        Dim bmpConvertDisp As Bitmap = CreateDisplayBitmap(m_imgBinary)
                        pbxBinary.Image.Dispose()
                        pbxBinary.Image = bmpConvertDisp

                        c.Dispose()
                End Select
        End Select
    End Sub

    ' Ctrl+Zが押された時、逆戻し実行
    Private Sub frmImageFilterSimilarColor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown

        ' Only Ctrl+Z is handled, and only when undo state was saved by a two-color layer drag.
        If e.KeyCode <> Keys.Z OrElse Not e.Control Then Exit Sub
        If m_lstUndoComponentEnable Is Nothing Then Exit Sub
        Dim layer As cLayer = CType(dgvLayer.CurrentRow.Tag, cLayer)
        ' The saved list object itself becomes the layer's list. The field is set to Nothing at
        ' the end, so nothing else keeps a reference to it.
        layer.lstEnable = m_lstUndoComponentEnable
        If Not layer.bmp Is Nothing Then layer.bmp.Dispose()
        layer.bmp = m_bmpUndo
        ' m_imgBinary shares the layer's bitmap object, while the backup is an independent copy.
        m_imgBinary = layer.bmp
        If Not m_imgBinaryBackup Is Nothing Then m_imgBinaryBackup.Dispose()
        m_imgBinaryBackup = New Bitmap(m_imgBinary)
        Dim bmpConvertDisp As Bitmap = CreateDisplayBitmap(dgvLayer.CurrentRow.Index)
        If pbxBinary.Image IsNot Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpConvertDisp

        ' Clearing both fields makes undo a single step: a second Ctrl+Z exits at the Nothing
        ' check.
        m_bmpUndo = Nothing
        m_lstUndoComponentEnable = Nothing
    End Sub

    ' レイヤーの使用色リスト作成
    Private Function CreateEnableColorList(ByVal Layer As cLayer) As List(Of Color)

        ' lstEnable and lstColors are parallel lists, so index n of one describes index n of the
        ' other. The result keeps layer order.
        Dim lstClRes As List(Of Color) = New List(Of Color)
        For nIndex As Integer = 0 To Layer.lstEnable.Count - 1
            If Layer.lstEnable(nIndex) Then
                lstClRes.Add(Layer.lstColors(nIndex))
            End If
        Next
        Return lstClRes
    End Function

    ' サムネールに色合成
    Private Function MakeCombinedThumbnail() As Bitmap

        ' At least two layer rows are needed, otherwise Nothing is returned.
        If dgvLayer.Rows.Count <= 1 Then Return Nothing

        ' Row 1's layer sets the thumbnail size. That temporary thumbnail is disposed once its
        ' size has been used.
        Dim bmp As Bitmap = CType(dgvLayer.Rows(1).Tag, cLayer).bmp
        bmp = MakeThumbnail(bmp)
        Dim bmpMain As Bitmap = New Bitmap(bmp.Width, bmp.Height)
        bmp.Dispose()
        DrawCheckPattern(bmpMain)
        Dim g As Graphics = Graphics.FromImage(bmpMain)
        ' Layers are drawn in row order with white made transparent, so later rows cover earlier
        ' ones where they are not white.
        For nIndex As Integer = 0 To dgvLayer.Rows.Count - 1
            bmp = CType(dgvLayer.Rows(nIndex).Tag, cLayer).bmp
            bmp = MakeThumbnail(bmp)
            bmp.MakeTransparent(Color.White)
            g.DrawImage(bmp, 0, 0)
            bmp.Dispose()
        Next
        g.Dispose()
        ' The image held in row 0's first cell is disposed here. The composite that is returned is
        ' a separate bitmap.
        bmp = dgvLayer.Rows(0).Cells(0).Value
        If Not bmp Is Nothing Then bmp.Dispose()
        Return bmpMain
    End Function

    ''' <summary>
    ''' Returns each distinct RGB color in the given inclusive pixel range, in the order first met
    ''' scanning row by row. Alpha is not compared. The caller's bitmap is not disposed; only the
    ''' copy made by GifImage is.
    ''' </summary>
    Private Function CreateColorList(ByVal bmpSrc As Bitmap, ByVal nXs As Integer, ByVal nYs As Integer, ByVal nXe As Integer, ByVal nYe As Integer) As List(Of Color)

        Dim bmp As Bitmap = evnobex.evnobexBitmap.GifImage(bmpSrc)
        Dim bp As evnobex.BitmapPlus = New evnobex.BitmapPlus(bmp)
        bp.BeginAccess()
        Dim clWk As Color
        Dim lstColor As List(Of Color) = New List(Of Color)
        Dim bFind As Boolean
        For nY As Integer = nYs To nYe
            For nIndexX As Integer = nXs To nXe
                '  GIF対応
                clWk = bp.GetPixel(nIndexX, nY)
                bFind = False
                ' A linear search of the colors found so far, so the cost grows with pixels times
                ' distinct colors.
                For nIndexColor As Integer = 0 To lstColor.Count - 1
                    If clWk.R = lstColor(nIndexColor).R AndAlso _
                        clWk.G = lstColor(nIndexColor).G AndAlso _
                        clWk.B = lstColor(nIndexColor).B Then
                        bFind = True
                        Exit For
                    End If
                Next
                If Not bFind Then
                    lstColor.Add(clWk)
                End If
            Next
        Next
        bp.EndAccess()
        bmp.Dispose()
        Return lstColor
    End Function

    ''' <summary>
    ''' Reads the caller's bitmap directly and compares colors with RGBCompaire instead of field by
    ''' field.
    ''' </summary>
    Private Function CreateColorList24(ByVal bmpSrc As Bitmap, ByVal nXs As Integer, ByVal nYs As Integer, ByVal nXe As Integer, ByVal nYe As Integer) As List(Of Color)

        Dim bp As evnobex.BitmapPlus = New evnobex.BitmapPlus(bmpSrc)
        bp.BeginAccess()
        Dim clWk As Color
        Dim lstColor As List(Of Color) = New List(Of Color)
        Dim bFind As Boolean
        For nY As Integer = nYs To nYe
            For nIndexX As Integer = nXs To nXe
                clWk = bp.GetPixel(nIndexX, nY)
                bFind = False
                For nIndexColor As Integer = 0 To lstColor.Count - 1
                    If evnobex.evnobexBitmap.RGBCompaire(clWk, lstColor(nIndexColor)) Then
                        bFind = True
                        Exit For
                    End If
                Next
                If Not bFind Then
                    lstColor.Add(clWk)
                End If
            Next
        Next
        bp.EndAccess()
        Return lstColor
    End Function

    ' マウスで範囲選択をした時に領域算出
    Private Function ColorSelectedArea(ByVal ptMouseEnd As Point) As Rectangle

        ' The two corners are ordered so a drag in any direction gives a positive size.
        Dim nXs, nXe, nYs, nYe As Integer
        Dim ptStart As Point = m_ptMouseStart
        nXs = ptStart.X
        nXe = ptMouseEnd.X
        If ptStart.X > ptMouseEnd.X Then
            nXs = ptMouseEnd.X
            nXe = ptStart.X
        End If

        nYs = ptStart.Y
        nYe = ptMouseEnd.Y
        If ptStart.Y > ptMouseEnd.Y Then
            nYs = ptMouseEnd.Y
            nYe = ptStart.Y
        End If
        ' The size counts both end pixels. Example: start (10,5) and end (4,8) give
        ' Rectangle(4,5,7,4).
        Return New Rectangle(nXs, nYs, nXe - nXs + 1, nYe - nYs + 1)
    End Function

    Private Function MakeThumbnail(ByVal bmpSrc As Bitmap) As Bitmap

        Dim nW, nH As Integer
        nW = 32
        nH = 32
        ' The longer side becomes 32 and the other side is scaled. Example: 200x100 gives 32x16.
        If bmpSrc.Width > bmpSrc.Height Then
            ' The Double result is converted to Integer with rounding under Option Strict Off.
            ' Example: 300x700 gives 300*32/700 = 13.71, so the width is 14.
            nH = bmpSrc.Height * 32 / bmpSrc.Width
            nW = 32
        Else
            nW = bmpSrc.Width * 32 / bmpSrc.Height
            nH = 32
        End If
        Dim bmpDst As Bitmap = New Bitmap(nW, nH)
        Dim g As Graphics = Graphics.FromImage(bmpDst)
        g.DrawImage(bmpSrc, 0, 0, nW, nH)
        g.Dispose()
        Return bmpDst
    End Function

    Private Sub DrawCheckPattern(ByVal bmpSrc As Bitmap)

        ' Each row pattern repeats every 20 pixels, so width\20+1 pairs are needed. Running the
        ' loops to ncX and ncY inclusive overshoots, and the extra squares are clipped.
        Dim ncX As Integer = bmpSrc.Width \ 20 + 1
        Dim ncY As Integer = bmpSrc.Height \ 10 + 1
        Dim rect As Rectangle = New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height)
        Dim g As Graphics = Graphics.FromImage(bmpSrc)
        g.FillRectangle(Brushes.White, rect)
        For y As Integer = 0 To ncY
            For x As Integer = 0 To ncX
                If y Mod 2 = 0 Then
                    rect = New Rectangle(x * 20, y * 10, 10, 10)
                Else
                    ' Odd rows are shifted by 10 pixels, which staggers the 10x10 gray squares
                    ' into a checkerboard on white.
                    rect = New Rectangle(10 + x * 20, y * 10, 10, 10)
                End If
                g.FillRectangle(Brushes.LightGray, rect)
            Next
        Next
        g.Dispose()
    End Sub

    Private Sub dgvLayer_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvLayer.CellMouseDown

        ' The four tool icons are reset to their "Black" images on any press in the layer grid.
        pbxCombine.Image = imglstEtc.Images.Item("CombineBlack")
        pbxFilxDot.Image = imglstEtc.Images.Item("BlurBlack")
        pbxWhiteToBlack.Image = imglstEtc.Images.Item("WhiteToBlackBlack")
        pbxComplementWhiteH.Image = imglstEtc.Images.Item("ComplementBlack")

        ' The button is recorded here because CellMouseUp decides between the context menu and
        ' selecting the layer.
        m_bMouseLeftLayer = False
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bMouseLeftLayer = True
        Else
            ' レイヤー上でマウスのボタンを放した時に右クリックメニューを表示するために
            dgvLayer.CurrentCell = dgvLayer.Rows(e.RowIndex).Cells(0)
        End If
    End Sub


    ' レイヤー選択
    '    ベース画像を更新
    Private Sub dgvLayer_CellMouseUp(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvLayer.CellMouseUp

        ' 右クリックメニューを表示する
        If Not m_bMouseLeftLayer Then
            ' Only selected cells in column 0 are counted, and Merge is enabled only when two or
            ' more layers are selected.
            Dim nCntSelect As Integer = 0
            For nIndex As Integer = 0 To dgvLayer.SelectedCells.Count - 1
                If dgvLayer.SelectedCells(nIndex).ColumnIndex = 0 Then
                    nCntSelect += 1
                End If
            Next
            If nCntSelect <= 1 Then
                tsmiLayerMerge.Enabled = False
            Else
                tsmiLayerMerge.Enabled = True
            End If
            Dim pt As Point
            pt = System.Windows.Forms.Cursor.Position
            cmsImageOp.Show(pt)

            Exit Sub
        Else
            m_bMouseLeftLayer = False
        End If

        If Not dgvLayer.CurrentRow Is Nothing Then
            ' Color editing and dragging on the two-color image are allowed only for
            ' LayerKind.Basic layers.
            If CType(dgvLayer.CurrentRow.Tag, cLayer).Kind = LayerKind.Basic Then
                dgvColorComponent.Enabled = True
                pbxBinary.Enabled = True
            Else
                dgvColorComponent.Enabled = False
                pbxBinary.Enabled = False
            End If
        End If

        ' m_imgBinary refers to the layer's own bitmap, while the backup is a fresh copy.
        Dim layer As cLayer = CType(dgvLayer.CurrentRow.Tag, cLayer)
        m_imgBinary = layer.bmp
        If Not m_imgBinaryBackup Is Nothing Then m_imgBinaryBackup.Dispose()
        m_imgBinaryBackup = New Bitmap(m_imgBinary)
        ' The displayed bitmap is built for the row that was clicked, e.RowIndex.
        Dim bmpConvertDisp As Bitmap = CreateDisplayBitmap(e.RowIndex)
        If pbxBinary.Image IsNot Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpConvertDisp
    End Sub

    ' コンポネントの色一覧からコントロール作成
    ' 各色コントロールにコンポネントの色一覧とレイヤー情報クラス記憶
    Private Sub BuildColorComponent()

        ' One grid row is built per layer color. Its checkbox comes from lstEnable at the same
        ' index.
        dgvColorComponent.Rows.Clear()
        Dim layer As cLayer = CType(dgvLayer.CurrentRow.Tag, cLayer)
        Dim bmp As Bitmap
        Dim cl As Color
        Dim strR, strG, strB As String
        For nIndex As Integer = 0 To layer.lstColors.Count - 1
            cl = layer.lstColors(nIndex)
            Dim dataGridViewRow1 As New DataGridViewRow
            dataGridViewRow1.Height = 20
            dataGridViewRow1.CreateCells(dgvColorComponent)

            bmp = New Bitmap(20, 20)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim br As SolidBrush = New SolidBrush(cl)
            g.FillRectangle(br, 0, 0, bmp.Width, bmp.Height)
            br.Dispose()
            g.Dispose()
            dataGridViewRow1.Cells(0).Value = layer.lstEnable(nIndex)
            dataGridViewRow1.Cells(1).Value = bmp
            ' Each channel is padded to three characters. Example: (5,120,255) shows as "  5 , 120
            ' , 255".
            strR = "   " & cl.R.ToString()
            strR = strR.Substring(strR.Length - 3)
            strG = "   " & cl.G.ToString()
            strG = strG.Substring(strG.Length - 3)
            strB = "   " & cl.B.ToString()
            strB = strB.Substring(strB.Length - 3)
            dataGridViewRow1.Cells(2).Value = strR & " , " & strG & " , " & strB
            ' Every row's Tag points to the same cLayer, so the row handlers can reach the layer.
            dataGridViewRow1.Tag = layer
            dgvColorComponent.Rows.Add(dataGridViewRow1)
        Next
        lblColorNumber.Text = dgvColorComponent.Rows.Count & "色"
    End Sub

    Private Sub dgvLayer_CurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dgvLayer.CurrentCellChanged

        If Not (dgvLayer.CurrentCell Is Nothing) Then
            ' Undo state belongs to the row that was changed. Moving to any other row discards it.
            If m_nRowUndo <> dgvLayer.CurrentCell.RowIndex Then
                m_bmpUndo = Nothing
                m_lstUndoComponentEnable = Nothing
                m_nRowUndo = -1
            End If
        End If
        ' Called on every current-cell change, but DisplayCurrntLayer itself skips repeats of the
        ' same row.
        DisplayCurrntLayer()
    End Sub

    Private Sub DisplayCurrntLayer()

        If dgvLayer.CurrentRow Is Nothing Then Exit Sub
        ' m_nLayerPrevRow holds the last row drawn, so changing cells within one row does not
        ' redraw it.
        If m_nLayerPrevRow = dgvLayer.CurrentRow.Index Then Exit Sub
        ' Only the enable list is cleared here, which is enough to stop Ctrl+Z from running.
        m_lstUndoComponentEnable = Nothing
        Dim bmpConvertDisp As Bitmap = CreateDisplayBitmap(dgvLayer.CurrentRow.Index)
        If pbxBinary.Image IsNot Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpConvertDisp

        If pbxSourceThumbnail.Image IsNot Nothing Then pbxSourceThumbnail.Image.Dispose()
        Dim layer As cLayer = CType(dgvLayer.Rows(dgvLayer.CurrentRow.Index).Tag, cLayer)
        ' The thumbnail gets a copy of the layer bitmap, so disposing it later leaves the layer's
        ' image intact.
        pbxSourceThumbnail.Image = New Bitmap(layer.bmp)

        m_nLayerPrevRow = dgvLayer.CurrentRow.Index
    End Sub

    Private Function XPathLiteral(ByVal strValue As String) As String

        ' A value without ' is wrapped in single quotes, and a value without " in double quotes.
        If strValue.IndexOf("'"c) < 0 Then Return "'" & strValue & "'"
        If strValue.IndexOf(""""c) < 0 Then Return """" & strValue & """"
        ' A value with both kinds is split at each ' and joined with concat. Example: a'b becomes
        ' concat('a',"'",'b').
        Return "concat('" & strValue.Replace("'", "',""'"",'") & "')"
    End Function
End Class
