' Turns the edited source image into stacked color layers and runs the form's preview and
' adjustment controls. The band button copies the current source into m_imgBinary and starts
' bgwkBand. Its DoWork splits a grayscale copy into brightness bands, picks the most frequent
' simplified color in each band, and builds one layer per band into m_lstLayer. RunWorkerCompleted
' then composites those layers, optionally blends them over the source, and adds the result as a
' layer row. The merge menu combines the selected rows into one layer, updating m_imgBinary,
' m_imgBinaryBackup, p_bmpAlt and pbxBinary together, while the remaining handlers sync the two
' preview panels, zoom the source view and debounce slider changes with timers.
Imports evnobex
Imports evnobex.evnobexBitmap

Partial Public Class frmImageFilterSimilarColor
    Inherits Form

    ''' <summary>
    ''' Starts the grayscale-band color separation; the heavy work runs on bgwkBand so the form
    ''' stays responsive, and all setup here must finish before RunWorkerAsync.
    ''' </summary>
    Private Sub pbxColorSimple_Click(sender As Object, e As EventArgs) Handles pbxColorSimple.Click

        If pbxSource.Image Is Nothing Then
            MsgBox("画像が読み込まれていません。", MsgBoxStyle.Exclamation, "近似色フィルター")
            Return
        End If

        '既にレイヤーがる場合
        If 0 < dgvLayer.Rows.Count Then
            ' Yes clears every existing layer first, No keeps them so the new band layer is
            ' appended after them, and Cancel leaves everything untouched.
            Dim rst As MsgBoxResult = MsgBox("レイヤーがありますが、削除しますか？" + vbNewLine + vbNewLine +
                                             "はい：削除、いいえ：追加", MsgBoxStyle.Question + MsgBoxStyle.YesNoCancel, "自動描画")
            If rst = MsgBoxResult.Cancel Then Return
            If rst = MsgBoxResult.Yes Then RemoveLayerAll()
        End If

        '近似色の場合は輪郭線を外す
        m_bUseContour = False
        m_bNoLayer = False

        ' Resets the foreground sliders to neutral values and mirrors them into their text boxes;
        ' the gamma trackbar holds tenths, so 10 is shown as 1.
        trbBrightnessAfter.Value = 0
        txbBrightnessAfter.Text = trbBrightnessAfter.Value
        trbContrastAfter.Value = 0
        txbContrastAfer.Text = trbContrastAfter.Value
        trbGammerAfter.Value = 10
        txbGammerAfter.Text = trbGammerAfter.Value / 10
        trbContourAfter.Value = 0
        txbContourAfter.Text = trbContourAfter.Value
        trbContourBinaryThresholdAfter.Value = 220
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
        trbContourTransparencyAfter.Value = 0
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value

        ' The worker reads m_imgBinary as its only input, so it must be set before the worker
        ' starts; it is a separate copy of the effect-applied source.
        m_imgBinary = New System.Drawing.Bitmap(p_bmpSrc.bmpAppliedEffect)

        ResetAfterParams()

        ' Controls stay locked until bgwkBand_RunWorkerCompleted calls LockControls(True).
        LockControls(False)
        m_bMouseLeft = False

        'バンドスレッドの開始
        bgwkBand.RunWorkerAsync(nudBandColorNumber.Value)

    End Sub

    ''' <summary>
    ''' Runs in three passes: quantize gray into bands, count simplified colors per band and keep
    ''' the most frequent, then paint one layer per band in that color. The result replaces
    ''' m_lstLayer for the completion handler.
    ''' </summary>
    Private Sub bgwkBand_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwkBand.DoWork

        ' The argument is the Decimal from nudBandColorNumber and is converted to Integer here; it
        ' must be at least 1 because it divides 256 below.
        Dim nBand As Integer = e.Argument

        Dim bmpSrc As Bitmap = m_imgBinary

        ' bmpSimple supplies the color votes, while bmpGray only decides which band each pixel
        ' belongs to.
        Dim bmpSimple As Bitmap = GifImage(bmpSrc)
        Dim bmpGray As Bitmap = CType(CreateGrayscaleImage(bmpSrc), Bitmap)    'グレースケールイメージで利用する
        Dim bmpFilted As New Bitmap(bmpGray.Width, bmpGray.Height) '空のビットマップ

        Dim dSrc As New BitmapPlus(bmpSrc)
        Dim dSimple As New BitmapPlus(bmpSimple)
        Dim dGray As New BitmapPlus(bmpGray)
        Dim dFilted As New BitmapPlus(bmpFilted)

        Dim clPixelGray As New Color
        Dim clGray As Color
        Dim clPixelSimple As Color
        Dim clPixel As Color
        Dim dPixel As Decimal

        Dim lst As New List(Of cCartoon)

        dGray.BeginAccess()
        dFilted.BeginAccess()
        ' The band width is 256 / nBand rounded to Integer, for example 5 bands give 51 and 3
        ' bands give 85.
        Dim nBand1 As Integer = 256 / nBand
        Dim bFound, bFoundSub As Boolean
        Dim nMaxCount As Integer
        Dim nTempIndex As Integer
        Dim oLayer As cLayer
        For y As Integer = 0 To bmpGray.Height - 1
            For x As Integer = 0 To bmpGray.Width - 1
                clPixelGray = dGray.GetPixel(x, y)
                ' Integer division snaps each gray level down to its band start; with width 51, R
                ' = 200 gives 3 * 51 = 153, and R = 255 gives 255, so there can be one more level
                ' than nBand.
                dPixel = (clPixelGray.R \ nBand1) * nBand1
                clGray = Color.FromArgb(CInt(dPixel), CInt(dPixel), CInt(dPixel))
                dFilted.SetPixel(x, y, clGray)
            Next
        Next
        dGray.EndAccess()
        dFilted.EndAccess()
        bmpGray.Dispose()
        dSrc.BeginAccess()
        dSimple.BeginAccess()
        dFilted.BeginAccess()
        ' Each band gets one cCartoon entry in the order it is first met; inside it, lstColor and
        ' lstCount are parallel lists of simplified colors and how often each occurs.
        For y As Integer = 0 To bmpFilted.Height - 1
            For x As Integer = 0 To bmpFilted.Width - 1
                clPixel = dFilted.GetPixel(x, y)
                clPixelSimple = dSimple.GetPixel(x, y)
                bFound = False
                For i As Integer = 0 To lst.Count - 1
                    If RGBCompaire(lst(i).clGray, clPixel) Then
                        bFound = True
                        '同じグレースケールの色の中に一致する色が
                        '既に登録されているかを調べる
                        bFoundSub = False
                        For j As Integer = 0 To lst(i).lstColor.Count - 1
                            If RGBCompaire(lst(i).lstColor(j), clPixelSimple) Then
                                bFoundSub = True
                                lst(i).lstCount(j) += 1
                                Exit For
                            End If
                        Next
                        ' A matching color was counted, so the band search ends; otherwise the
                        ' unseen color is added to this band with a count of 1.
                        If bFoundSub Then Exit For
                        '新規に色クラスを追加する
                        lst(i).lstColor.Add(clPixelSimple)
                        lst(i).lstCount.Add(1)
                        Exit For
                    End If
                Next
                ' The first pixel of a new gray level creates its band entry and casts the first
                ' color vote.
                If Not bFound Then
                    '新規にグレースケールの色を追加する
                    clPixelSimple = dSimple.GetPixel(x, y)
                    lst.Add(New cCartoon(clPixel))
                    lst(lst.Count - 1).lstColor.Add(clPixelSimple)
                    lst(lst.Count - 1).lstCount.Add(1)
                End If
            Next
        Next
        '各グレースケール部にて、
        '最も数の多い色クラスを代表色とする
        For i As Integer = 0 To lst.Count - 1
            ' Strict less-than keeps the earliest color on ties; every band has at least one
            ' color, so nTempIndex is always set for it.
            nMaxCount = Integer.MinValue
            For j As Integer = 0 To lst(i).lstCount.Count - 1
                If nMaxCount < lst(i).lstCount(j) Then
                    nMaxCount = lst(i).lstCount(j)
                    nTempIndex = j
                End If
            Next
            lst(i).clColor = lst(i).lstColor(nTempIndex)
        Next
        m_lstLayer = New List(Of cLayer)
        '色別にレイヤーを作る
        Dim bmpLayer As Bitmap
        Dim lstDummy As List(Of Color)
        For i As Integer = 0 To lst.Count - 1
            ' Each layer starts white and only the band's pixels are painted; white then becomes
            ' transparent, so a band whose chosen color is white yields a fully transparent layer.
            bmpLayer = New Bitmap(bmpSrc.Width, bmpSrc.Height)
            evnobex.evnobexBitmap.SetBackColorBmp(bmpLayer, Color.White)
            Dim dLayer As New BitmapPlus(bmpLayer)
            dLayer.BeginAccess()
            For y As Integer = 0 To bmpFilted.Height - 1
                For x As Integer = 0 To bmpFilted.Width - 1
                    clPixel = dFilted.GetPixel(x, y)
                    clPixelSimple = dSimple.GetPixel(x, y)
                    If RGBCompaire(lst(i).clGray, clPixel) AndAlso Not RGBCompaire(Color.White, lst(i).clColor) Then
                        dLayer.SetPixel(x, y, lst(i).clColor)
                    End If
                Next
            Next
            dLayer.EndAccess()
            lstDummy = New List(Of Color)
            lstDummy.Add(lst(i).clColor)
            bmpLayer.MakeTransparent(Color.White)
            ' Each layer's color list holds just its representative color, which
            ' RunWorkerCompleted reads as lstColors(0).
            oLayer = New cLayer(bmpLayer, lstDummy)
            m_lstLayer.Add(oLayer)
        Next
        ' All pixel locks are released before the backing bitmaps are disposed.
        dSrc.EndAccess()
        dSimple.EndAccess()
        dFilted.EndAccess()
        bmpFilted.Dispose()
        bmpSimple.Dispose()

    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork: unlocks controls, flattens m_lstLayer into one image,
    ''' applies band transparency and adds the result as a single layer row.
    ''' </summary>
    Private Sub bgwkBand_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwkBand.RunWorkerCompleted

        LockControls(True)

        Dim curLayer As cLayer

        Dim bmpSimple As New Bitmap(m_imgBinary.Width, m_imgBinary.Height)
        evnobexBitmap.SetBackColorBmp(bmpSimple, Color.White)

        Dim gSimple As Graphics = Graphics.FromImage(bmpSimple)
        ' Layers are drawn in list order over white, so later bands cover earlier ones where they
        ' overlap.
        For i As Integer = 0 To m_lstLayer.Count - 1
            curLayer = m_lstLayer(i)
            gSimple.DrawImage(curLayer.bmp, 0, 0)
        Next
        gSimple.Dispose()
        bmpSimple.MakeTransparent(Color.White)

        'バンドの透明度を反映する
        Dim bmpTransparency As Bitmap
        Dim bmpBackUp As Bitmap
        ' With a transparency above 0 the bands are faded and drawn over a copy of the source;
        ' with 0 the flattened bands are used as they are.
        If 0 < nudBandTransparency.Value Then
            '透過させたバンドイメージを作成する
            bmpTransparency = CreateTransparencyImage(bmpSimple, 1 - nudBandTransparency.Value / 100)
            bmpSimple.Dispose()

            '透過バンドを元画像（白ではなく透過にしておく）に描画する
            bmpBackUp = New Bitmap(m_imgBinary)
            Dim gBackUp As Graphics = Graphics.FromImage(bmpBackUp)
            gBackUp.DrawImage(bmpTransparency, 0, 0)
            gBackUp.Dispose()
            bmpTransparency.Dispose()
        Else
            bmpBackUp = bmpSimple
        End If
        ' p_bmpAlt receives bmpBackUp, and the new layer gets its own copy of it.
        p_bmpAlt.ResetBmps(bmpBackUp)

        '背景色と色レイヤーの色クラスを取得してレイヤーに追加する
        Dim lstColor As List(Of Color)
        lstColor = New List(Of Color)
        ' Gathers the single representative color of each band layer so the combined layer carries
        ' all of them.
        For i As Integer = 0 To m_lstLayer.Count - 1
            curLayer = m_lstLayer(i)
            lstColor.Add(curLayer.lstColors(0))
        Next
        AddLayer(New Bitmap(bmpBackUp), lstColor, 1)

        ' Selecting the last row makes the newly added layer current.
        dgvLayer.CurrentCell = dgvLayer.Rows(dgvLayer.Rows.Count - 1).Cells(0)

    End Sub

    ''' <summary>
    ''' Resets only the foreground contrast and brightness; gamma is left as it is.
    ''' </summary>
    Private Sub ResetAfterParams()

        trbContrastAfter.Value = 0
        trbBrightnessAfter.Value = 0
        txbContrastAfer.Text = 0
        txbBrightnessAfter.Text = 0

    End Sub

