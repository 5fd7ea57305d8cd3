' Turns the source image into a stacked multi-colour poster of up to five layers, previews it,
' inserts the result into the active PowerPoint slide, and keeps named settings profiles in an XML
' file. ApplyAny blurs a copy of m_imgOrigin, thresholds it once per layer into m_arrLayer
' bitmaps, and composites them twice: over white into m_imgBinary and over a checker pattern into
' pbxBinary.Image for display. Profile selection, colour edits and colour-count changes all write
' into the layer controls first and then call ApplyAny, so the controls must hold their values
' before each rebuild. InsertToSlideCtrl reads the bitmaps from the last rebuild, and CloseCtrl
' releases them, so insertion must come before closing. m_bShift is set by the form's key events
' and switches swatch clicks between setting a colour and picking one into m_pbxPaletteSelected.
Imports Microsoft.Office.Interop

Partial Public Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

    Private Sub pbxPreviewWholeImageAny_Click(sender As Object, e As EventArgs) Handles pbxPreviewWholeImageAny.Click
        ' Nothing to show until a preview exists; the dialog gets a new Bitmap copy so it does not
        ' depend on the preview image, which later rebuilds dispose.
        If pbxBinary.Image Is Nothing Then Return

        Dim frmNew As New frmImageFilterPreviewWhole
        frmNew.imgSource = m_imgAtom
        frmNew.imgProcess = New Bitmap(pbxBinary.Image)
        frmNew.sTempFile = m_sTempFile
        frmNew.sQuickFile = m_sQuickFile
        frmNew.ShowDialog(Me)

    End Sub

    Private Sub pbxBinaryInsertToSlide_Click(sender As Object, e As EventArgs) Handles pbxBinaryInsertToSlide.Click
        Me.InsertToSlideCtrl()
    End Sub

    Private Sub pbxExit_Click(sender As Object, e As EventArgs) Handles pbxExit.Click
        Me.CloseCtrl()
    End Sub

    ''' <summary>
    ''' Order matters: CloseCtrl releases the layer bitmaps that InsertToSlideCtrl reads, so
    ''' inserting must come first.
    ''' </summary>
    Private Sub pbxBinaryInsertToSlideExit_Click(sender As Object, e As EventArgs) Handles pbxBinaryInsertToSlideExit.Click
        Me.InsertToSlideCtrl()
        Me.CloseCtrl()
    End Sub

    ''' <summary>
    ''' 操作タブにしたがって、スライドに挿入
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InsertToSlideCtrl()


        ' Select Case True runs the first branch whose condition is true, which here means the
        ' branch for the currently selected operation tab.
        Select Case True
            Case tbcOperation.SelectedTab Is tbpSource
                ' ■ソースタブの場合
                cShapeUtil.InsertToSlide(m_imgBinary, True, Color.White, m_sTempFile)

            ' On the filter tab the layers are either flattened into one picture or inserted as
            ' separate shapes and then grouped.
            Case tbcOperation.SelectedTab Is tbpAny
                ' ■フィルタープレビュータブの場合
                If ckbxCombineLayer.Checked = True Then
                    ' レイヤー複合の場合
                    Dim bmpLaySrc As Bitmap = m_arrLayer(0).bmp
                    ' The canvas copies layer 0's size and pixel format, so layer 0 must have been
                    ' built by ApplyAny. Unlike ApplyAny, it is not filled with white first, so
                    ' pixels that no layer covers keep the new bitmap's initial contents.
                    Dim bmpCombine As New Bitmap(bmpLaySrc.Width, bmpLaySrc.Height, bmpLaySrc.PixelFormat)
                    CombineLayers(bmpCombine)
                    Dim shapeMade As Microsoft.Office.Interop.PowerPoint.Shape = cShapeUtil.InsertToSlide(bmpCombine, ckbxTransparent.Checked, pbxSingleTransparentColor.BackColor, m_sTempFile)
                    shapeMade.Select(True)
                    ' The flattened bitmap is only needed for the insert call and is released
                    ' right after it.
                    bmpCombine.Dispose()
                Else
                    ' レイヤー個別の場合
                    Dim arrShape As New List(Of Microsoft.Office.Interop.PowerPoint.Shape)
                    ' Walks all five slots in stacking order and skips any slot whose bitmap is
                    ' Nothing, so only layers that exist become shapes.
                    For i As Integer = 0 To 4
                        Dim bmpLay As Bitmap = m_arrLayer(i).bmp
                        If bmpLay Is Nothing = False Then
                            Dim shapeMade As Microsoft.Office.Interop.PowerPoint.Shape
                            shapeMade = cShapeUtil.InsertToSlide(bmpLay, True, pbxSingleTransparentColor.BackColor, m_sTempFile)

                            arrShape.Add(shapeMade)

                            ' Layer 0's shape replaces the slide selection and each later shape is
                            ' added to it. The selection therefore ends up holding just the
                            ' inserted shapes, which the Group call below relies on.
                            If i = 0 Then
                                shapeMade.Select(True)
                            Else
                                shapeMade.Select(False)
                            End If
                        End If
                    Next

                    Dim oneGroup As PowerPoint.Shape
                    ' Grouping runs only when at least two shapes were made; for example, three
                    ' colours give three selected shapes and one group. The group is built from
                    ' the active window's selection, not from arrShape.
                    If arrShape.Count > 1 Then
                        oneGroup = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
                        oneGroup.Select(True)
                    End If
                End If

            Case tbcOperation.SelectedTab Is tbpSingle
                ' The single-colour tab inserts the preview image as shown, with transparency from
                ' the checkbox and the background swatch as the transparent colour.
                cShapeUtil.InsertToSlide(pbxBinary.Image, ckbxTransparent.Checked, pbxSingleTransparentColor.BackColor, m_sTempFile)

            Case tbcOperation.SelectedTab Is tbpTool
                ' The tool tab always inserts with white treated as transparent.
                cShapeUtil.InsertToSlide(pbxBinary.Image, True, Color.White, m_sTempFile)

            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' 戻る（キャンセル・×ボタン）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CloseCtrl()

        ' A failure while releasing layer bitmaps is reported, but the form still closes.
        Try
            Me.RemoveBatchLayerData()
        Catch ex As Exception
            MsgBox("レイヤービットマップの解放に失敗しました。", MsgBoxStyle.Exclamation, "終了")
        End Try

        ' Cancel is returned even after an insert-and-close, so callers cannot use DialogResult to
        ' tell whether anything was inserted.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' 二色化専用色塗り
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxColorPaint_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxColorPaintSingle.MouseDown, pbxSingleTransparentColor.MouseDown

        ' オリジナルがなければ何もしない
        If pbxBinary.Image Is Nothing Then
            ' Guards the recolouring below, which reads pbxBinary.Image.
            MsgBox("加工画像が読み込まれていません。", MsgBoxStyle.Exclamation, "2色化")
            Exit Sub
        End If

        ' ダイアログの表示をどうするか？
        Dim pbxTarget As PictureBox = DirectCast(sender, PictureBox)
        Dim clReplace As Color
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' A left click takes the colour currently held in the palette swatch
                ' m_pbxPaletteSelected.
                clReplace = m_pbxPaletteSelected.BackColor
            Case Windows.Forms.MouseButtons.Right
                Dim dlgColor As New ColorDialog()
                dlgColor.Color = pbxTarget.BackColor
                dlgColor.AllowFullOpen = True
                dlgColor.FullOpen = True
                dlgColor.SolidColorOnly = False
                ' A right click asks for a colour starting from the swatch's own colour;
                ' cancelling leaves the image and the swatch untouched.
                If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    clReplace = dlgColor.Color
                Else
                    Exit Sub
                End If
        End Select

        ' 2色化の色の置換対象色と背景色
        ' 背景色と同一の場合、意味がないので中止
        Select Case True
            ' The fill colour and the background colour must stay different, or the two-colour
            ' image would collapse into one colour.
            Case pbxTarget Is pbxColorPaintSingle
                If clReplace = pbxSingleTransparentColor.BackColor Then
                    MsgBox("指定色は背景色と同じです。", MsgBoxStyle.Exclamation, "2色化")
                    Exit Sub
                End If
            Case pbxTarget Is pbxSingleTransparentColor
                If clReplace = pbxColorPaintSingle.BackColor Then
                    MsgBox("指定色は塗りつぶし色と同じです。", MsgBoxStyle.Exclamation, "2色化")
                    Exit Sub
                End If
        End Select

        ' 色の置換実行
        Cursor.Current = Cursors.WaitCursor
        ' The swatch still holds its old colour here, so that old colour is the one replaced in
        ' the image. The swatch takes the new colour only after the replacement.
        Dim bmpNew As Bitmap = evnobex.evnobexBitmap.ReplaceColor(pbxBinary.Image, pbxTarget.BackColor, clReplace)
        Cursor.Current = Cursors.Default

        pbxTarget.BackColor = clReplace
        ' m_imgBinary is excluded from disposal because it is still used for source-tab insertion
        ' and compositing.
        If pbxBinary.Image Is Nothing = False AndAlso pbxBinary.Image IsNot m_imgBinary Then pbxBinary.Image.Dispose()
        pbxBinary.Image = bmpNew

    End Sub

    ''' <summary>
    ''' 現在の状態で適用
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplyAny()

        ' レイヤーデータを解放
        Me.RemoveBatchLayerData()

        ' 加工オリジナル
        Dim bmpGet As New Bitmap(m_imgOrigin)

        ' ボカシを施す
        Dim bmpBlur As Bitmap = Me.ApplyBlur(bmpGet)
        ' When ApplyBlur returns a bitmap, the unblurred copy is disposed and the blurred one is
        ' used. When it returns Nothing, the copy is used as is.
        If bmpBlur Is Nothing = False Then bmpGet.Dispose() : bmpGet = bmpBlur

        ' レイヤーを作成
        Dim bmpLay As Bitmap
        ' One layer is built per colour; for example, nudColorNumber = 3 builds slots 0, 1 and 2.
        ' Later slots stay as RemoveBatchLayerData left them.
        For icLay As Integer = 0 To Convert.ToInt32(nudColorNumber.Value - 1)
            Dim clLayer As Color = m_arrLayer(icLay).pbxColor.BackColor
            ' Each layer is a grayscale threshold of the same blurred image at that layer's
            ' trackbar value, drawn in the background colour and the layer's own colour.
            bmpLay = evnobex.evnobexBitmap.Create2ColorImageGrayscale(bmpGet, m_arrLayer(icLay).trbThreshold.Value, pbxSingleTransparentColor.BackColor, clLayer)
            ' Background pixels become transparent so lower layers show through when stacked. A layer
            ' whose colour matches the background therefore vanishes completely.
            bmpLay.MakeTransparent(pbxSingleTransparentColor.BackColor)
            ' The slot owns this bitmap until the next RemoveBatchLayerData.
            m_arrLayer(icLay).bmp = bmpLay
        Next

        ' 合併処理
        bmpLay = m_arrLayer(0).bmp
        ' The insertion composite starts from opaque white, so the stacked transparent layers are
        ' flattened onto white.
        Dim bmpCombine As New Bitmap(bmpLay.Width, bmpLay.Height, bmpLay.PixelFormat)
        Dim gCombine As Graphics = Graphics.FromImage(bmpCombine)
        gCombine.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpCombine.Width, bmpCombine.Height))
        gCombine.Dispose()
        Me.CombineLayers(bmpCombine)
        ' m_imgBinary keeps the white-backed composite for source-tab insertion.
        m_imgBinary = bmpCombine

        ' 市松模様作成
        Dim bmpCheck As New Bitmap(bmpLay.Width, bmpLay.Height, bmpLay.PixelFormat)
        ' The preview uses a separate composite over a checker pattern so that areas left
        ' transparent by every layer show as a checkerboard, not white.
        DrawCheckPattern(bmpCheck)
        Me.CombineLayers(bmpCheck)
        ' Releases the previous preview before it is replaced.
        If pbxBinary.Image Is Nothing = False Then pbxBinary.Image.Dispose()
        pbxBinary.Image = bmpCheck

    End Sub

    ''' <summary>
    ''' 市松模様を描く
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <remarks></remarks>
    Private Sub DrawCheckPattern(ByVal bmpSrc As Bitmap)

        ' 2px空いている複数の四角で幾何学模様
        Dim icHorizontal As Integer = bmpSrc.Width \ 20 + 1 ' 10+2pxごとに四角
        ' Counts include one extra square so that partial squares at the right and bottom edges
        ' are drawn. For example, width 105 gives 105 \ 20 + 1 = 6, and the loop's 0..6 yields 7
        ' squares per row; anything beyond the bitmap is clipped.
        Dim icVertical As Integer = bmpSrc.Height \ 10 + 1  ' 10+0pxごとに四角
        Dim rcOneSquare As New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height)

        ' 描画先オブジェクト
        Dim gDraw As Graphics = Graphics.FromImage(bmpSrc)
        ' White base; grey 10x10 squares on top make the checkerboard.
        gDraw.FillRectangle(Brushes.White, rcOneSquare)

        ' 交互に四角を描画
        For icV As Integer = 0 To icVertical
            For icH As Integer = 0 To icHorizontal
                ' Even rows start at x = 0 and odd rows at x = 10, with a 20 px pitch, so grey and
                ' white alternate both across and down.
                If icV Mod 2 = 0 Then
                    rcOneSquare = New Rectangle(icH * 20, icV * 10, 10, 10)
                Else
                    rcOneSquare = New Rectangle(10 + icH * 20, icV * 10, 10, 10)
                End If

                gDraw.FillRectangle(Brushes.LightGray, rcOneSquare)

            Next
        Next

        gDraw.Dispose()

    End Sub


    ''' <summary>
    ''' レイヤーを合併
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <remarks></remarks>
    Private Sub CombineLayers(ByVal bmpSrc As Bitmap)

        ' 描画先オブジェクト
        Dim gDraw As Graphics = Graphics.FromImage(bmpSrc)

        ' ０～４までのレイヤーを描画
        For Each udtOne As cLayer In m_arrLayer
            ' gDraw was created from the target before this reassignment, so reusing the parameter
            ' only changes which layer is read; drawing still goes to the original bitmap.
            bmpSrc = udtOne.bmp
            ' Layers are drawn in slot order at the origin at their own size, so slot 4 ends up on
            ' top of slot 0 and empty slots are skipped.
            If bmpSrc Is Nothing = False Then gDraw.DrawImage(bmpSrc, 0, 0, bmpSrc.Width, bmpSrc.Height)
        Next

        gDraw.Dispose()

    End Sub


    ''' <summary>
    ''' 閾値のトラックバー設定（Blur・下限・色数）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cbxProfile_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxProfile.SelectedIndexChanged
        ' The controls are loaded from the chosen profile first so that ApplyAny rebuilds with the
        ' new values.
        Me.SetBinaryThreshold()
        Cursor.Current = Cursors.WaitCursor
        Me.ApplyAny()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' 全ての値を初期値に戻す
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnInitValue_Click(sender As Object, e As EventArgs) Handles btnInitValue.Click

        ' Anything other than Yes leaves every setting as it is.
        If MsgBox("全ての値を初期値に戻します。" & ControlChars.NewLine & ControlChars.NewLine & _
                  "よろしいですか？", _
                  MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "初期値に戻す") <> MsgBoxResult.Yes Then Exit Sub

        ' The direct colour goes back to the initial swatch before the layer colours are generated
        ' from it.
        pbxColorDirect.BackColor = pbxColorInit.BackColor

        Me.SetBinaryThreshold()
        ' Runs after SetBinaryThreshold, so the generated layer colours overwrite the colours the
        ' profile has just set.
        Me.SetLayerColorAll(Convert.ToInt32(nudColorNumber.Value))

        Cursor.Current = Cursors.WaitCursor
        Me.ApplyAny()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' 任意色を指定色に初期化
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSetColorInit_Click(sender As Object, e As EventArgs) Handles btnSetColorInit.Click
        ' Only the swatch changes; nothing is rebuilt until the layer colours are generated or
        ' applied.
        pbxColorDirect.BackColor = pbxColorInit.BackColor
    End Sub

    ''' <summary>
    ''' リロード
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxProfileReload_Click(sender As Object, e As EventArgs) Handles pbxProfileReload.Click
        ' Reapplies the selected profile's stored values, discarding unsaved edits to the
        ' controls.
        Me.SetBinaryThreshold()
        Cursor.Current = Cursors.WaitCursor
        Me.ApplyAny()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' ２値化用の閾値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetBinaryThreshold()

        ' Expects the selected combo item to be an evnobexComboItem wrapping a cCbxItemProfile.
        Dim udtProf As cCbxItemProfile = DirectCast(DirectCast(cbxProfile.SelectedItem, evnobex.evnobexComboItem).Value, cCbxItemProfile)

        ' ボカシ量
        trbBlur.Value = udtProf.nBlur
        ' The text box mirrors the trackbar value after the trackbar has applied its own range to
        ' the profile value.
        txbBlue.Text = trbBlur.Value
        ' If this changes the value, nudColorNumber_ValueChanged fires and, outside the source
        ' tab, rebuilds the layers with the thresholds still on screen. The callers rebuild again
        ' afterwards.
        nudColorNumber.Value = udtProf.nColorNumber
        nudThresholdWidth.Value = udtProf.nColorIncrement

        ' 閾値
        Dim aryLayerActively As List(Of Integer) = udtProf.lstVal
        ' Profiles may list fewer thresholds than layers; colours are read for all five slots, so
        ' lstCl must hold five entries.
        Dim icLayer As Integer = 0
        ' Every slot from 0 through 4 is written, including those beyond the colour count, so no
        ' stale threshold remains from an earlier profile.
        Do
            ' 色
            m_arrLayer(icLayer).pbxColor.BackColor = udtProf.lstCl(icLayer)

            ' 閾値
            If icLayer >= aryLayerActively.Count Then
                ' Slots without a stored threshold get 255. For example, lstVal {80, 160} leaves
                ' slots 2, 3 and 4 at 255.
                m_arrLayer(icLayer).txbThresholdValue.Text = 255
                m_arrLayer(icLayer).trbThreshold.Value = 255
            Else
                m_arrLayer(icLayer).txbThresholdValue.Text = aryLayerActively(icLayer)
                m_arrLayer(icLayer).trbThreshold.Value = aryLayerActively(icLayer)
            End If

            ' 色数による使用可否
            If icLayer >= nudColorNumber.Value Then
                ' Slots at or beyond the colour count are disabled but keep their values.
                m_arrLayer(icLayer).pbxColor.Enabled = False
                m_arrLayer(icLayer).trbThreshold.Enabled = False
            Else
                m_arrLayer(icLayer).pbxColor.Enabled = True
                m_arrLayer(icLayer).trbThreshold.Enabled = True
            End If

            ' Records the threshold each slot ends up with after this load.
            m_arrThresholdTemp(icLayer) = m_arrLayer(icLayer).trbThreshold.Value

            icLayer += 1
        Loop Until icLayer > 4

    End Sub

    ''' <summary>
    ''' いつでも色を２色化および依存項目を自動生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetLayerColorAll(ByVal nColors As Integer)

        ' ベース色、増分
        Dim ccEach As Integer = pbxColorDirect.BackColor.R
        ' The direct colour's R, G and B are used as three separate channel bases.
        Dim ccInit As Integer = pbxColorDirect.BackColor.G
        Dim ccInfo As Integer = pbxColorDirect.BackColor.B
        ' The same step is applied to all three channels for each successive layer.
        Dim nIncrement As Integer = nudThresholdWidth.Value

        ' ベース色を算出
        Dim nIncreasing As Integer = CInt((nColors - nColors Mod 2) * nIncrement / 2)
        Dim nColorEach As Integer = ccEach + nIncreasing
        Dim nColorInit As Integer = ccInit + nIncreasing
        Dim nColorInfo As Integer = ccInfo + nIncreasing

        ' 色を設定
        For icColor As Integer = 0 To nColors - 1
            ' Each channel is clamped to 0..255 only for the colour written, while the running
            ' value keeps stepping unclamped. For example, base 240, step 30 and 3 colours give
            ' 270 → 255, then 240, then 210.
            Dim nColorEachR As Integer = nColorEach
            If nColorEach > 255 Then
                nColorEachR = 255
            ElseIf nColorEach < 0 Then
                nColorEachR = 0
            End If
            Dim nColorInitG As Integer = nColorInit
            If nColorInit > 255 Then
                nColorInitG = 255
            ElseIf nColorInit < 0 Then
                nColorInitG = 0
            End If
            Dim nColorInfoB As Integer = nColorInfo
            If nColorInfo > 255 Then
                nColorInfoB = 255
            ElseIf nColorInfo < 0 Then
                nColorInfoB = 0
            End If

            ' Only the first nColors slots are recoloured; later slots keep their colours.
            m_arrLayer(icColor).pbxColor.BackColor = Color.FromArgb(nColorEachR, nColorInitG, nColorInfoB)
            nColorEach -= nIncrement
            nColorInit -= nIncrement
            nColorInfo -= nIncrement
        Next

    End Sub

    ''' <summary>
    ''' パレットに取り込む
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxColorInit_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxColorInit.MouseDown
        Dim pbxTarget As PictureBox = DirectCast(sender, PictureBox)
        Select Case e.Button
            Case MouseButtons.Left
                ' The initial colour can only be picked into the palette with Shift held; a plain
                ' click does nothing.
                If m_bShift = True Then
                    ' 左＋シフト＝取り込み
                    m_pbxPaletteSelected.BackColor = pbxTarget.BackColor
                End If
        End Select
    End Sub


    ''' <summary>
    ''' 任意色
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxAnyColor_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxColorDirect.MouseDown, pbxColorReplaceDest.MouseDown, pbxColorReplaceSrc.MouseDown
        ' ダイアログの表示をどうするか？
        Dim pbxTarget As PictureBox = DirectCast(sender, PictureBox)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' Without Shift a left click paints the palette colour into the swatch; with Shift
                ' it copies the swatch into the palette. No rebuild follows, so these swatches
                ' affect the image only through later actions.
                If m_bShift = False Then
                    ' 色セット
                    pbxTarget.BackColor = m_pbxPaletteSelected.BackColor
                Else
                    ' 色を拾う
                    m_pbxPaletteSelected.BackColor = pbxTarget.BackColor
                End If
            Case Windows.Forms.MouseButtons.Right
                Dim dlgColor As New ColorDialog()
                dlgColor.Color = pbxTarget.BackColor
                dlgColor.AllowFullOpen = True
                dlgColor.FullOpen = True
                dlgColor.SolidColorOnly = False
                ' Cancelling the colour dialog leaves the swatch unchanged.
                If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    pbxTarget.BackColor = dlgColor.Color
                End If
        End Select

    End Sub

    ''' <summary>
    ''' シフト押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmImageFilterBinary_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' m_bShift stays set until a key-up event arrives with Shift no longer held.
        If e.Shift = True Then
            m_bShift = True
        End If
    End Sub

    ''' <summary>
    ''' シフト喪失
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmImageFilterBinary_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' Releasing another key while Shift is still down does not clear the flag.
        If e.Shift = False Then
            m_bShift = False
        End If
    End Sub


    ''' <summary>
    ''' パレット描画（パレットに切り替えるだけです）
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxLayerColor_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxLayerColor3.MouseDown, pbxLayerColor0.MouseDown, pbxLayerColor1.MouseDown, pbxLayerColor2.MouseDown, pbxLayerColor4.MouseDown

        ' ダイアログの表示をどうするか？
        Dim pbxTarget As PictureBox = DirectCast(sender, PictureBox)
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                ' Same set-or-pick rule as the other swatches, but here the change feeds straight
                ' into the layer colours.
                If m_bShift = False Then
                    ' ひとつ設定
                    pbxTarget.BackColor = m_pbxPaletteSelected.BackColor
                Else
                    ' 色を拾う
                    m_pbxPaletteSelected.BackColor = pbxTarget.BackColor
                End If
            Case Windows.Forms.MouseButtons.Right
                Dim dlgColor As New ColorDialog()
                dlgColor.Color = pbxTarget.BackColor
                dlgColor.AllowFullOpen = True
                dlgColor.FullOpen = True
                dlgColor.SolidColorOnly = False
                If dlgColor.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    pbxTarget.BackColor = dlgColor.Color
                Else
                    ' A cancelled dialog skips the rebuild; every other path, including a Shift
                    ' pick, rebuilds the layers.
                    Exit Sub
                End If
        End Select

        ' Layer colours are read inside ApplyAny, so a rebuild is needed for a new colour to show.
        Cursor.Current = Cursors.WaitCursor
        Me.ApplyAny()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' 色数
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub nudColorNumber_ValueChanged(sender As Object, e As EventArgs) Handles nudColorNumber.ValueChanged
        ' On the source tab the count is ignored here, so no rebuild is triggered there.
        If tbcOperation.SelectedTab IsNot tbpSource Then
            ' 選択色数に応じてレイヤーコントロールの無効化
            For icControl As Integer = 0 To 4
                ' The first N slots are enabled; for example, value 2 enables slots 0 and 1 and
                ' disables 2 to 4.
                If icControl < nudColorNumber.Value Then
                    m_arrLayer(icControl).pbxColor.Enabled = True
                    m_arrLayer(icControl).trbThreshold.Enabled = True
                Else
                    m_arrLayer(icControl).pbxColor.Enabled = False
                    m_arrLayer(icControl).trbThreshold.Enabled = False
                End If
            Next
            Cursor.Current = Cursors.WaitCursor
            Me.ApplyAny()
            Cursor.Current = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' 任意色インクリメント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnAnyColorAutoSet_Click(sender As Object, e As EventArgs) Handles btnAnyColorAutoSet.Click

        ' 色設定
        Me.SetLayerColorAll(Convert.ToInt32(nudColorNumber.Value))

        ' Rebuilds so the generated colours appear in the preview.
        Cursor.Current = Cursors.WaitCursor
        Me.ApplyAny()
        Cursor.Current = Cursors.Default

    End Sub


    ''' <summary>
    ''' 名前でプロファイル要素を検索
    ''' </summary>
    ''' <param name="sProfileName">プロファイル名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function FindProfileElement(sProfileName As String) As Xml.XmlElement
        ' Looks only at PROFILE elements directly under the root and returns the first whose name
        ' attribute matches exactly and case-sensitively, or Nothing if none does.
        For Each nodeOne As Xml.XmlNode In p_EvnobexXmlProfile.ElementRoot.SelectNodes("PROFILE")
            Dim elmOne As Xml.XmlElement = TryCast(nodeOne, Xml.XmlElement)
            If elmOne IsNot Nothing AndAlso elmOne.GetAttribute("name") = sProfileName Then Return elmOne
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' プロファイル追加
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxProfileAdd_Click(sender As Object, e As EventArgs) Handles pbxProfileAdd.Click

        ' Names made only of spaces are rejected.
        If cbxProfile.Text.Trim().Length = 0 Then
            MsgBox("プロファイル名を入力してください。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル追加")
            Exit Sub
        End If

        ' 同じプロファイル名
        Dim elmSame As Xml.XmlElement = Me.FindProfileElement(cbxProfile.Text)
        If elmSame Is Nothing = False Then
            MsgBox("同じプロファイル名があります。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル追加")
            Exit Sub
        End If

        ' 追加処理
        p_EvnobexXmlProfile.CreateElement(p_EvnobexXmlProfile.ElementRoot, "PROFILE")
        p_EvnobexXmlProfile.AddAttribute("name", cbxProfile.Text)
        p_EvnobexXmlProfile.AddAttribute("blur", trbBlur.Value)
        p_EvnobexXmlProfile.AddAttribute("colorNumber", nudColorNumber.Value)
        p_EvnobexXmlProfile.AddAttribute("colorIncrement", nudThresholdWidth.Value)
        p_EvnobexXmlProfile.AddAttribute("cl0R", pbxLayerColor0.BackColor.R)
        p_EvnobexXmlProfile.AddAttribute("cl0G", pbxLayerColor0.BackColor.G)
        p_EvnobexXmlProfile.AddAttribute("cl0B", pbxLayerColor0.BackColor.B)
        p_EvnobexXmlProfile.AddAttribute("cl1R", pbxLayerColor1.BackColor.R)
        p_EvnobexXmlProfile.AddAttribute("cl1G", pbxLayerColor1.BackColor.G)
        p_EvnobexXmlProfile.AddAttribute("cl1B", pbxLayerColor1.BackColor.B)
        p_EvnobexXmlProfile.AddAttribute("cl2R", pbxLayerColor2.BackColor.R)
        p_EvnobexXmlProfile.AddAttribute("cl2G", pbxLayerColor2.BackColor.G)
        p_EvnobexXmlProfile.AddAttribute("cl2B", pbxLayerColor2.BackColor.B)
        p_EvnobexXmlProfile.AddAttribute("cl3R", pbxLayerColor3.BackColor.R)
        p_EvnobexXmlProfile.AddAttribute("cl3G", pbxLayerColor3.BackColor.G)
        p_EvnobexXmlProfile.AddAttribute("cl3B", pbxLayerColor3.BackColor.B)
        p_EvnobexXmlProfile.AddAttribute("cl4R", pbxLayerColor4.BackColor.R)
        p_EvnobexXmlProfile.AddAttribute("cl4G", pbxLayerColor4.BackColor.G)
        p_EvnobexXmlProfile.AddAttribute("cl4B", pbxLayerColor4.BackColor.B)
        p_EvnobexXmlProfile.AddAttribute("bt0", txbLayerThreshholdValue0.Text)
        p_EvnobexXmlProfile.AddAttribute("bt1", txbLayerThreshholdValue1.Text)
        p_EvnobexXmlProfile.AddAttribute("bt2", txbLayerThreshholdValue2.Text)
        p_EvnobexXmlProfile.AddAttribute("bt3", txbLayerThreshholdValue3.Text)
        p_EvnobexXmlProfile.AddAttribute("bt4", txbLayerThreshholdValue4.Text)

        p_EvnobexXmlProfile.Save()
        ' A non-zero Result.Code means the save failed; the error is shown and the combo box is
        ' not rebuilt.
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "プロファイルファイル保存")
            Exit Sub
        End If
        Me.RebuildCbxProfile()

        ' Selects the last item after the rebuild and so loads and applies it through
        ' SelectedIndexChanged.
        cbxProfile.SelectedIndex = cbxProfile.Items.Count - 1

    End Sub

    ''' <summary>
    ''' プロファイル更新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxProfileUpdate_Click(sender As Object, e As EventArgs) Handles pbxProfileUpdate.Click

        ' The default and previous-session profiles are protected by comparing the trimmed name.
        If cbxProfile.Text.Trim() = PROFILE_NAME_DEFAULT Then
            MsgBox("既定は更新できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル更新")
            Exit Sub
        End If

        If cbxProfile.Text.Trim() = PROFILE_NAME_PREVIOUS Then
            MsgBox("前回は更新できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル更新")
            Exit Sub
        End If

        Dim sProfileName As String = cbxProfile.Text
        If Me.ProfileUpdateXml(sProfileName) = True Then
            Me.RebuildCbxProfile()
            ' FindStringExact ignores case and returns -1 when nothing matches, which clears the
            ' selection.
            cbxProfile.SelectedIndex = cbxProfile.FindStringExact(sProfileName)
        End If

    End Sub

    ''' <summary>
    ''' プロファイル更新
    ''' </summary>
    ''' <param name="sProfileName">プロファイル名</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProfileUpdateXml(sProfileName As String) As Boolean

        ' Looked up with the untrimmed name, so surrounding spaces must match the stored name.
        Dim elmSame As Xml.XmlElement = Me.FindProfileElement(sProfileName)
        If elmSame Is Nothing Then
            MsgBox("プロファイルがありません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル削除")
            Return False
        End If

        ' 変更処理
        elmSame.SetAttribute("name", sProfileName)
        ' Writes the same attribute set as pbxProfileAdd_Click, taking values from the current
        ' controls.
        elmSame.SetAttribute("blur", trbBlur.Value)
        elmSame.SetAttribute("colorNumber", nudColorNumber.Value)
        elmSame.SetAttribute("colorIncrement", nudThresholdWidth.Value)
        elmSame.SetAttribute("cl0R", pbxLayerColor0.BackColor.R)
        elmSame.SetAttribute("cl0G", pbxLayerColor0.BackColor.G)
        elmSame.SetAttribute("cl0B", pbxLayerColor0.BackColor.B)
        elmSame.SetAttribute("cl1R", pbxLayerColor1.BackColor.R)
        elmSame.SetAttribute("cl1G", pbxLayerColor1.BackColor.G)
        elmSame.SetAttribute("cl1B", pbxLayerColor1.BackColor.B)
        elmSame.SetAttribute("cl2R", pbxLayerColor2.BackColor.R)
        elmSame.SetAttribute("cl2G", pbxLayerColor2.BackColor.G)
        elmSame.SetAttribute("cl2B", pbxLayerColor2.BackColor.B)
        elmSame.SetAttribute("cl3R", pbxLayerColor3.BackColor.R)
        elmSame.SetAttribute("cl3G", pbxLayerColor3.BackColor.G)
        elmSame.SetAttribute("cl3B", pbxLayerColor3.BackColor.B)
        elmSame.SetAttribute("cl4R", pbxLayerColor4.BackColor.R)
        elmSame.SetAttribute("cl4G", pbxLayerColor4.BackColor.G)
        elmSame.SetAttribute("cl4B", pbxLayerColor4.BackColor.B)
        elmSame.SetAttribute("bt0", txbLayerThreshholdValue0.Text)
        elmSame.SetAttribute("bt1", txbLayerThreshholdValue1.Text)
        elmSame.SetAttribute("bt2", txbLayerThreshholdValue2.Text)
        elmSame.SetAttribute("bt3", txbLayerThreshholdValue3.Text)
        elmSame.SetAttribute("bt4", txbLayerThreshholdValue4.Text)

        ' If saving fails, the element in memory already holds the new values.
        p_EvnobexXmlProfile.Save()
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "プロファイルファイル保存")
            Return False
        End If

        ' True tells the caller that the file was saved and the combo box may be rebuilt.
        Return True

    End Function

    ''' <summary>
    ''' プロファイル削除
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxProfileRemove_Click(sender As Object, e As EventArgs) Handles pbxProfileRemove.Click

        ' The same protected names as for updating.
        If cbxProfile.Text.Trim() = PROFILE_NAME_DEFAULT Then
            MsgBox("既定は削除できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル削除")
            Exit Sub
        End If

        If cbxProfile.Text.Trim() = PROFILE_NAME_PREVIOUS Then
            MsgBox("前回は削除できません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル削除")
            Exit Sub
        End If

        ' The exact, case-sensitive name lookup means a profile is removed only if the typed text
        ' matches it exactly.
        Dim elmSame As Xml.XmlElement = Me.FindProfileElement(cbxProfile.Text)
        If elmSame Is Nothing = True Then
            MsgBox("プロファイルがありません。", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "プロファイル削除")
            Exit Sub
        End If

        ' 変更処理
        elmSame.ParentNode.RemoveChild(elmSame)

        ' The removal is written to the file before the combo box is rebuilt; no item is
        ' reselected afterwards.
        p_EvnobexXmlProfile.Save()
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.OkOnly Or MsgBoxStyle.Critical, "プロファイルファイル保存")
            Exit Sub
        End If
        Me.RebuildCbxProfile()

    End Sub


    ''' <summary>
    ''' ソース
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlSource_Scroll(sender As Object, e As ScrollEventArgs) Handles pnlSource.Scroll
        ' Keeps the filtered panel scrolled to the same offset as the source panel.
        Me.MoveLinkageScrollableControl(pnlSource, pnlFilted)
    End Sub

    ''' <summary>
    ''' マウスホイール拡大縮小
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxSource_MouseWheel(sender As Object, e As MouseEventArgs) Handles pbxSource.MouseWheel
        ' Wheel zoom is disabled in mosaic mode, where the source box shows the original image.
        If rbtnMosaic.Checked = True Then Exit Sub
        Me.ImageResizeByWheel(e.Delta)
    End Sub

    ''' <summary>
    ''' マウスホイールスクロール
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlSource_MouseWheel(sender As Object, e As MouseEventArgs) Handles pnlSource.MouseWheel
        If rbtnMosaic.Checked = True Then Exit Sub
        Me.ImageResizeByWheel(e.Delta)
    End Sub

    ''' <summary>
    ''' モザイクプレビュー用のオリジナルを読み込み
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rbtnMosaic_CheckedChanged(sender As Object, e As EventArgs) Handles rbtnMosaic.CheckedChanged
        If rbtnMosaic.Checked = True Then
            ' Puts the original image back in place of a resized copy and disposes the copy, but
            ' never disposes m_imgOrigin itself.
            If pbxSource.Image Is Nothing = False AndAlso pbxSource.Image Is m_imgOrigin = False Then
                pbxSource.Image.Dispose()
                pbxSource.Image = m_imgOrigin
            End If
        End If
    End Sub


    ''' <summary>
    ''' フィルタープレビュー
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlFilted_Scroll(sender As Object, e As ScrollEventArgs) Handles pnlFilted.Scroll
        ' The same link in the other direction, from the filtered panel to the source panel.
        Me.MoveLinkageScrollableControl(pnlFilted, pnlSource)
    End Sub

    Private Sub pnlFilted_MouseWheel(sender As Object, e As MouseEventArgs) Handles pnlFilted.MouseWheel
        ' Wheel scrolling moves the filtered panel without raising Scroll, so the link is repeated
        ' here.
        Me.MoveLinkageScrollableControl(pnlFilted, pnlSource)
    End Sub


    Private Sub MoveLinkageScrollableControl(self As Panel, linkage As Panel)
        ' スクロールバー（自身）の位置を取得する 
        Dim x As Integer = self.HorizontalScroll.Value
        ' The scrollbar Value properties are non-negative, which is the form that the
        ' AutoScrollPosition setter expects, even though its getter returns negative offsets.
        Dim y As Integer = self.VerticalScroll.Value

        ' スクロールバー（相手）の位置を設定する 
        linkage.AutoScrollPosition = New System.Drawing.Point(x, y)
    End Sub

End Class
