' Builds colour layers automatically and drives the "after" adjustment preview of the
' similar-colour filter form. Clicking the auto-start picture collects the major colours of
' p_bmpSrc.bmpAppliedEffect. bgwk00 then renders one colour per background pass, stamping the
' chosen pen shape wherever the GIF-converted source matches that colour. Each RunWorkerCompleted
' either starts the pass for the next colour or, once the count is reached, turns the gathered
' m_lstLayer into dgvLayer rows or updates the current row. LockControls(False) disables editing
' while a run is active and LockControls(True) re-enables it; each contour slider pairs with a
' timer that waits for its value to settle before ApplyFilterAllAfter re-renders p_bmpAlt into
' pbxBinary.
Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' フィルターをすべてあとに適用する
    ''' </summary>
    Private Sub ApplyFilterAllAfter()
        'さらに
        If m_bUseContour = True Then
            ' In contour mode the contour is rebuilt from m_bmpBaseImage and m_bmpContourImage
            ' with the four "after" contour sliders; otherwise the applied-effect bitmap is
            ' replaced by a copy of bmpOrigin, so the basic effects below start from the origin
            ' rather than from the previous result.
            p_bmpAlt.ApplyConture(m_bmpBaseImage, m_bmpContourImage, _
                                trbContourAfter.Value, trbContourBinaryThresholdAfter.Value, trbContourTransparencyAfter.Value, trbContourReduceColorAfter.Value)
        Else
            p_bmpAlt.ReplaceBmpAppliedEffect(New Bitmap(p_bmpAlt.bmpOrigin))
        End If
        ' Brightness, contrast and gamma run after the contour or reset step, so they act on its
        ' output.
        p_bmpAlt.ApplyBasicEffectAfter(trbBrightnessAfter.Value, trbContrastAfter.Value, trbGammerAfter.Value)

        ' CreateDisplayBitmap receives a new copy of bmpAppliedEffect, so the preview is a
        ' separate bitmap from the one p_bmpAlt keeps.
        Dim bmp As Bitmap = CreateDisplayBitmap(New Bitmap(p_bmpAlt.bmpAppliedEffect)) 'display用イメージ作成

        '一応
        If pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
        ' The previous preview image is disposed before it is replaced, releasing its GDI+
        ' resources.
        pbxBinary.Image = bmp
    End Sub

    ''' <summary>
    ''' 処理中プレビュー
    ''' </summary>
    Private Sub trbContourAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourAfter.Scroll
        ' Scroll only mirrors the value into the text box and pumps messages; the costly re-render
        ' waits for the paired timer tick, so dragging the slider stays responsive.
        txbContourAfter.Text = trbContourAfter.Value
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Debounce: each tick stops the timer, and if the slider moved since the last tick the value
    ''' is stored in m_nContourAfter and the timer restarts. Only a tick that finds the value
    ''' unchanged renders. Example: m_nContourAfter is 10 and the slider is dragged to 15; the first
    ''' tick stores 15 and restarts, and the next tick sees 15 = 15 and renders.
    ''' </summary>
    Private Sub tmrContourAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourAfter.Tick
        tmrContourAfter.Stop()
        If trbContourAfter.Value <> m_nContourAfter Then
            m_nContourAfter = trbContourAfter.Value
            tmrContourAfter.Start()
        Else
            If m_bUseContour = True Then
                ' The wait cursor covers only the synchronous render; nothing is rendered while
                ' contour mode is off.
                Cursor.Current = Cursors.WaitCursor
                ApplyFilterAllAfter()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' 処理中プレビュー
    ''' </summary>
    Private Sub trbBinaryThresholdAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourBinaryThresholdAfter.Scroll
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same settle-then-render pattern as tmrContourAfter_Tick, tracked in
    ''' m_nContourBinaryThresholdAfter.
    ''' </summary>
    Private Sub tmrBinaryThresholdAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourBinaryThresholdAfter.Tick
        tmrContourBinaryThresholdAfter.Stop()
        If trbContourBinaryThresholdAfter.Value <> m_nContourBinaryThresholdAfter Then
            m_nContourBinaryThresholdAfter = trbContourBinaryThresholdAfter.Value
            tmrContourBinaryThresholdAfter.Start()
        Else
            If m_bUseContour = True Then
                Cursor.Current = Cursors.WaitCursor
                ApplyFilterAllAfter()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' 処理中プレビュー
    ''' </summary>
    Private Sub trbContourTransparencyAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourTransparencyAfter.Scroll
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same settle-then-render pattern, tracked in m_nContourTransparencyAfter.
    ''' </summary>
    Private Sub tmrContourTransparencyAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourTransparencyAfter.Tick
        tmrContourTransparencyAfter.Stop()
        If trbContourTransparencyAfter.Value <> m_nContourTransparencyAfter Then
            m_nContourTransparencyAfter = trbContourTransparencyAfter.Value
            tmrContourTransparencyAfter.Start()
        Else
            If m_bUseContour = True Then
                Cursor.Current = Cursors.WaitCursor
                ApplyFilterAllAfter()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub trbContourReduceColorAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourReduceColorAfter.Scroll
        txbContourReduceColor.Text = trbContourReduceColorAfter.Value
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same settle-then-render pattern, tracked in m_nContourReduceColorAfter.
    ''' </summary>
    Private Sub tmrContourReduceColorAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourReduceColorAfter.Tick
        tmrContourReduceColorAfter.Stop()
        If trbContourReduceColorAfter.Value <> m_nContourReduceColorAfter Then
            m_nContourReduceColorAfter = trbContourReduceColorAfter.Value
            tmrContourReduceColorAfter.Start()
        Else
            If m_bUseContour = True Then
                Cursor.Current = Cursors.WaitCursor
                ApplyFilterAllAfter()
                Cursor.Current = Cursors.Default
            End If
        End If
    End Sub

    Private Sub pbxAutoStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAutoStart.Click

        ' When layers already exist the user chooses: Yes removes them all first, No keeps them
        ' and the new rows are appended after them, and Cancel leaves before any state changes.
        If dgvLayer.Rows.Count > 0 Then
            Dim nRet As MsgBoxResult = MsgBox("レイヤーがありますが、削除しますか？" & vbNewLine & vbNewLine & _
                                              "はい：削除、いいえ：追加", _
                                              CType(MsgBoxStyle.DefaultButton1 + _
                                                    MsgBoxStyle.Question + _
                                                    MsgBoxStyle.YesNoCancel, MsgBoxStyle), _
                                              "自動描画")
            Select Case nRet
                Case MsgBoxResult.Yes
                    '削除
                    RemoveLayerAll()
                Case MsgBoxResult.Cancel
                    Exit Sub
            End Select
        End If

        ' Clearing m_bUseContour keeps the contour timers from re-rendering during the run.
        m_bUseContour = False
        m_bNoLayer = False

        'init gui
        trbBrightnessAfter.Value = 0
        txbBrightnessAfter.Text = trbBrightnessAfter.Value

        trbContrastAfter.Value = 0
        txbContrastAfer.Text = trbContrastAfter.Value

        ' Gamma is held in tenths: slider value 10 is shown as 1 (10 / 10).
        trbGammerAfter.Value = 10
        txbGammerAfter.Text = trbGammerAfter.Value / 10

        trbContourAfter.Value = 0
        txbContourAfter.Text = trbContourAfter.Value

        trbContourBinaryThresholdAfter.Value = 220
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value

        trbContourTransparencyAfter.Value = 0
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value

        ' RunOff/StopOn mark the run as started; RunOn/StopOff come back when the run finishes or
        ' finds no colours.
        pbxAutoStart.Image = imglstEtc.Images("RunOff")
        pbxAutoStop.Image = imglstEtc.Images("StopOn")
        pbxCombine.Image = imglstEtc.Images("CombineBlack")
        pbxFilxDot.Image = imglstEtc.Images("BlurBlack")
        pbxComplementWhiteH.Image = imglstEtc.Images("ComplementBlack")
        pbxWhiteToBlack.Image = imglstEtc.Images("WhiteToBlackBlack")
        'init end

        AddMajorColorLayers()     'addmajorcolourlayers

    End Sub

    ''' <summary>
    ''' Quantizes only light pixels: when R, G and B are all at least 128, each channel is rounded
    ''' down to a multiple of 64 and so becomes 128 or 192; e.g. (200, 130, 255) becomes (192, 128,
    ''' 192). Darker pixels are copied unchanged. The result is shown in pbxBinary and the same
    ''' bitmap object is returned, so the caller shares it with the picture box.
    ''' </summary>
    Private Function ReduceColor(ByVal bmpSrc As Bitmap) As Bitmap
        Dim bmpOut As New Bitmap(bmpSrc)
        Dim bmpBaseAccess As New evnobex.BitmapPlus(bmpSrc)
        Dim bmpDestAccess As New evnobex.BitmapPlus(bmpOut)
        ' Reads go through bmpBaseAccess and writes through bmpDestAccess, both opened before the
        ' pixel loop and closed after it.
        bmpBaseAccess.BeginAccess()
        bmpDestAccess.BeginAccess()

        Dim clr, clrOut As Color
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                clr = bmpBaseAccess.GetPixel(x, y)
                If (clr.R >= 128) AndAlso (clr.G >= 128) AndAlso (clr.B >= 128) Then
                    clrOut = Color.FromArgb((clr.R \ 64) * 64, (clr.G \ 64) * 64, (clr.B \ 64) * 64)
                Else
                    clrOut = clr
                End If
                bmpDestAccess.SetPixel(x, y, clrOut)
            Next
        Next

        bmpDestAccess.EndAccess()
        bmpBaseAccess.EndAccess()

        pbxBinary.Image = bmpOut
        Return bmpOut
    End Function

    ''' <summary>
    ''' 主たる色でバイナリレイヤー追加
    ''' </summary>
    Private Sub AddMajorColorLayers()

        ' m_nLayerIndex counts finished passes and also indexes m_lstClAll for the next colour;
        ' RunWorkerCompleted advances it.
        m_nLayerIndex = 0       'カウンター
        m_lstClAll = CreateMajorColorList(p_bmpSrc.bmpAppliedEffect) '主要色取得
        ' A picture with no colour but white gives no layer, so the run ends here.
        If m_lstClAll.Count = 0 Then
            ' The start and stop images must be restored here because pbxAutoStart_Click already
            ' switched them; LockControls(False) has not run yet, so the controls need no
            ' unlocking.
            pbxAutoStart.Image = imglstEtc.Images("RunOn")
            pbxAutoStop.Image = imglstEtc.Images("StopOff")
            Exit Sub
        End If

        ' A colour count of 0 means every major colour. Example with 5 colours found: the box at 0
        ' gives 5 passes and at 3 gives 3; at 8 the run still stops after 5, because
        ' RunWorkerCompleted also checks m_lstClAll.Count.
        m_nColorUseNumber = CInt(nudColorUseNumber.Value)
        If nudColorUseNumber.Value = 0 Then
            m_nColorUseNumber = m_lstClAll.Count
        End If
        ' m_lstLayer is recreated for each run, so it holds only this run's layers, one per colour
        ' pass.
        m_lstLayer = New List(Of cLayer)

        lblProceed.Text = m_nLayerIndex & "/" & m_nColorUseNumber
        Dim lstCl As New List(Of Color)
        lstCl.Add(m_lstClAll(m_nLayerIndex))
        ' The first pass matches only the first colour. bUpdateLayer is False, so the finished run
        ' adds rows rather than replacing the current one; pen pattern, pen size and the
        ' single-layer flag set here are carried unchanged into every later pass.
        Dim param As New cBgwkParam(lstCl, cbxCutOutPattern.SelectedIndex, CInt(nudPenSize.Value), ckbxLayerSingleGeneral.Checked, False)

        ResetAfterParams()

        ' Editing controls are disabled and the stop picture enabled before the worker starts;
        ' RunWorkerCompleted re-enables them.
        LockControls(False)

        ' bgwk00 must be idle here, since BackgroundWorker throws InvalidOperationException when
        ' RunWorkerAsync is called while busy; LockControls(False) has disabled the start picture
        ' for the duration.
        bgwk00.RunWorkerAsync(param)

    End Sub

    ''' <summary>
    ''' コントロールをロック  
    ''' </summary>
    ''' <param name="bLock">trueでロック</param>
    Private Sub LockControls(ByVal bLock As Boolean)

        ' True restores the idle state: editing controls and the start picture are enabled and
        ' stop is disabled. False is the running state and does the reverse. pbxSource and
        ' pbxBinary follow the selected tab only when True.
        If bLock = True Then
            ' Select Case True takes the first tab comparison that holds; on any other tab
            ' pbxSource and pbxBinary keep their current state.
            Select Case True
                Case tbcOperation.SelectedTab Is tbpLayer
                    pbxSource.Enabled = True
                    pbxBinary.Enabled = True
                    If dgvLayer.CurrentRow IsNot Nothing Then
                        ' A current layer of Kind 0 enables colour-component editing and the
                        ' binary preview, and any other Kind disables both; with no current row
                        ' the check is skipped.
                        If CType(dgvLayer.CurrentRow.Tag, cLayer).Kind = 0 Then
                            dgvColorComponent.Enabled = True
                            pbxBinary.Enabled = True
                        Else

                            dgvColorComponent.Enabled = False
                            pbxBinary.Enabled = False
                        End If
                    End If
                Case tbcOperation.SelectedTab Is tbpColorComponent
                    pbxSource.Enabled = False
                    pbxBinary.Enabled = True
                    If dgvLayer.CurrentRow IsNot Nothing Then
                        If CType(dgvLayer.CurrentRow.Tag, cLayer).Kind = 0 Then
                            dgvColorComponent.Enabled = True
                            pbxBinary.Enabled = True
                        Else
                            dgvColorComponent.Enabled = False
                            pbxBinary.Enabled = False
                        End If
                    End If
                Case tbcOperation.SelectedTab Is tbpAuto01, _
                     tbcOperation.SelectedTab Is tbpAuto02
                    pbxSource.Enabled = False
                    pbxBinary.Enabled = False
            End Select
        Else
            pbxSource.Enabled = False
            pbxBinary.Enabled = False
        End If

        ' Start and stop are always set opposite, so only one of them can be clicked.
        pbxAutoStop.Enabled = Not (bLock)
        pbxAutoStart.Enabled = bLock

        pbxEmboss.Enabled = bLock
        pbxColorSimple.Enabled = bLock
        pbxCombine.Enabled = bLock
        pbxFilxDot.Enabled = bLock
        pbxPreviewWholeImage.Enabled = bLock

        tbpColorComponent.Enabled = bLock
        pbxOriginToLayer.Enabled = bLock
        pbxLayerRemoveAll.Enabled = bLock
        pbxProjectSave.Enabled = bLock
        pbxProjectLoad.Enabled = bLock
        pbxBinaryInsertToSlide.Enabled = bLock
        pbxExit.Enabled = bLock
        pbxBinaryInsertToSlideExit.Enabled = bLock

        trbContrastBefore.Enabled = bLock
        trbContrastAfter.Enabled = bLock
        trbBrightnessBefore.Enabled = bLock
        trbBrightnessAfter.Enabled = bLock

    End Sub

    Private Sub bgwk00_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwk00.DoWork

        Dim nxNow, nyNow As Integer '現在位置

        Dim clrWork As Color
        Dim clrPen As Color

        ' param carries the colours to match (lstCl), the pen pattern and size, and flags for the
        ' completion handler; the finished bitmap is attached to it at the end.
        Dim param As cBgwkParam = DirectCast(e.Argument, cBgwkParam)
        ' Matching uses the GIF-converted copy, while stamped colours come from the unconverted
        ' p_bmpSrc.bmpAppliedEffect at the same coordinates.
        Dim bmpGifWork As Bitmap = evnobex.evnobexBitmap.GifImage(p_bmpSrc.bmpAppliedEffect)

        ' bmpDest is filled white first, so every pixel no stamp touches stays white in the layer.
        Dim bmpDest As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)

        Dim bmpGifAccess As New evnobex.BitmapPlus(bmpGifWork)
        Dim bmpSrcAccess As New evnobex.BitmapPlus(p_bmpSrc.bmpAppliedEffect)
        Dim bmpDestAccess As New evnobex.BitmapPlus(bmpDest)

        Dim rectWhole As New Rectangle(0, 0, bmpDest.Width, bmpDest.Height)
        Dim grphDest As Graphics = Graphics.FromImage(bmpDest)
        grphDest.FillRectangle(Brushes.White, rectWhole)
        grphDest.Dispose()

        bmpSrcAccess.BeginAccess()
        bmpGifAccess.BeginAccess()
        bmpDestAccess.BeginAccess()

        ' For each pixel of the GIF copy that matches any colour in param.lstCl, the selected pen
        ' shape is stamped around that pixel into bmpDest.
        For y0 As Integer = 0 To bmpDest.Height - 1
            For x0 As Integer = 0 To bmpDest.Width - 1
                Dim bFind As Boolean = False
                clrWork = bmpGifAccess.GetPixel(x0, y0)
                For Each cl As Color In param.lstCl
                    ' The colour loop stops at the first match; with an empty lstCl nothing
                    ' matches and the layer stays all white.
                    If evnobex.evnobexBitmap.RGBCompaire(clrWork, cl) Then
                        bFind = True
                        Exit For
                    End If
                Next
                If bFind Then
                    'ペン描画制御用にパラメータをセット
                    Dim nHSize As Integer = 0
                    Dim nPattern As Integer = 0
                    ' Patterns 0–6 take a half size of nPenSize − 1, so pen size 3 reaches 2
                    ' pixels each way; 7 and 8 fix it at 1. A pen index outside 0–8 leaves pattern
                    ' 0 with half size 0, which stamps only the matched pixel. A pen size of 0
                    ' gives half size −1, and the shape loops then run zero times.
                    Select Case param.nPen
                        Case 0      '■
                            nHSize = param.nPenSize - 1
                            nPattern = 0
                        Case 1      '↗↙ \形二等辺三角形
                            nHSize = param.nPenSize - 1
                            nPattern = 1
                        Case 2      '▲ △中実三角形
                            nHSize = param.nPenSize - 1
                            nPattern = 2
                        Case 3      '▶◀ 半中実二等辺三角形
                            nHSize = param.nPenSize - 1
                            nPattern = 3
                        Case 4      '↖↘ X形
                            nHSize = param.nPenSize - 1
                            nPattern = 4
                        Case 5      '↘↗ /形
                            nHSize = param.nPenSize - 1
                            nPattern = 5
                        Case 6      '===
                            nHSize = param.nPenSize - 1
                            nPattern = 6
                        Case 7      '|
                            nHSize = 1
                            nPattern = 7
                        Case 8      '-
                            nHSize = 1
                            nPattern = 8
                    End Select
                    ' clrPen is the source colour at the matched pixel. Within a stamp, when
                    ' ckbxPenSameColor is checked every non-white source pixel is painted with
                    ' clrPen; otherwise each stamped pixel copies its own source colour.
                    clrPen = bmpSrcAccess.GetPixel(x0, y0)
                    'ペン描画
                    Select Case nPattern
                        ' Square of side 2·nHSize+1 centred on the match, e.g. 5×5 for pen size 3.
                        ' In every pattern the bounds check drops pixels outside the image, so
                        ' stamps near an edge are cut off.
                        Case 0     '四角形
                            For i As Integer = -1 * nHSize To nHSize
                                For i0 As Integer = -1 * nHSize To nHSize
                                    nxNow = x0 + i0
                                    nyNow = y0 + i
                                    If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                        clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                        If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                            bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                        Else
                                            bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                        End If
                                    End If
                                Next
                            Next
                        Case 1    ''\形二等辺三角形
                            ' nProgress rises by one per row up to the centre row and falls after
                            ' it, and a column is drawn when |i0| < nProgress. With nHSize 2 the
                            ' drawn rows have widths 1, 3, 5, 3, 1: a diamond centred on the
                            ' match.
                            Dim nProgress As Integer = 0
                            For i As Integer = -1 * nHSize To nHSize
                                If i <= 0 Then
                                    nProgress += 1
                                Else
                                    nProgress -= 1
                                End If
                                For i0 As Integer = -1 * nHSize To nHSize
                                    nxNow = x0 + i0
                                    nyNow = y0 + i
                                    If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                        If (i0 > (0 - nProgress)) AndAlso (i0 < nProgress) Then
                                            clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                            If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                                bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                            Else
                                                bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        Case 2    '▲ △中実三角形
                            ' A single row at y0, from x0 − nHSize to x0 + nHSize.
                            nyNow = y0
                            For i As Integer = -1 * nHSize To nHSize
                                nxNow = x0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next

                        Case 3    '▶◀ 半中実二等辺三角形
                            ' A single column at x0, from y0 − nHSize to y0 + nHSize.
                            nxNow = x0
                            For i As Integer = -1 * nHSize To nHSize
                                nyNow = y0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next
                        Case 4    '↖↘
                            ' Diagonal where x and y rise together, e.g. (x0−2, y0−2) to (x0+2,
                            ' y0+2) for half size 2.
                            For i As Integer = -1 * nHSize To nHSize
                                nxNow = x0 + i
                                nyNow = y0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next
                        Case 5    '↙↗
                            For i As Integer = -1 * nHSize To nHSize
                                ' Anti-diagonal where x falls as y rises, from (x0+nHSize,
                                ' y0−nHSize) to (x0−nHSize, y0+nHSize).
                                nxNow = x0 + -1 * i
                                nyNow = y0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next
                        Case 6    '===
                            ' nCnt0 and nCnt1 count the stamp's rows and columns from zero, and
                            ' their parity decides which pixels are drawn.
                            Dim nCnt0 As Integer
                            Dim nCnt1 As Integer
                            nCnt0 = 0
                            For i As Integer = -1 * nHSize To nHSize
                                nCnt1 = 0
                                For i0 As Integer = -1 * nHSize To nHSize
                                    nxNow = x0 + i0
                                    nyNow = y0 + i
                                    If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                        If ((nCnt0 Mod 2) = 0) AndAlso ((nCnt1 Mod 2) = 0) OrElse _
                                            ((nCnt0 Mod 2) = 1) AndAlso ((nCnt0 Mod 2) = 1) Then
                                            clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                            If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                                bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                            Else
                                                bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                            End If
                                        End If
                                    End If
                                    nCnt1 += 1
                                Next
                                nCnt0 += 1
                            Next
                        Case 7  '縦線
                            nyNow = y0
                            ' The loop runs from −1 to 0 and draws two pixels on row y0: (x0−1,
                            ' y0) and (x0, y0).
                            For i As Integer = -1 * nHSize To 0
                                nxNow = x0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next
                        Case 8  '横線
                            nxNow = x0
                            ' Two pixels in column x0: (x0, y0−1) and (x0, y0).
                            For i As Integer = -1 * nHSize To 0
                                nyNow = y0 + i
                                If (nxNow > -1) AndAlso (nxNow < bmpDest.Width) AndAlso (nyNow > -1) AndAlso (nyNow < bmpDest.Height) Then
                                    clrWork = bmpSrcAccess.GetPixel(nxNow, nyNow)
                                    If ckbxPenSameColor.Checked = True AndAlso evnobex.evnobexBitmap.RGBCompaire(clrWork, Color.White) = False Then
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrPen)
                                    Else
                                        bmpDestAccess.SetPixel(nxNow, nyNow, clrWork)
                                    End If
                                End If
                            Next
                    End Select
                End If
            Next

            ' Cancellation is checked once per image row, so a stop click takes effect after the
            ' current row. All three accessors are closed and both work bitmaps disposed before
            ' leaving with e.Cancel set.
            If bgwk00.CancellationPending Then
                e.Cancel = True
                bmpSrcAccess.EndAccess()
                bmpDestAccess.EndAccess()
                bmpGifAccess.EndAccess()
                bmpGifWork.Dispose()
                bmpDest.Dispose()
                Exit Sub
            End If

        Next

        ' On normal completion only the GIF work bitmap is disposed; bmpDest survives and reaches
        ' RunWorkerCompleted inside param.
        bmpSrcAccess.EndAccess()
        bmpDestAccess.EndAccess()
        bmpGifAccess.EndAccess()
        bmpGifWork.Dispose()

        param.bmp = bmpDest
        e.Result = param

    End Sub

    ''' <summary>
    ''' CancelAsync only sets a request; DoWork notices it at the end of a row, and completion then
    ''' reports e.Cancelled.
    ''' </summary>
    Private Sub pbxMajorColorImageStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAutoStop.Click
        If bgwk00.IsBusy Then
            bgwk00.CancelAsync()
        End If
    End Sub

    Private Sub bgwk00_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwk00.RunWorkerCompleted
        Dim bmp As Bitmap
        Dim nRowIndex As Integer
        ' On cancel, layers finished so far stay in m_lstLayer and are not added to dgvLayer.
        ' e.Result is not read here, because RunWorkerCompletedEventArgs throws when the operation
        ' was cancelled.
        If e.Cancelled Then
            LockControls(True)
            Exit Sub
        End If

        Dim param As cBgwkParam = DirectCast(e.Result, cBgwkParam)
        Dim layer As cLayer = New cLayer(param.bmp, param.lstCl)
        ' Each pass adds one layer holding its bitmap and the colour list it matched.
        m_lstLayer.Add(layer)

        m_nLayerIndex += 1
        ' The run ends when the requested count or the major-colour list runs out, whichever comes
        ' first; otherwise the tail of this handler starts the next pass.
        If (m_nLayerIndex >= m_nColorUseNumber) OrElse (m_nLayerIndex >= m_lstClAll.Count) Then    '終わり？
            pbxAutoStart.Image = imglstEtc.Images("RunOn")
            pbxAutoStop.Image = imglstEtc.Images("StopOff")

            '一括作成結果をレイヤーに追加する
            If param.bUpdateLayer = False Then
                ' Single-layer mode merges all pass bitmaps into one layer with
                ' CreateCombinedImage. Its colour list takes the first colour of each pass layer,
                ' and one grid row is added for it.
                If param.bSingleLayer = True Then
                    Dim lstCl As New List(Of Color)
                    bmp = CreateCombinedImage(m_lstLayer, False)
                    For i As Integer = 0 To m_lstLayer.Count - 1
                        lstCl.Add(m_lstLayer(i).lstColors(0))
                    Next
                    layer = New cLayer(bmp, lstCl)

                    'picture
                    p_bmpAlt.ResetBmps(New Bitmap(bmp))

                    'Binary Layerにコピー
                    m_imgBinary = New Bitmap(bmp)
                    ' m_imgBinary and the backup get separate copies of bmp, and the old backup is
                    ' disposed before it is replaced.
                    If m_imgBinaryBackup IsNot Nothing Then
                        m_imgBinaryBackup.Dispose()
                    End If
                    m_imgBinaryBackup = New Bitmap(bmp)

                    'レイヤーリストに追加
                    Dim row As New DataGridViewRow
                    row.Height = 32
                    row.CreateCells(dgvLayer)
                    row.Cells(0).Value = MakeThumbnail(layer.bmp)
                    ' & binds more loosely than +, so the count is added first: with 2 existing
                    ' rows the name is "レイヤー3".
                    row.Cells(1).Value = "レイヤー" & dgvLayer.Rows.Count + 1
                    row.Tag = layer
                    nRowIndex = dgvLayer.Rows.Add(row)
                    dgvLayer.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    ' The new row becomes current, so later edits target this layer.
                    dgvLayer.CurrentCell = dgvLayer.Rows(nRowIndex).Cells(0)
                    'サムネイル更新
                    If dgvLayer.ColumnCount > 0 AndAlso ckbxAlwaysCombine.Checked Then
                        'レイヤーが存在するか？
                        DisplayCombinedImage()
                    Else
                        pbxCombine.Image = imglstEtc.Images("CombineBlack")

                    End If


                Else
                    ' Otherwise each pass layer becomes its own row, named in order after any rows
                    ' already in the grid.
                    For i As Integer = 0 To m_lstLayer.Count - 1
                        layer = m_lstLayer(i)
                        If i = 0 Then
                            ' The first layer's bitmap object itself becomes m_imgBinary, while
                            ' the backup is a separate copy.
                            m_imgBinary = layer.bmp
                            If m_imgBinaryBackup IsNot Nothing Then
                                m_imgBinaryBackup.Dispose()
                            End If
                            m_imgBinaryBackup = New Bitmap(m_imgBinary)
                        End If

                        Dim row As New DataGridViewRow
                        row.Height = 32

                        row.CreateCells(dgvLayer)
                        row.Cells(0).Value = MakeThumbnail(layer.bmp)
                        row.Cells(1).Value = "レイヤー" & dgvLayer.Rows.Count + 1
                        row.Tag = layer
                        dgvLayer.Rows.Add(row)
                        dgvLayer.CommitEdit(DataGridViewDataErrorContexts.Commit)
                    Next

                    ' Row 0 is selected, which after a "No" answer at start is an older row rather
                    ' than the first new layer.
                    If dgvLayer.Rows.Count > 0 Then
                        dgvLayer.CurrentCell = dgvLayer.Rows(0).Cells(0)
                        DisplayCombinedImage()
                    End If

                End If
            Else
                'レイヤーを更新する
                bmp = CreateCombinedImage(m_lstLayer, False)
                ' The update path needs a current row in dgvLayer; that layer's old bitmap is
                ' disposed and replaced by the merged result.
                layer = CType(dgvLayer.CurrentRow.Tag, cLayer)

                If layer.bmp IsNot Nothing Then
                    layer.bmp.Dispose()
                End If
                layer.bmp = bmp

                'picture
                p_bmpAlt.ResetBmps(New Bitmap(bmp))

                'Binary Layerにコピー
                m_imgBinary = bmp
                ' Here m_imgBinary is the same bitmap object as the layer's bmp, so disposing one
                ' affects the other; only the backup is a separate copy.
                If m_imgBinaryBackup IsNot Nothing Then
                    m_imgBinaryBackup.Dispose()
                End If
                m_imgBinaryBackup = New Bitmap(m_imgBinary)

                dgvLayer(0, dgvLayer.CurrentRow.Index).Value = MakeThumbnail(bmp)
                dgvLayer.CommitEdit(DataGridViewDataErrorContexts.Commit)
                ' With either combine option checked the full combined view is shown; otherwise
                ' CreateCombinedImage with True builds the display image, and the old picture is
                ' disposed first.
                If ckbxCombineAllLayerKeep.Checked = True OrElse ckbxAlwaysCombine.Checked = True Then
                    DisplayCombinedImage()
                Else
                    Dim bmpDisp As Bitmap
                    bmpDisp = CreateCombinedImage(m_lstLayer, True)
                    If pbxBinary.Image IsNot Nothing Then
                        pbxBinary.Image.Dispose()
                    End If
                    pbxBinary.Image = bmpDisp
                End If
            End If

            ' Clearing the progress label and re-enabling controls mark the run as finished.
            lblProceed.Text = ""
            LockControls(True)
            Exit Sub
        End If
        ' Progress shows finished passes over requested passes, e.g. "2/5" after the second pass.
        lblProceed.Text = m_nLayerIndex & "/" & m_nColorUseNumber

        Dim lstCl0 As New List(Of Color)
        Dim param0 As cBgwkParam
        lstCl0.Add(m_lstClAll(m_nLayerIndex))
        ' The next pass matches only the next colour and copies the pen settings and flags of the
        ' finished pass. Calling RunWorkerAsync here is allowed because BackgroundWorker is no
        ' longer busy by the time RunWorkerCompleted is raised.
        param0 = New cBgwkParam(lstCl0, param.nPen, param.nPenSize, param.bSingleLayer, param.bUpdateLayer)
        bgwk00.RunWorkerAsync(param0)
    End Sub


End Class