#Region "二値化イメージのエフェクト系"

    ''' <summary>
    ''' Makes bmpSrc the new working image: m_imgBinary takes bmpSrc itself, so callers must not
    ''' dispose it, while p_bmpAlt and the backup get copies. The display shows it over a check
    ''' pattern, with white shown as transparent.
    ''' </summary>
    Private Sub EffectResultDisplay(bmpSrc As Bitmap)

        Dim bmpWorkTransparency As New Bitmap(bmpSrc)
        bmpWorkTransparency.MakeTransparent(Color.White)

        Dim bmpDisplay As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpDisplay)
        Dim g As Graphics = Graphics.FromImage(bmpDisplay)
        g.DrawImage(bmpWorkTransparency, 0, 0)
        g.Dispose()
        bmpWorkTransparency.Dispose()

        p_bmpAlt.ResetBmps(New Bitmap(bmpSrc))
        m_imgBinary = bmpSrc

        If Not m_imgBinaryBackup Is Nothing Then
            m_imgBinaryBackup.Dispose()
        End If
        m_imgBinaryBackup = New Bitmap(m_imgBinary)

        ' The previous display bitmap is disposed before it is replaced, since each call creates a
        ' new one.
        If Not pbxBinary.Image Is Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpDisplay

    End Sub

    ''' <summary>
    ''' Blurs the image, fills short horizontal white gaps with ComplementWhiteH, and makes the
    ''' result the working image and display; the blur intermediate is disposed once it has been
    ''' consumed.
    ''' </summary>
    Private Sub AddLayerBlurImage(bmpSrc As Bitmap)

        Dim bmpWork As Bitmap
        bmpWork = Blur(bmpSrc, 1, Color.White)
        Dim bmpBlur As Bitmap = bmpWork
        bmpWork = ComplementWhiteH(bmpBlur)
        bmpBlur.Dispose()

        Dim bmpWorkTransparency As New Bitmap(bmpWork)
        bmpWorkTransparency.MakeTransparent(Color.White)

        Dim bmpDisplay As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpDisplay)
        Dim g As Graphics = Graphics.FromImage(bmpDisplay)
        g.DrawImage(bmpWorkTransparency, 0, 0)
        g.Dispose()
        bmpWorkTransparency.Dispose()

        m_imgBinary = bmpWork

        If Not m_imgBinaryBackup Is Nothing Then
            m_imgBinaryBackup.Dispose()
        End If
        m_imgBinaryBackup = New Bitmap(m_imgBinary)

        If Not pbxBinary.Image Is Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpDisplay

    End Sub

    ''' <summary>
    ''' Flattens bmpSrc onto white, then on every second row fills each near-white run (all channels
    ''' at least 224) with the color just left of it, provided a darker pixel follows later in the
    ''' row. White is made transparent at the end.
    ''' </summary>
    Private Function ComplementWhiteH(bmpSrc As Bitmap) As Bitmap

        Dim bmpComplement As New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim g As Graphics = Graphics.FromImage(bmpComplement)
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height))
        g.DrawImage(bmpSrc, 0, 0)
        g.Dispose()

        Dim dComplement As New BitmapPlus(bmpComplement)
        ' Reads come from an unchanging copy, so fills written to dComplement never feed later
        ' tests on the same row.
        Dim dSrc As New BitmapPlus(New Bitmap(bmpComplement))

        Dim nRedColor As Integer = 224
        Dim clPixel As Color
        Dim clNext As Color
        Dim bInterval As Boolean

        dComplement.BeginAccess()
        dSrc.BeginAccess()
        For y As Integer = 0 To bmpSrc.Height - 1 Step 2
            For x As Integer = 1 To bmpSrc.Width - 1
                clPixel = dSrc.GetPixel(x, y)
                If clPixel.R >= nRedColor AndAlso clPixel.G >= nRedColor AndAlso clPixel.B >= nRedColor Then
                    ' Example row red, white, white, blue: at x = 1 the left color is red, the
                    ' search stops at k = 3, pixels 1 and 2 become red, and x jumps to 2, so the
                    ' loop resumes at the blue pixel.
                    clNext = dSrc.GetPixel(x - 1, y)
                    bInterval = False
                    For k As Integer = x + 1 To bmpSrc.Width - 1
                        If bmpSrc.Width <= k Then Exit For
                        clPixel = dSrc.GetPixel(k, y)
                        If clPixel.R < nRedColor OrElse clPixel.G < nRedColor OrElse clPixel.B < nRedColor Then
                            bInterval = True
                            For l As Integer = x To k - 1
                                dComplement.SetPixel(l, y, clNext)
                            Next
                            x = k - 1
                            Exit For
                        End If
                    Next
                    ' With no darker pixel to the right, the trailing white run is left alone and
                    ' the rest of the row is skipped.
                    If Not bInterval Then
                        Exit For
                    End If
                End If
            Next
        Next
        dComplement.EndAccess()
        dSrc.EndAccess()
        bmpComplement.MakeTransparent(Color.White)
        Return bmpComplement

    End Function

    ''' <summary>
    ''' Flattens onto white and turns near-white pixels black when a darker pixel lies at most two
    ''' columns to their right. Reads and writes share one buffer, but each search looks only
    ''' rightward, so earlier writes never affect it.
    ''' </summary>
    Private Function WhiteToBlack(bmpSrc As Bitmap) As Bitmap

        Dim bmpComplement As New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim g As Graphics = Graphics.FromImage(bmpComplement)
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height))
        g.DrawImage(bmpSrc, 0, 0)
        g.Dispose()

        Dim dComplement As New BitmapPlus(bmpComplement)

        Dim nRedColor As Integer = 224
        Dim clPixel As Color

        dComplement.BeginAccess()
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                clPixel = dComplement.GetPixel(x, y)
                If clPixel.R >= nRedColor AndAlso clPixel.G >= nRedColor AndAlso clPixel.B >= nRedColor Then
                    ' Example: white run at x = 1..3 before a dark pixel at 4: x = 1 gives a gap
                    ' of 3 and stays white, while x = 2 and x = 3 give gaps of 2 and 1 and turn
                    ' black.
                    For k As Integer = x + 1 To bmpSrc.Width - 1
                        clPixel = dComplement.GetPixel(k, y)
                        If clPixel.R < nRedColor OrElse clPixel.G < nRedColor OrElse clPixel.B < nRedColor Then
                            If 2 < k - x Then Exit For
                            dComplement.SetPixel(x, y, Color.Black)
                            Exit For
                        End If
                    Next
                End If
            Next
        Next
        dComplement.EndAccess()
        bmpComplement.MakeTransparent(Color.White)
        Return bmpComplement

    End Function

