' Manages the layer list of the similar-colour filter form: each row of dgvLayer carries a cLayer
' in its Tag, holding a layer bitmap, its colour list and a per-colour enable flag. Layers enter
' through OriginToLayer, AddLayer and the emboss worker. Layers are shown in pbxBinary by drawing
' them over a check pattern, with white pixels made transparent. m_imgBinary is the bitmap the
' boundary effects read and m_imgBinaryBackup a copy of it, so both are reassigned whenever the
' working image changes. Colour toggles and re-sorting edit the current layer's lists, and a
' toggle starts a background redraw through bgwk00.
Imports System.ComponentModel

Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

#Region "イベントハンドラー"
    ''' <summary>
    ''' Select Case True tests each case expression in order and runs the first one that is True, so
    ''' exactly one tab branch runs. A tab that matches no case leaves every control as it was.
    ''' </summary>
    Private Sub tbcOperation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcOperation.SelectedIndexChanged
        Select Case True
            Case tbcOperation.SelectedTab Is tbpLayer
                pbxSource.Enabled = True
                pbxBinary.Enabled = True
                ' Unchecking this box raises its CheckedChanged handler when it was checked, which
                ' puts the current layer's own bitmap back into pbxBinary in place of the combined
                ' view.
                ckbxCombineAllLayerKeep.Checked = False
                If dgvLayer.CurrentRow IsNot Nothing Then
                    ' The Tag is read without a type check, so every dgvLayer row must carry a
                    ' cLayer.
                    Dim lyr As cLayer = dgvLayer.CurrentRow.Tag
                    ' On the layer tab, the colour grid and the binary preview are enabled only
                    ' for colour-extraction (Basic) layers.
                    If lyr.Kind <> LayerKind.Basic Then
                        dgvColorComponent.Enabled = False
                        pbxBinary.Enabled = False
                    Else
                        dgvColorComponent.Enabled = True
                        pbxBinary.Enabled = True
                    End If
                End If
            Case tbcOperation.SelectedTab Is tbpColorComponent
                pbxSource.Enabled = False
                pbxBinary.Enabled = True
                ' With no current row there is no layer to describe, so the colour grid is emptied
                ' and the rest of the setup is skipped.
                If dgvLayer.CurrentRow Is Nothing Then
                    dgvColorComponent.Rows.Clear()
                    Return
                End If
                ' The previous preview image is disposed only after the new one is built, so
                ' pbxBinary never shows a disposed image.
                Dim bmpDisplay As Bitmap = CreateDisplayBitmap(dgvLayer.CurrentRow.Index)
                If pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
                pbxBinary.Image = bmpDisplay
                pbxCombine.Image = Me.imglstEtc.Images("CombineBlack")
                pbxFilxDot.Image = Me.imglstEtc.Images("BlurBlack")
                pbxWhiteToBlack.Image = Me.imglstEtc.Images("WhiteToBlackBlack")
                '色構成情報
                BuildColorComponent()
                '次の段階で機能制御
                If dgvLayer.CurrentRow IsNot Nothing Then
                    Dim lyr As cLayer = dgvLayer.CurrentRow.Tag
                    ' On the colour component tab, extraction layers, automatic and manual alike
                    ' (both Basic), allow colour toggling. Any other kind is view-only.
                    If lyr.Kind = LayerKind.Basic Then
                        dgvColorComponent.Enabled = True
                        pbxBinary.Enabled = True
                    Else
                        dgvColorComponent.Enabled = False
                        pbxBinary.Enabled = False
                    End If
                End If
            Case tbcOperation.SelectedTab Is tbpAuto01 OrElse tbcOperation.SelectedTab Is tbpAuto02   '自動描画
                pbxSource.Enabled = False
                pbxBinary.Enabled = False
        End Select
    End Sub
#End Region

#Region "１．色分解関連手続き"


    Private Sub pbxOriginToLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxOriginToLayer.Click
        OriginToLayer()
    End Sub

    ''' <summary>
    ''' Turns the whole source picture into the first layer and makes it the working image. The
    ''' result is the index Rows.Add returned for the new row. The layer and m_imgBinary share one
    ''' bitmap object, which is why RemoveSelectedLayer refuses to dispose a layer bitmap that is
    ''' still m_imgBinary.
    ''' </summary>
    Private Function OriginToLayer() As Integer
        Dim bmpSrc As Bitmap
        Dim lstColor As List(Of Color)
        bmpSrc = New Bitmap(Me.pbxSource.Image)
        ' The colour list is collected over the full picture, from (0,0) to (Width-1, Height-1),
        ' an inclusive rectangle. For a 640x480 picture that is (0,0)-(639,479).
        lstColor = CreateColorList(bmpSrc, 0, 0, bmpSrc.Width - 1, bmpSrc.Height - 1)
        Dim lyrSrc As cLayer
        lyrSrc = New cLayer(bmpSrc, lstColor)
        m_imgBinary = bmpSrc
        If m_imgBinaryBackup IsNot Nothing Then m_imgBinaryBackup.Dispose()
        m_imgBinaryBackup = New Bitmap(m_imgBinary)
        Dim row As New DataGridViewRow
        row.Height = 32
        row.CreateCells(Me.dgvLayer)
        row.Cells(0).Value = MakeThumbnail(bmpSrc)
        ' The number is taken before the row is added, so an empty grid gives "レイヤー1" and a grid
        ' of two rows gives "レイヤー3".
        row.Cells(1).Value = "レイヤー" & (Me.dgvLayer.Rows.Count + 1)
        row.Tag = lyrSrc
        OriginToLayer = Me.dgvLayer.Rows.Add(row)
        ' Selecting the new last row makes it CurrentRow, which the tab and colour-grid handlers
        ' read.
        Me.dgvLayer.CurrentCell = Me.dgvLayer.Rows(Me.dgvLayer.Rows.Count - 1).Cells(0)
        Dim bmpTransparent As Bitmap = New Bitmap(bmpSrc)
        bmpTransparent.MakeTransparent(Color.White)
        ' The canvas takes its size from p_bmpSrc.bmpAppliedEffect rather than from bmpSrc. The
        ' layer is drawn at (0,0), so any part of it beyond that size is cut off.
        Dim bmpCheckPattern As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpCheckPattern)
        Dim g As Graphics = Graphics.FromImage(bmpCheckPattern)
        g.DrawImage(bmpTransparent, 0, 0)
        g.Dispose()
        bmpTransparent.Dispose()
        Me.pbxCombine.Image = Me.imglstEtc.Images("CombineBlack")
        Me.pbxBinary.Enabled = True
        If Not Me.pbxBinary.Image Is Nothing Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpCheckPattern
        ' Resetting the sort combo runs cbxSortOrder_SelectedIndexChanged when the index actually
        ' changes. By that point the new row is current, so it is that layer's lists that get
        ' rebuilt.
        Me.cbxSortOrder.SelectedIndex = 0
    End Function

    ''' <summary>
    ''' Adds a row for an already computed layer without selecting it. Callers that want it current
    ''' set CurrentCell themselves, as the emboss completion does. Any kind other than Basic gets a
    ''' trailing "*" on its name.
    ''' </summary>
    Private Sub AddLayer(ByVal bmpSrc As Bitmap, ByVal lstColors As List(Of Color), ByVal nKind As LayerKind)
        Dim lyrSrc As cLayer
        lyrSrc = New cLayer(bmpSrc, lstColors)
        lyrSrc.Kind = nKind
        Dim row As New DataGridViewRow
        row.Height = 32
        row.CreateCells(Me.dgvLayer)
        row.Cells(0).Value = MakeThumbnail(bmpSrc)
        Dim strLayerText As String = "レイヤー" & (Me.dgvLayer.Rows.Count + 1)
        If nKind <> LayerKind.Basic Then
            strLayerText &= "*"
        End If
        row.Cells(1).Value = strLayerText
        row.Tag = lyrSrc
        Me.dgvLayer.Rows.Add(row)
    End Sub

    ''' <summary>
    ''' With a single layer there is nothing to combine, so that layer becomes the working image and
    ''' the after-effect controls go back to their start values. With two or more layers every row
    ''' is combined.
    ''' </summary>
    Private Sub pbxCombine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxCombine.Click
        If Me.dgvLayer.Rows.Count = 0 Then Return
        If Me.dgvLayer.Rows.Count = 1 Then
            ' CurrentRow is used without a null check. This relies on the single row being
            ' current, which OriginToLayer and the emboss completion both arrange.
            Dim lyr As cLayer = Me.dgvLayer.CurrentRow.Tag
            m_imgBinary = lyr.bmp
            If m_imgBinaryBackup IsNot Nothing Then m_imgBinaryBackup.Dispose()
            m_imgBinaryBackup = New Bitmap(m_imgBinary)
            Dim bmp As Bitmap = CreateDisplayBitmap(0)
            If Me.pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
            Me.pbxBinary.Image = bmp
            Me.pbxCombine.Image = Me.imglstEtc.Images("CombineBlack")
            Me.pbxFilxDot.Image = Me.imglstEtc.Images("BlurBlack")
            Me.pbxComplementWhiteH.Image = Me.imglstEtc.Images("ComplementBlack")
            Me.pbxWhiteToBlack.Image = Me.imglstEtc.Images("WhiteToBlackBlack")
            ' Start values shared with DisplayCombinedImage: contrast, brightness and contour 0,
            ' contour transparency 40, binary threshold 220.
            Me.trbContrastAfter.Value = 0
            Me.trbBrightnessAfter.Value = 0
            Me.trbContourAfter.Value = 0
            Me.txbContourAfter.Text = 0
            Me.trbContourTransparencyAfter.Value = 40
            Me.txbContourTransparencyAfter.Text = 40
            Me.trbContourBinaryThresholdAfter.Value = 220
            Me.txbContourBinaryThresholdAfter.Text = 220
            Me.pbxBinary.Enabled = False
        Else
            DisplayCombinedImage()
        End If

    End Sub

    ''' <summary>
    ''' Combines every row in grid order, top row first, so lower rows are painted over upper ones.
    ''' It is built twice: without a check pattern for the working image and p_bmpAlt, and with one
    ''' for display.
    ''' </summary>
    Private Sub DisplayCombinedImage()
        Dim lstRows As New List(Of DataGridViewRow)
        For i As Integer = 0 To Me.dgvLayer.Rows.Count - 1
            lstRows.Add(Me.dgvLayer.Rows(i))
        Next
        Dim bmpCombine As Bitmap = CreateCombinedImage(lstRows, False)
        ' p_bmpAlt gets its own copy, so later changes to m_imgBinary do not reach it.
        p_bmpAlt.ResetBmps(New Bitmap(bmpCombine))
        m_imgBinary = bmpCombine
        Dim bmpCombineCkeck As Bitmap = CreateCombinedImage(lstRows, True)
        If Me.pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpCombineCkeck
        Me.pbxCombine.Image = Me.imglstEtc.Images("CombineRed")
        Me.pbxFilxDot.Image = Me.imglstEtc.Images("BlurBlack")
        Me.pbxComplementWhiteH.Image = Me.imglstEtc.Images("ComplementBlack")
        Me.pbxWhiteToBlack.Image = Me.imglstEtc.Images("WhiteToBlackBlack")
        Me.trbContrastAfter.Value = 0
        Me.trbBrightnessAfter.Value = 0
        Me.trbContourAfter.Value = 0
        Me.txbContourAfter.Text = 0
        Me.trbContourTransparencyAfter.Value = 40
        Me.txbContourTransparencyAfter.Text = 40
        Me.trbContourBinaryThresholdAfter.Value = 220
        Me.txbContourBinaryThresholdAfter.Text = 220
        Me.pbxBinary.Enabled = False
    End Sub

    ''' <summary>
    ''' Checked shows all layers combined. Unchecked goes back to the current layer alone and makes
    ''' that layer's bitmap the working image again, with a fresh backup.
    ''' </summary>
    Private Sub ckbxCombineAllLayerKeep_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxCombineAllLayerKeep.CheckedChanged
        If Me.ckbxCombineAllLayerKeep.Checked Then
            DisplayCombinedImage()
        Else
            If Me.dgvLayer.CurrentRow Is Nothing Then Return
            Dim lyr As cLayer = Me.dgvLayer.Rows(Me.dgvLayer.CurrentRow.Index).Tag
            m_imgBinary = lyr.bmp
            If m_imgBinaryBackup IsNot Nothing Then m_imgBinaryBackup.Dispose()
            m_imgBinaryBackup = New Bitmap(m_imgBinary)
            Dim bmp As Bitmap = CreateDisplayBitmap(Me.dgvLayer.CurrentRow.Index)
            If Me.pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
            Me.pbxBinary.Image = bmp
        End If
    End Sub

    ''' <summary>
    ''' Combines only the rows that have a selected cell, in grid order, and makes the result the
    ''' working image.
    ''' </summary>
    Private Sub tsmiCombineSelectedLayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiCombineSelectedLayer.Click
        Dim lstRows As List(Of DataGridViewRow) = SelectedCellsToSelectedRows()
        Dim bmpCombine As Bitmap = CreateCombinedImage(lstRows, False)
        p_bmpAlt.ResetBmps(New Bitmap(bmpCombine))
        m_imgBinary = bmpCombine
        If m_imgBinaryBackup IsNot Nothing Then m_imgBinaryBackup.Dispose()
        m_imgBinaryBackup = New Bitmap(m_imgBinary)
        Dim bmpCombineCkeck As Bitmap = CreateCombinedImage(lstRows, True)
        If Me.pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpCombineCkeck
        Me.pbxCombine.Image = Me.imglstEtc.Images("CombineRed")
        Me.pbxBinary.Enabled = False

    End Sub

    ''' <summary>
    ''' Reduces the selected cells to distinct rows, then sorts them by row index in ascending
    ''' order. For example, cells selected in rows 3, 1 and 3 give indices [3, 1], which become rows
    ''' [1, 3]. Without the sort, the combining order would follow the order of selection instead of
    ''' the grid.
    ''' </summary>
    Private Function SelectedCellsToSelectedRows() As List(Of DataGridViewRow)
        Dim lstRowIndex As New List(Of Integer)
        For i As Integer = 0 To Me.dgvLayer.SelectedCells.Count - 1
            Dim bFound As Boolean = False
            For j As Integer = 0 To lstRowIndex.Count - 1
                If lstRowIndex(j) = Me.dgvLayer.SelectedCells(i).RowIndex Then
                    bFound = True
                    Exit For
                End If
            Next
            If bFound Then
                Continue For
            Else
                lstRowIndex.Add(Me.dgvLayer.SelectedCells(i).RowIndex)
            End If
        Next
        Dim lstRows As New List(Of DataGridViewRow)
        For i As Integer = 0 To lstRowIndex.Count - 1
            lstRows.Add(Me.dgvLayer.Rows(lstRowIndex(i)))
        Next
        ' Bubble sort: each outer pass i moves the smallest remaining index down into position i
        ' by comparing neighbours from the end. The j <= i exit stops before the part that is
        ' already sorted.
        For i As Integer = 0 To lstRows.Count - 2
            For j As Integer = lstRows.Count - 1 To 0 Step -1
                If j <= i Then Exit For
                If lstRows(j).Index < lstRows(j - 1).Index Then
                    Dim row As DataGridViewRow = lstRows(j)
                    lstRows(j) = lstRows(j - 1)
                    lstRows(j - 1) = row
                End If
            Next
        Next
        Return lstRows
    End Function

    ''' <summary>
    ''' Builds a canvas the size of p_bmpSrc.bmpAppliedEffect. It is transparent unless the check
    ''' pattern is drawn, as a new Bitmap(width, height) starts out transparent. Each layer copy has
    ''' white keyed to transparent and is drawn at the origin, so later layers cover earlier ones
    ''' everywhere except their white pixels.
    ''' </summary>
    Private Function CreateCombinedImage(ByVal lstRows As List(Of DataGridViewRow), ByVal bCheckPattern As Boolean) As Bitmap
        Dim bmpReturn As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, Me.p_bmpSrc.bmpAppliedEffect.Height)
        If bCheckPattern Then DrawCheckPattern(bmpReturn)
        Dim g As Graphics = Graphics.FromImage(bmpReturn)
        For Each row As DataGridViewRow In lstRows
            Dim bmpLayer As Bitmap = DirectCast(row.Tag, cLayer).bmp
            ' The keying is done on a copy, so the layer's own bitmap keeps its white pixels.
            Dim bmpTransparent As Bitmap = New Bitmap(bmpLayer)
            bmpTransparent.MakeTransparent(Color.White)
            g.DrawImage(bmpTransparent, 0, 0)
            bmpTransparent.Dispose()
        Next
        g.Dispose()
        Return bmpReturn
    End Function

    ''' <summary>
    ''' Same compositing as the row overload, for callers that hold cLayer objects rather than grid
    ''' rows.
    ''' </summary>
    Private Function CreateCombinedImage(ByVal lstLayers As List(Of cLayer), ByVal bCheckPattern As Boolean) As Bitmap
        Dim bmpReturn As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, Me.p_bmpSrc.bmpAppliedEffect.Height)
        If bCheckPattern Then DrawCheckPattern(bmpReturn)
        Dim g As Graphics = Graphics.FromImage(bmpReturn)
        For Each lyr As cLayer In lstLayers
            Dim bmpLayer As Bitmap = lyr.bmp
            Dim bmpTransparent As Bitmap = New Bitmap(bmpLayer)
            bmpTransparent.MakeTransparent(Color.White)
            g.DrawImage(bmpTransparent, 0, 0)
            bmpTransparent.Dispose()
        Next
        g.Dispose()
        Return bmpReturn
    End Function

    ''' <summary>
    ''' A check box cell in a DataGridView normally commits only when it loses focus. Committing
    ''' here makes CellValueChanged fire at the moment the box is clicked.
    ''' </summary>
    Private Sub dgvColorComponent_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvColorComponent.CurrentCellDirtyStateChanged
        If Me.dgvColorComponent.IsCurrentCellDirty Then
            Me.dgvColorComponent.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub dgvColorComponent_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvColorComponent.CellValueChanged
        Dim lyr As cLayer = Me.dgvLayer.Rows(Me.dgvLayer.CurrentRow.Index).Tag
        ' The colour grid row index is used directly as an index into lstEnable. This requires the
        ' grid rows to follow the order of the layer's lstColors and lstEnable, which cbxSortOrder
        ' keeps by rebuilding the grid after a sort.
        lyr.lstEnable(e.RowIndex) = Me.dgvColorComponent(e.ColumnIndex, e.RowIndex).Value
        LayerReDraw(lyr)
    End Sub

    Private Sub tsmiLayerReDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLayerReDraw.Click
        Dim layer As cLayer = Me.dgvLayer.Rows(Me.dgvLayer.CurrentRow.Index).Tag
        LayerReDraw(layer)
    End Sub

    ''' <summary>
    ''' Collects the colours that are still enabled, in list order, and resets the shared extraction
    ''' state before starting bgwk00 with them. RunWorkerAsync throws InvalidOperationException if
    ''' bgwk00 is already busy.
    ''' </summary>
    Private Sub LayerReDraw(ByVal Layer As cLayer)
        Dim lstColorTarget As New List(Of Color)
        For i As Integer = 0 To Layer.lstEnable.Count - 1
            If Layer.lstEnable(i) Then lstColorTarget.Add(Layer.lstColors(i))
        Next
        ' Controls are locked before the worker starts.
        LockControls(False)
        m_nLayerIndex = 0
        ' m_lstClAll, m_nColorUseNumber and m_lstLayer are shared with the worker. They are
        ' reassigned here so the run starts from the enabled colours only and from an empty layer
        ' list.
        m_lstClAll = lstColorTarget
        m_nColorUseNumber = lstColorTarget.Count
        m_lstLayer = New List(Of cLayer)
        Dim bgwkParam As New cBgwkParam(lstColorTarget, Me.cbxCutOutPattern.SelectedIndex, CInt(Me.nudPenSize.Value), True, True)
        bgwk00.RunWorkerAsync(bgwkParam)
    End Sub