#End Region

    ''' <summary>
    ''' Merges the selected Basic layers into one new layer at the position of the first selected
    ''' row, makes it the working image, then removes and disposes the source rows and renumbers
    ''' every row.
    ''' </summary>
    Private Sub tsmiLayerMerge_Click(sender As Object, e As EventArgs) Handles tsmiLayerMerge.Click

        Dim curLayer As cLayer

        '統合対象の色を取得する
        Dim lstColor As New List(Of Color)
        Dim lstEnable As New List(Of Boolean)
        Dim SelectedRows As List(Of DataGridViewRow)
        Dim bFound As Boolean
        Dim nInsertTargetIndex As Integer = Integer.MaxValue
        SelectedRows = SelectedCellsToSelectedRows()
        ' At least one row must be selected; the insert position is the index of the first row
        ' that SelectedCellsToSelectedRows returns.
        nInsertTargetIndex = SelectedRows(0).Index

        '選択レイヤーの種類を調べる
        'マージは特殊レイヤーを含まない事
        For i As Integer = 0 To SelectedRows.Count - 1
            curLayer = SelectedRows(i).Tag
            If curLayer.Kind <> LayerKind.Basic Then
                MsgBox("マージに特殊レイヤーを含む事はできません。", MsgBoxStyle.Exclamation, "マージ")
                Return
            End If
        Next
        '選択レイヤーの色リスト及び色の有効リストを作る
        For i As Integer = 0 To SelectedRows.Count - 1
            curLayer = SelectedRows(i).Tag
            For j As Integer = 0 To curLayer.lstColors.Count - 1
                bFound = False
                For k As Integer = 0 To lstColor.Count - 1
                    If RGBCompaire(lstColor(k), curLayer.lstColors(j)) Then
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    lstColor.Add(curLayer.lstColors(j))
                    lstEnable.Add(curLayer.lstEnable(j))
                End If
            Next
        Next
        '有効な色の色リストを作成してレイヤー統合する
        Dim lstDummy As New List(Of Color)
        For i As Integer = 0 To lstEnable.Count - 1
            If lstEnable(i) Then lstDummy.Add(lstColor(i))
        Next
        'レイヤー統合のベースになるビットマップを作る
        Dim bmpMerge As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        Dim gMerge As Graphics = Graphics.FromImage(bmpMerge)
        '特殊レイヤー以外を上位にしてレイヤー統合していく
        For i As Integer = 0 To SelectedRows.Count - 1
            curLayer = SelectedRows(i).Tag
            Dim bmpLayer As New Bitmap(curLayer.bmp)
            bmpLayer.MakeTransparent(Color.White)
            gMerge.DrawImage(bmpLayer, 0, 0)
            bmpLayer.Dispose()
        Next
        gMerge.Dispose()
        Dim newLayer As New cLayer(bmpMerge, lstColor)
        newLayer.lstEnable = lstEnable
        p_bmpAlt.ResetBmps(New Bitmap(bmpMerge))
        ' m_imgBinary takes bmpMerge itself, and p_bmpAlt and the backup get copies.
        m_imgBinary = bmpMerge
        If Not m_imgBinaryBackup Is Nothing Then
            m_imgBinaryBackup.Dispose()
        End If
        m_imgBinaryBackup = New Bitmap(m_imgBinary)

        '統合レイヤー行を追加する
        Dim newRow As New DataGridViewRow
        newRow.Height = 32
        newRow.CreateCells(dgvLayer)
        newRow.Cells(0).Value = MakeThumbnail(bmpMerge)
        ' & binds looser than +, so index 2 gives the name "レイヤー3"; every name is rewritten again
        ' in the renumbering loop below.
        newRow.Cells(1).Value = "レイヤー" & nInsertTargetIndex + 1
        newRow.Tag = newLayer
        ' The new row is inserted before the source rows are removed, so their Tag layers are
        ' still valid while they are cleaned up.
        dgvLayer.Rows.Insert(nInsertTargetIndex, newRow)
        dgvLayer.CurrentCell = dgvLayer.Rows(nInsertTargetIndex).Cells(0)

        'バイナリの表示を更新する
        '透過して白背景にする
        Dim bmpWorkTransparency As New Bitmap(bmpMerge)
        bmpWorkTransparency.MakeTransparent(Color.White)

        Dim bmpDisplay As New Bitmap(p_bmpSrc.bmpAppliedEffect.Width, p_bmpSrc.bmpAppliedEffect.Height)
        DrawCheckPattern(bmpDisplay)
        gMerge = Graphics.FromImage(bmpDisplay)
        gMerge.DrawImage(bmpWorkTransparency, 0, 0)
        gMerge.Dispose()
        bmpWorkTransparency.Dispose()
        pbxCombine.Image = imglstEtc.Images("CombineBlack")
        pbxBinary.Enabled = True
        If Not pbxBinary.Image Is Nothing Then
            pbxBinary.Image.Dispose()
        End If
        pbxBinary.Image = bmpDisplay

        ' Setting -1 clears the previous-row marker before removing rows raises selection events.
        m_nLayerPrevRow = -1

        'アンセレクトイベントが発生するので
        '統合元レイヤーを削除する（後片付け）
        For i As Integer = 0 To SelectedRows.Count - 1
            ' Both the thumbnail and the layer bitmap of each source row are disposed before the
            ' row leaves the grid.
            Dim bmp As Bitmap = SelectedRows(i).Cells(0).Value
            If Not bmp Is Nothing Then bmp.Dispose()
            curLayer = SelectedRows(i).Tag
            If Not curLayer.bmp Is Nothing Then curLayer.bmp.Dispose()
            dgvLayer.Rows.Remove(SelectedRows(i))
        Next
        '行番号の更新
        For i As Integer = 0 To dgvLayer.Rows.Count - 1
            curLayer = dgvLayer.Rows(i).Tag
            Dim lyrText As String = "レイヤー" & i + 1
            If curLayer.Kind <> LayerKind.Basic Then lyrText &= "*"
            dgvLayer.Rows(i).Cells(1).Value = lyrText
        Next

        dgvLayer.ClearSelection()

    End Sub

#Region "プレビュー"

    Private Sub pnlSource_Scroll(sender As Object, e As ScrollEventArgs) Handles pnlSource.Scroll
        MoveLinkageScrollableControl(pnlSource, pnlFilted)
    End Sub

    Private Sub pnlFilted_Scroll(sender As Object, e As ScrollEventArgs) Handles pnlFilted.Scroll
        MoveLinkageScrollableControl(pnlFilted, pnlSource)
    End Sub

    Private Sub pnlFilted_MouseWheel(sender As Object, e As MouseEventArgs) Handles pnlFilted.MouseWheel
        MoveLinkageScrollableControl(pnlFilted, pnlSource)
    End Sub

    ''' <summary>
    ''' Copies one panel's scroll offsets to the other; the offsets are set as positive values, so
    ''' both panels show the same region.
    ''' </summary>
    Private Sub MoveLinkageScrollableControl(self As Panel, linkage As Panel)
        Dim nH As Integer = self.HorizontalScroll.Value
        Dim nV As Integer = self.VerticalScroll.Value
        linkage.AutoScrollPosition = New Point(nH, nV)
    End Sub

    Private Sub pbxSource_MouseWheel(sender As Object, e As MouseEventArgs) Handles pbxSource.MouseWheel
        ImageResizeByWheel(e.Delta)
    End Sub

    Private Sub pnlSource_MouseWheel(sender As Object, e As MouseEventArgs) Handles pnlSource.MouseWheel
        ImageResizeByWheel(e.Delta)
    End Sub

    ''' <summary>
    ''' Zooms the source preview by 10 percent per wheel step within 100 to 400 percent, always
    ''' scaling from the unzoomed effect image.
    ''' </summary>
    Private Sub ImageResizeByWheel(nDelta As Integer)

        ' A previous zoomed bitmap is disposed, but the shared effect image itself is never
        ' disposed here.
        If pbxSource.Image IsNot p_bmpSrc.bmpAppliedEffect Then
            pbxSource.Image.Dispose()
        End If

        If nDelta > 0 Then
            m_nExpandRate += 10
            If m_nExpandRate > 400 Then m_nExpandRate = 400
        Else
            m_nExpandRate -= 10
            If m_nExpandRate < 100 Then m_nExpandRate = 100
        End If

        ' Example: at 150 percent an 800 x 600 source gives 1200 x 900.
        Dim w As Integer = p_bmpSrc.bmpAppliedEffect.Width * m_nExpandRate / 100
        Dim h As Integer = p_bmpSrc.bmpAppliedEffect.Height * m_nExpandRate / 100
        Dim bmpExpand = New Bitmap(w, h)
        Dim g As Graphics = Graphics.FromImage(bmpExpand)
        g.DrawImage(p_bmpSrc.bmpAppliedEffect, 0, 0, bmpExpand.Width, bmpExpand.Height)
        g.Dispose()

        pbxSource.Image = bmpExpand

    End Sub


    Private Sub pbxPreviewWholeImage_Click(sender As Object, e As EventArgs) Handles pbxPreviewWholeImage.Click

        ' Opens only once a processed image exists; the dialog gets the original image and a copy
        ' of the processed one and is disposed after it closes.
        If Not p_bmpAlt.bmpAppliedEffect Is Nothing Then
            Dim f As New frmImageFilterPreviewWhole
            f.imgSource = p_bmpSrc.bmpOrigin
            f.imgProcess = New Bitmap(p_bmpAlt.bmpAppliedEffect)
            f.sTempFile = m_sTempFile
            f.sQuickFile = m_sQuickFile
            f.ShowDialog(Me)
            f.Dispose()
        End If

    End Sub

#End Region

#Region "元画像へのスライダバー制御"

    ''' <summary>
    ''' Each scroll only restarts the timer and updates the text box, so the costly filter runs in
    ''' the Tick handler.
    ''' </summary>
    Private Sub trbContrast_Scroll(sender As Object, e As EventArgs) Handles trbContrastBefore.Scroll

        tmrContrastBefore.Stop()  'まず、タイマーを停止する
        txbContrastBefore.Text = trbContrastBefore.Value
        Application.DoEvents()    '再描画を実行する
        tmrContrastBefore.Start() 'タイマーを再開する

    End Sub

    ''' <summary>
    ''' The filter runs only once the slider value matches the one recorded at the previous tick.
    ''' Example: moved to 10, the first tick records 10 and restarts; if it is still 10 at the next
    ''' tick, the filter is applied.
    ''' </summary>
    Private Sub tmrContrast_Tick(sender As Object, e As EventArgs) Handles tmrContrastBefore.Tick

        tmrContrastBefore.Stop()
        If trbContrastBefore.Value <> m_nContrastBefore Then
            m_nContrastBefore = trbContrastBefore.Value
            tmrContrastBefore.Start()
            Return
        End If
        ApplyFilterAllBefore()

    End Sub

    Private Sub trbBrightnessBefore_Scroll(sender As Object, e As EventArgs) Handles trbBrightnessBefore.Scroll

        tmrBrightnessBefore.Stop()  'まず、タイマーを停止する
        txbBrightnessBefore.Text = trbBrightnessBefore.Value
        Application.DoEvents()    '再描画を実行する
        tmrBrightnessBefore.Start() 'タイマーを再開する

    End Sub

    Private Sub tmrBrightnessBefore_Tick(sender As Object, e As EventArgs) Handles tmrBrightnessBefore.Tick

        tmrBrightnessBefore.Stop()
        If trbBrightnessBefore.Value <> m_nBrightnessBefore Then
            m_nBrightnessBefore = trbBrightnessBefore.Value
            tmrBrightnessBefore.Start()
            Return
        End If
        ApplyFilterAllBefore()

    End Sub

    Private Sub trbGannerBefore_Scroll(sender As Object, e As EventArgs) Handles trbGammerBefore.Scroll

        tmrGammerBefore.Stop()  'まず、タイマーを停止する
        ' The gamma trackbar holds tenths, so 15 is shown as 1.5.
        txbGammerBefore.Text = trbGammerBefore.Value / 10
        Application.DoEvents()    '再描画を実行する
        tmrGammerBefore.Start() 'タイマーを再開する

    End Sub

    Private Sub tmrGammerBefore_Tick(sender As Object, e As EventArgs) Handles tmrGammerBefore.Tick

        tmrGammerBefore.Stop()
        If trbGammerBefore.Value <> m_nGammerBefore Then
            m_nGammerBefore = trbGammerBefore.Value
            tmrGammerBefore.Start()
            Return
        End If
        ApplyFilterAllBefore()

    End Sub

    ''' <summary>
    ''' Reapplies brightness, contrast and gamma to the source, passing gamma in tenths as the
    ''' trackbar holds it, then gives the preview and thumbnail fresh copies so each owns its own
    ''' bitmap.
    ''' </summary>
    Private Sub ApplyFilterAllBefore()

        Cursor.Current = Cursors.WaitCursor

        p_bmpSrc.ApplyBasicEffectBefore(trbBrightnessBefore.Value, trbContrastBefore.Value, trbGammerBefore.Value)

        If Not pbxSource.Image Is Nothing Then pbxSource.Image.Dispose()
        pbxSource.Image = New Bitmap(p_bmpSrc.bmpAppliedEffect)
        If Not pbxSourceThumbnail.Image Is Nothing Then pbxSourceThumbnail.Image.Dispose()
        pbxSourceThumbnail.Image = New Bitmap(p_bmpSrc.bmpAppliedEffect)

        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "前景色の明度調整"

    ''' <summary>
    ''' Ignored until a processed image exists; the debounce works like the source-side sliders.
    ''' </summary>
    Private Sub trbBrightnessAfter_Scroll(sender As Object, e As EventArgs) Handles trbBrightnessAfter.Scroll

        If p_bmpAlt.bmpAppliedEffect Is Nothing Then Return

        tmrBrightnessAfter.Stop()
        txbBrightnessAfter.Text = trbBrightnessAfter.Value
        Application.DoEvents()
        tmrBrightnessAfter.Start()

    End Sub

    ''' <summary>
    ''' Same two-tick debounce as the source sliders, but once the value settles it reapplies the
    ''' foreground filters.
    ''' </summary>
    Private Sub tmrBrightnessAfter_Tick(sender As Object, e As EventArgs) Handles tmrBrightnessAfter.Tick

        tmrBrightnessAfter.Stop()
        If trbBrightnessAfter.Value <> m_nBrightnessAfter Then
            m_nBrightnessAfter = trbBrightnessAfter.Value
            tmrBrightnessAfter.Start()
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        ApplyFilterAllAfter()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "前景色のコントラスト調整"

    Private Sub trbContrastAfter_Scroll(sender As Object, e As EventArgs) Handles trbContrastAfter.Scroll

        If p_bmpAlt.bmpAppliedEffect Is Nothing Then Return

        tmrContrastAfter.Stop()
        txbContrastAfer.Text = trbContrastAfter.Value
        Application.DoEvents()
        tmrContrastAfter.Start()

    End Sub

    Private Sub tmrContrastAfter_Tick(sender As Object, e As EventArgs) Handles tmrContrastAfter.Tick

        tmrContrastAfter.Stop()
        If trbContrastAfter.Value <> m_nContrastAfter Then
            m_nContrastAfter = trbContrastAfter.Value
            tmrContrastAfter.Start()
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        ApplyFilterAllAfter()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

#Region "前景色のガンマ調整"

    Private Sub trbGammerAfter_Scroll(sender As Object, e As EventArgs) Handles trbGammerAfter.Scroll

        If p_bmpAlt.bmpAppliedEffect Is Nothing Then Return

        tmrGammerAfter.Stop()
        txbGammerAfter.Text = trbGammerAfter.Value / 10
        Application.DoEvents()
        tmrGammerAfter.Start()

    End Sub

    Private Sub tmrGammerAfter_Tick(sender As Object, e As EventArgs) Handles tmrGammerAfter.Tick

        tmrGammerAfter.Stop()
        If trbGammerAfter.Value <> m_nGammerAfter Then
            m_nGammerAfter = trbGammerAfter.Value
            tmrGammerAfter.Start()
            Return
        End If
        Cursor.Current = Cursors.WaitCursor
        ApplyFilterAllAfter()
        Cursor.Current = Cursors.Default

    End Sub

#End Region

End Class