#End Region

#Region "レイヤー操作メニュー"
    ''' <summary>
    ''' Reorders the current layer's colours in descending order of a key built from two channels,
    ''' and carries the enable flags along. Index 0 computes no key.
    ''' </summary>
    Private Sub cbxSortOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxSortOrder.SelectedIndexChanged
        If Me.dgvLayer.CurrentRow Is Nothing Then Return
        Dim lyr As cLayer = Me.dgvLayer.CurrentRow.Tag
        Dim lstSort As New List(Of cColorSortUnit)
        For i As Integer = 0 To lyr.lstColors.Count - 1
            Dim clsColorSort As New cColorSortUnit
            clsColorSort.Order = i
            Select Case Me.cbxSortOrder.SelectedIndex
                Case 1  'RGB
                    ' Each key packs three channels into one integer, with the first named channel
                    ' the most significant. For RGB, red (255,0,0) gives 255*65536 = 16711680 and
                    ' blue (0,0,255) gives 255, so red sorts first. The largest key is 16777215,
                    ' which fits in an Integer.
                    clsColorSort.Value = (lyr.lstColors(i).R * 256 * 256) + (lyr.lstColors(i).G * 256) + lyr.lstColors(i).B
                Case 2  'RBG
                    clsColorSort.Value = (lyr.lstColors(i).R * 256 * 256) + (lyr.lstColors(i).B * 256) + lyr.lstColors(i).G
                Case 3  'GRB
                    clsColorSort.Value = (lyr.lstColors(i).G * 256 * 256) + (lyr.lstColors(i).R * 256) + lyr.lstColors(i).B
                Case 4  'GBR
                    clsColorSort.Value = (lyr.lstColors(i).G * 256 * 256) + (lyr.lstColors(i).B * 256) + lyr.lstColors(i).R
                Case 5  'BRG
                    clsColorSort.Value = (lyr.lstColors(i).B * 256 * 256) + (lyr.lstColors(i).R * 256) + lyr.lstColors(i).G
                Case 6  'BGR
                    clsColorSort.Value = (lyr.lstColors(i).B * 256 * 256) + (lyr.lstColors(i).G * 256) + lyr.lstColors(i).R
            End Select
            lstSort.Add(clsColorSort)
        Next
        Dim intPreValue As Integer
        For i As Integer = 0 To lstSort.Count - 2
            For j As Integer = lstSort.Count - 1 To 0 Step -1
                If j <= i Then Exit For
                ' The swap happens when the later key is greater, so larger keys rise to the front
                ' (descending order). Order and Value are swapped as a pair, so each key stays
                ' with the original index it came from.
                If lstSort(j).Value > lstSort(j - 1).Value Then
                    intPreValue = lstSort(j).Order
                    lstSort(j).Order = lstSort(j - 1).Order
                    lstSort(j - 1).Order = intPreValue
                    intPreValue = lstSort(j).Value
                    lstSort(j).Value = lstSort(j - 1).Value
                    lstSort(j - 1).Value = intPreValue
                End If
            Next
        Next
        Dim Colors As New List(Of Color)
        Dim Enables As New List(Of Boolean)
        ' Order now holds original indices in sorted order. Colours and flags are copied through
        ' them into new lists, so both lists stay the same length and remain aligned.
        For i As Integer = 0 To lstSort.Count - 1
            intPreValue = lstSort(i).Order
            Colors.Add(lyr.lstColors(intPreValue))
            Enables.Add(lyr.lstEnable(intPreValue))
        Next
        lyr.lstColors = Colors
        lyr.lstEnable = Enables
        BuildColorComponent()
    End Sub

    ''' <summary>
    ''' Builds the display image for one grid row: the row's layer bitmap, with white made
    ''' transparent, drawn over the check pattern.
    ''' </summary>
    Private Function CreateDisplayBitmap(ByVal nRowIndex As Integer) As Object
        Dim bmpCheckPattern As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpCheckPattern)
        Dim g As Graphics = Graphics.FromImage(bmpCheckPattern)
        Dim bmpTransparent As Bitmap = New Bitmap(DirectCast(Me.dgvLayer.Rows(nRowIndex).Tag, cLayer).bmp)
        bmpTransparent.MakeTransparent(Color.White)
        g.DrawImage(bmpTransparent, 0, 0)
        bmpTransparent.Dispose()
        g.Dispose()
        Return bmpCheckPattern
    End Function

    ''' <summary>
    ''' Same display rendering for a bitmap that is not in the grid. The caller owns both the source
    ''' bitmap and the result.
    ''' </summary>
    Private Function CreateDisplayBitmap(ByVal bmpSrc As Bitmap) As Bitmap
        Dim bmpCheckPattern As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpCheckPattern)
        Dim bmpTransparent As Bitmap = New Bitmap(bmpSrc)
        bmpTransparent.MakeTransparent(Color.White)
        Dim g As Graphics = Graphics.FromImage(bmpCheckPattern)
        g.DrawImage(bmpTransparent, 0, 0)
        bmpTransparent.Dispose()
        g.Dispose()
        Return bmpCheckPattern
    End Function

    Private Sub tsmiLayerRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLayerRemove.Click
        RemoveSelectedLayer()
    End Sub

    Private Sub pbxLayerRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxLayerRemoveAll.Click
        If dgvLayer.Rows.Count = 0 Then Return
        If MsgBox("全レイヤーが削除されます。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton1) = MsgBoxResult.Yes Then
            RemoveLayerAll()
        End If
    End Sub

    ''' <summary>
    ''' Selects the first cell of every row, then lets RemoveSelectedLayer remove that selection, so
    ''' both kinds of removal share one path.
    ''' </summary>
    Private Sub RemoveLayerAll()
        For ri As Integer = 0 To dgvLayer.Rows.Count - 1
            dgvLayer.Rows(ri).Cells(0).Selected = True
        Next
        RemoveSelectedLayer()
        m_nLayerPrevRow = -1
    End Sub
    ''' <summary>
    ''' Disposes each removed row's thumbnail and layer bitmap. A layer bitmap is kept when it is
    ''' still m_imgBinary, because the working image may share it. When the grid ends up empty the
    ''' preview is cleared. Otherwise the remaining names are renumbered, and the combined view is
    ''' rebuilt if always-combine is on.
    ''' </summary>
    Private Sub RemoveSelectedLayer()
        Dim lstRows As List(Of DataGridViewRow) = SelectedCellsToSelectedRows()
        ' The previous-row marker is set to -1 before removal, since the row indices it may hold
        ' change during removal.
        m_nLayerPrevRow = -1
        For n As Integer = 0 To lstRows.Count - 1
            Dim row As DataGridViewRow = lstRows(n)
            Dim lyr As cLayer = row.Tag
            Dim bmp As Bitmap = DirectCast(row.Cells(0).Value, Bitmap)
            If bmp IsNot Nothing Then bmp.Dispose()
            If lyr.bmp IsNot Nothing AndAlso lyr.bmp IsNot m_imgBinary Then lyr.bmp.Dispose()
            ' Rows are removed by object, not by index, so the shifting indices do not matter
            ' while the loop runs.
            Me.dgvLayer.Rows.Remove(row)
        Next
        If dgvLayer.Rows.Count = 0 Then
            If Not Me.pbxBinary.Image Is Nothing Then pbxBinary.Image.Dispose()
            pbxBinary.Image = Nothing
        Else
            ' Names are renumbered from 1 after removal. A trailing "*" marks any layer whose kind
            ' is not Basic, the same rule AddLayer uses.
            For i As Integer = 0 To dgvLayer.Rows.Count - 1
                Dim lyr As cLayer = dgvLayer.Rows(i).Tag
                Dim strLayerText As String = "レイヤー" & (i + 1)
                If lyr.Kind <> LayerKind.Basic Then
                    strLayerText &= "*"
                End If
                dgvLayer.Rows(i).Cells(1).Value = strLayerText
            Next
        End If
        If Me.dgvLayer.Rows.Count > 0 AndAlso Me.ckbxAlwaysCombine.Checked Then DisplayCombinedImage()
    End Sub
#End Region


#Region "２．境界処理"
    ''' <summary>
    ''' Each boundary effect reads m_imgBinary and turns its own button icon to the red variant. It
    ''' then resets the after-effect settings through ResetAfterParams before showing the result
    ''' with EffectResultDisplay.
    ''' </summary>
    Private Sub pbxFilxDot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxFilxDot.Click
        '2値画像でFillドットを無くす
        If m_imgBinary Is Nothing Then Return
        Me.pbxFilxDot.Image = Me.imglstEtc.Images("BlurRed")
        Dim imgFillDotGone As Bitmap = evnobex.evnobexBitmap.Blur(m_imgBinary, 1, Color.White)
        ResetAfterParams()
        EffectResultDisplay(imgFillDotGone)
    End Sub

    Private Sub pbxComplementWhite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxComplementWhiteH.Click
        If m_imgBinary Is Nothing Then Return
        ' The wait cursor covers the synchronous processing. It is set back to Default only after
        ' the result is shown.
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.pbxComplementWhiteH.Image = Me.imglstEtc.Images("ComplementRed")
        Dim imgWhiteLineGone As Bitmap = ComplementWhiteH(m_imgBinary)
        ResetAfterParams()
        EffectResultDisplay(imgWhiteLineGone)
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub pbxWhiteToBlack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxWhiteToBlack.Click
        If m_imgBinary Is Nothing Then Return
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Me.pbxWhiteToBlack.Image = Me.imglstEtc.Images("WhiteToBlackRed")
        Dim imgWhiteToBlack As Bitmap = WhiteToBlack(m_imgBinary)
        ResetAfterParams()
        EffectResultDisplay(imgWhiteToBlack)
        Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

#End Region

#Region "自動描画"
    ''' <summary>
    ''' Needs a loaded source image. If layers already exist, Yes removes them all, No keeps them
    ''' and appends the new emboss layer, and Cancel stops. The working image and its backup both
    ''' become fresh copies of p_bmpSrc.bmpAppliedEffect before bgwkEmboss starts with the emboss
    ''' level.
    ''' </summary>
    Private Sub pbxEmboss_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxEmboss.Click
        If Me.pbxSource.Image Is Nothing Then
            MsgBox("画像が読み込まれていません。", MsgBoxStyle.Exclamation, "近似色フィルター")
            Return
        End If
        If Me.dgvLayer.Rows.Count > 0 Then
            Dim result As MsgBoxResult = MsgBox("レイヤーがありますが、削除しますか？" & vbCrLf & vbCrLf & "はい：削除、いいえ：追加", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question, "自動描画")
            If result = MsgBoxResult.Yes Then
                RemoveLayerAll()
            ElseIf result = MsgBoxResult.Cancel Then
                Return
            End If
        End If
        ' The after-effect sliders and their text boxes are set to start values for the emboss
        ' run: gamma 10, binary threshold 220, everything else 0.
        m_bUseContour = False
        m_bNoLayer = False
        Me.trbBrightnessAfter.Value = 0
        Me.txbBrightnessAfter.Text = trbBrightnessAfter.Value
        Me.trbContrastAfter.Value = 0
        Me.txbContrastAfer.Text = Me.trbContrastAfter.Value
        Me.trbGammerAfter.Value = 10
        Me.txbGammerAfter.Text = Me.trbGammerAfter.Value
        Me.trbContourAfter.Value = 0
        Me.txbContourAfter.Text = trbContourAfter.Value
        Me.trbContourBinaryThresholdAfter.Value = 220
        Me.txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
        Me.trbContourTransparencyAfter.Value = 0
        Me.txbContourTransparencyAfter.Text = Me.trbContourTransparencyAfter.Value
        m_imgBinary = New Bitmap(p_bmpSrc.bmpAppliedEffect)
        If m_imgBinaryBackup IsNot Nothing Then m_imgBinaryBackup.Dispose()
        m_imgBinaryBackup = New Bitmap(p_bmpSrc.bmpAppliedEffect)
        ResetAfterParams()
        LockControls(False)
        m_bMouseLeft = False
        Me.lblProceed.Text = "処理中..."
        Me.bgwkEmboss.RunWorkerAsync(Me.nudTransparencyEmbossLevel.Value)

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and reads m_imgBinary. Nothing else may replace m_imgBinary until
    ''' the worker completes.
    ''' </summary>
    Private Sub bgwkEmboss_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwkEmboss.DoWork
        Dim nEmbossLevel As Integer = CInt(e.Argument)
        Dim bmpEmboss As Bitmap = evnobex.evnobexBitmap.Emboss(m_imgBinary, evnobex.evnobexBitmap.EmbossDirection.Up, nEmbossLevel)
        e.Result = bmpEmboss
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the emboss. Every pixel that is white in the backup is forced to
    ''' white in the emboss result. The result is then laid on a white canvas, with a translucent
    ''' copy of the source drawn on top. That composite becomes p_bmpAlt, and a copy of it is added
    ''' as the current Emboss layer, so its name carries "*".
    ''' </summary>
    Private Sub bgwkEmboss_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkEmboss.RunWorkerCompleted
        Me.lblProceed.Text = ""
        LockControls(True)
        ' The opacity is 1 minus the percentage setting, so a setting of 30 gives an opacity of
        ' 0.7.
        Dim bmpTrans50 As Bitmap = evnobex.evnobexBitmap.CreateTransparencyImage(p_bmpSrc.bmpAppliedEffect, CSng(1 - Me.nudTransparencyEmbossTransparency.Value / 100))
        Dim bmpCombine1 As Bitmap = m_imgBinaryBackup
        Dim bmpCombine2 As Bitmap = DirectCast(e.Result, Bitmap)
        Dim pstTest As New evnobex.BitmapPlus(bmpCombine1)
        Dim pstCombine2 As New evnobex.BitmapPlus(bmpCombine2)
        pstTest.BeginAccess()
        pstCombine2.BeginAccess()
        ' The loop uses the emboss result's size while reading the backup at the same coordinates,
        ' so both bitmaps must be the same size.
        For y As Integer = 0 To bmpCombine2.Height - 1
            For x As Integer = 0 To bmpCombine2.Width - 1
                Dim clr As Color = pstTest.GetPixel(x, y)
                If evnobex.evnobexBitmap.RGBCompaire(Color.White, clr) Then
                    pstCombine2.SetPixel(x, y, Color.White)
                End If
            Next
        Next
        pstCombine2.EndAccess()
        pstTest.EndAccess()
        Dim bmpCombine As New Bitmap(m_imgBinaryBackup.Width, m_imgBinaryBackup.Height)
        Dim gCombine As Graphics = Graphics.FromImage(bmpCombine)
        gCombine.FillRectangle(Brushes.White, New Rectangle(0, 0, m_imgBinaryBackup.Width, m_imgBinaryBackup.Height))
        gCombine.DrawImage(bmpCombine2, 0, 0)
        ' The translucent source is drawn last, so it lies over the emboss rather than under it.
        gCombine.DrawImage(bmpTrans50, 0, 0)
        gCombine.Dispose()
        bmpCombine2.Dispose()
        bmpTrans50.Dispose()
        'レイヤーに加える
        Me.p_bmpAlt.ResetBmps(bmpCombine)
        Dim lstColors As List(Of Color) = CreateColorList(bmpCombine, 0, 0, bmpCombine.Width - 1, bmpCombine.Height - 1)
        AddLayer(New Bitmap(bmpCombine), lstColors, LayerKind.Emboss)
        Me.dgvLayer.CurrentCell = Me.dgvLayer.Rows(Me.dgvLayer.Rows.Count - 1).Cells(0)
    End Sub

#End Region


End Class
