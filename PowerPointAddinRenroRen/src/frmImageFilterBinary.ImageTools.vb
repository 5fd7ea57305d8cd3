' Provides the image tools of the binary-filter dialog: inverting the binary preview, restoring a
' template, masking the source with the binary result, zooming the source, picking colours,
' selecting a source region for colour or mosaic extraction, and sending layer-derived pictures to
' the PowerPoint slide. The handlers share form state: m_imgOrigin is the unscaled source,
' m_imgBinary holds the latest processed result, m_nExpandRate is the zoom percent and m_arrLayer
' holds the colour layers. A region selection needs three events in order: right MouseDown on the
' source tab records the start point and creates a hidden overlay, MouseMove redraws the overlay,
' and MouseUp removes it and runs the chosen extraction. Switching tabs puts the unscaled source
' back on screen and reruns that tab's processing.
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports MSO = Microsoft.Office.Core

Partial Public Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

    '===================================================================================================================================================================================================
    '   Private property
    '===================================================================================================================================================================================================

    '===================================================================================================================================================================================================
    '   複数層への色塗り用 セットオブジェクトの保持クラス
    '===================================================================================================================================================================================================
    Private Class cLayer
        ''' <summary>
        ''' cLayer keeps the controls of one colour layer (colour box, threshold slider, value box,
        ''' timer) together with that layer's bitmap, so code can reach them all through one index
        ''' into m_arrLayer.
        ''' </summary>
        Private m_pbxColor As PictureBox
        Private m_trbThreshold As TrackBar
        Private m_txbThresholdValue As TextBox
        Private m_tmrThreshold As Timer

        ''' <summary>
        ''' Starts as Nothing and is set only through the bmp property; the lower-layer loop in
        ''' btnTopLayerColorTransparent_Click skips a layer whose bmp is Nothing.
        ''' </summary>
        Private m_bmp As Bitmap

        Public ReadOnly Property pbxColor As PictureBox
            Get
                Return m_pbxColor
            End Get
        End Property
        Public ReadOnly Property trbThreshold As TrackBar
            Get
                Return m_trbThreshold
            End Get
        End Property
        Public ReadOnly Property txbThresholdValue As TextBox
            Get
                Return m_txbThresholdValue
            End Get
        End Property
        Public ReadOnly Property tmrThreshold As Timer
            Get
                Return m_tmrThreshold
            End Get
        End Property

        Public Property bmp As Bitmap
            Get
                Return m_bmp
            End Get
            Set(value As Bitmap)
                m_bmp = value
            End Set
        End Property

        ''' <summary>
        ''' Only stores the control references it is given; the layer bitmap starts empty.
        ''' </summary>
        Public Sub New(pbxColor As PictureBox, trbThreshold As TrackBar, txbThresholdValue As TextBox, tmrThreshold As Timer)
            m_pbxColor = pbxColor
            m_trbThreshold = trbThreshold
            m_txbThresholdValue = txbThresholdValue
            m_tmrThreshold = tmrThreshold

            m_bmp = Nothing

        End Sub

    End Class

    '■テンプレートをプロファイルとして保持するためのクラスです
    Private Class cCbxItemProfile
        ''' <summary>
        ''' cCbxItemProfile is one stored template: blur amount, colour count, colour increment,
        ''' five colours and up to five threshold values.
        ''' </summary>
        Private m_nBlur As Integer
        Private m_nColorNumber As Integer
        Private m_nColorIncrement As Integer
        ''' <summary>
        ''' Holds only non-negative thresholds, so its count can be less than five; -1 marks an
        ''' unused slot.
        ''' </summary>
        Private m_lstVal As New List(Of Integer)
        ''' <summary>
        ''' Always gets exactly five colours from the constructor, whatever the threshold count is.
        ''' </summary>
        Private m_lstCl As New List(Of Color)

        Public ReadOnly Property nBlur As Integer
            Get
                Return m_nBlur
            End Get
        End Property
        Public ReadOnly Property nColorNumber As Integer
            Get
                Return m_nColorNumber
            End Get
        End Property
        Public ReadOnly Property nColorIncrement As Integer
            Get
                Return m_nColorIncrement
            End Get
        End Property
        Public ReadOnly Property lstCl As List(Of Color)
            Get
                Return m_lstCl
            End Get
        End Property
        Public ReadOnly Property lstVal As List(Of Integer)
            Get
                Return m_lstVal
            End Get
        End Property

        Public Sub New(nBlur As Integer, nColorNumber As Integer, nColorIncrement As Integer, cl0 As Color, cl1 As Color, cl2 As Color, cl3 As Color, cl4 As Color, nVal0 As Integer, nVal1 As Integer, nVal2 As Integer, nVal3 As Integer, nVal4 As Integer)
            m_nBlur = nBlur
            m_nColorNumber = nColorNumber
            m_nColorIncrement = nColorIncrement
            m_lstCl.Add(cl0)
            m_lstCl.Add(cl1)
            m_lstCl.Add(cl2)
            m_lstCl.Add(cl3)
            m_lstCl.Add(cl4)

            ' For example, the values (40, 90, -1, -1, -1) give lstVal = [40, 90], while lstCl
            ' still holds all five colours.
            If nVal0 > -1 Then m_lstVal.Add(nVal0)
            If nVal1 > -1 Then m_lstVal.Add(nVal1)
            If nVal2 > -1 Then m_lstVal.Add(nVal2)
            If nVal3 > -1 Then m_lstVal.Add(nVal3)
            If nVal4 > -1 Then m_lstVal.Add(nVal4)

        End Sub

    End Class

    '################################################################################################################################################################################################################################
    '   操作ボタン列
    '################################################################################################################################################################################################################################
    Private Sub ckbxColorReverse_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ckbxColorReverse.CheckedChanged
        ' The error paths below flip the checkbox back themselves, and that fires this event a
        ' second time; the flag is set first so that the second call only clears it and returns.
        If m_bReverseProcessed Then
            m_bReverseProcessed = False
            Exit Sub
        End If

        ' With no binary image there is nothing to invert, so the checkbox is reset to match the
        ' unchanged picture.
        If pbxBinary.Image Is Nothing Then
            MsgBox("2値イメージが作成されていません。", MsgBoxStyle.Exclamation, "反転")
            m_bReverseProcessed = True
            If ckbxColorReverse.Checked Then
                ckbxColorReverse.Checked = False
            Else
                ckbxColorReverse.Checked = True
            End If
            Exit Sub
        End If

        ' Inversion runs only if both the transparent-colour box and the single paint-colour box
        ' are pure white or pure black when compared by RGB; any other colour in either box
        ' cancels the toggle.
        If Not (evnobex.evnobexBitmap.RGBCompaire(pbxSingleTransparentColor.BackColor, Color.White) OrElse evnobex.evnobexBitmap.RGBCompaire(pbxSingleTransparentColor.BackColor, Color.Black)) OrElse Not (evnobex.evnobexBitmap.RGBCompaire(pbxColorPaintSingle.BackColor, Color.White) OrElse evnobex.evnobexBitmap.RGBCompaire(pbxColorPaintSingle.BackColor, Color.Black)) Then
            MsgBox("塗りつぶし色・背景色が白黒の場合のみ反転できます。", MsgBoxStyle.Exclamation, "反転")
            m_bReverseProcessed = True
            If ckbxColorReverse.Checked Then
                ckbxColorReverse.Checked = False
            Else
                ckbxColorReverse.Checked = True
            End If
            Exit Sub
        End If

        ' The negative is built from the displayed image before that image is disposed; reversing
        ' these steps would read a disposed bitmap. After this, m_imgBinary and the PictureBox
        ' point to the same new bitmap.
        Dim img As Bitmap = evnobex.evnobexBitmap.CreateNegativeImage(pbxBinary.Image)
        m_imgBinary = img
        pbxBinary.Image.Dispose()
        pbxBinary.Image = img
    End Sub

    Private Sub pbxTemplateImageSet_Click(sender As System.Object, e As System.EventArgs) Handles pbxTemplateImageSet.Click
        ' m_imgBinary points at the template itself, while the PictureBox gets its own copy, so
        ' disposing the displayed image later leaves the template intact.
        m_imgBinary = m_imgTemplate

        If pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
        pbxBinary.Image = New Bitmap(m_imgTemplate)
    End Sub

    Private Sub pbxCutOutSource_Click(sender As System.Object, e As System.EventArgs) Handles pbxCutOutSource.Click
        If m_imgAtom Is Nothing Then
            MsgBox("元画像がありません。", MsgBoxStyle.Exclamation, "画像切出し")
            Exit Sub
        End If
        If m_imgBinary Is Nothing Then
            MsgBox("加工画像がありません。", MsgBoxStyle.Exclamation, "画像切出し")
            Exit Sub
        End If

        ' Both working bitmaps use the original's size, and the binary image is stretched to it,
        ' so pixel (x, y) matches in both even when m_imgBinary has other dimensions.
        Dim rc As New Rectangle(0, 0, m_imgAtom.Width, m_imgAtom.Height)

        Dim imgBin As New Bitmap(rc.Width, rc.Height)
        Dim grp As Graphics
        grp = Graphics.FromImage(imgBin)
        ' The white fill makes transparent parts of the binary image read as white, which the mask
        ' test below treats as areas to remove.
        grp.FillRectangle(Brushes.White, rc)
        grp.DrawImage(m_imgBinary, 0, 0, rc.Width, rc.Height)
        grp.Dispose()
        Dim obpBin As New evnobex.BitmapPlus(imgBin)

        Dim imgAtom As New Bitmap(rc.Width, rc.Height)
        grp = Graphics.FromImage(imgAtom)
        grp.FillRectangle(Brushes.White, rc)
        grp.DrawImage(m_imgAtom, 0, 0, m_imgAtom.Width, m_imgAtom.Height)
        grp.Dispose()
        Dim obpAtom As New evnobex.BitmapPlus(imgAtom)

        obpBin.BeginAccess()
        obpAtom.BeginAccess()

        Dim cl As Color
        For y As Integer = 0 To imgBin.Height - 1
            For x As Integer = 0 To imgBin.Width - 1
                cl = obpBin.GetPixel(x, y)
                ' Only the red channel is tested against 255. In a black-and-white mask, white
                ' pixels blank the matching source pixel, so source colour survives only where the
                ' mask is dark.
                If cl.R = Color.White.R Then obpAtom.SetPixel(x, y, Color.White)
            Next
        Next

        obpAtom.EndAccess()
        obpBin.EndAccess()

        ' Blanked pixels become transparent, and so does any pure white that was already in the
        ' source.
        imgAtom.MakeTransparent(Color.White)
        imgBin.Dispose()

        ' The preview dialog receives the original and the masked image; the masked copy is
        ' disposed only after the modal dialog has closed.
        Dim fisw As frmImageFilterPreviewWhole = New frmImageFilterPreviewWhole
        fisw.imgSource = m_imgAtom
        fisw.imgProcess = imgAtom

        fisw.sTempFile = m_sTempFile
        fisw.sQuickFile = m_sQuickFile

        fisw.ShowDialog(Me)
        fisw.Dispose()

        imgAtom.Dispose()
    End Sub

    '################################################################################################################################################################################################################################
    '   オペレーションタブの切り替わり
    '################################################################################################################################################################################################################################
    Private Sub tbcOperation_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tbcOperation.SelectedIndexChanged
        ' Select Case True runs the first branch whose condition holds, which here is the tab that
        ' is now selected.
        Select Case True
            ' The source tab is used only for region selection, so the palette, blur slider and
            ' slide-insert buttons are turned off.
            Case tbcOperation.SelectedTab Is tbpSource
                PaletteEnable(False) '■パレットの使用可否
                trbBlur.Enabled = False '■ぼかしスライダー使用可否
                pbxBinaryInsertToSlide.Enabled = False
                pbxBinaryInsertToSlideExit.Enabled = False

            Case tbcOperation.SelectedTab Is tbpAny
                PaletteEnable(True) '■パレットの使用可否
                ' Undoes zooming: the scaled copy is disposed and the unscaled original is shown.
                ' The IsNot test keeps the original from being disposed.
                If pbxSource.Image IsNot Nothing AndAlso pbxSource.Image IsNot m_imgOrigin Then
                    pbxSource.Image.Dispose()
                    pbxSource.Image = m_imgOrigin '■リセット
                End If
                ' Keeps the zoom percent in step with the image that was just restored, so the
                ' next wheel step starts from 100.
                m_nExpandRate = 100

                trbBlur.Enabled = True

                ' The blur data is swept before ApplyAny runs, so the tab's processing starts from
                ' that state.
                SweepArrBlur()

                '■2値化100パターン　の探知
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ApplyAny()
                System.Windows.Forms.Cursor.Current = Cursors.Default

                pbxBinaryInsertToSlide.Enabled = True
                pbxBinaryInsertToSlideExit.Enabled = True

            Case tbcOperation.SelectedTab Is tbpSingle
                PaletteEnable(True) '■パレットの使用可否
                If pbxSource.Image IsNot Nothing AndAlso pbxSource.Image IsNot m_imgOrigin Then
                    pbxSource.Image.Dispose()
                    pbxSource.Image = m_imgOrigin '■リセット
                End If
                m_nExpandRate = 100

                ' The template button works only when a template bitmap exists, because its click
                ' handler copies m_imgTemplate.
                If m_imgTemplate IsNot Nothing Then
                    pbxTemplateImageSet.Enabled = True
                Else
                    pbxTemplateImageSet.Enabled = False
                End If
                trbBlur.Enabled = True

                SweepArrBlur()

                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                ApplySingle()
                System.Windows.Forms.Cursor.Current = Cursors.Default

                pbxBinaryInsertToSlide.Enabled = True
                pbxBinaryInsertToSlideExit.Enabled = True

            ' The tool tab resets zoom and enables the palette, but unlike the other tabs it does
            ' not change the blur slider or rerun any processing.
            Case tbcOperation.SelectedTab Is tbpTool
                PaletteEnable(True) '■パレットの使用可否
                If pbxSource.Image IsNot Nothing AndAlso pbxSource.Image IsNot m_imgOrigin Then
                    pbxSource.Image.Dispose()
                    pbxSource.Image = m_imgOrigin '■リセット
                End If
                m_nExpandRate = 100

                pbxBinaryInsertToSlide.Enabled = True
                pbxBinaryInsertToSlideExit.Enabled = True

        End Select
    End Sub

    '==============================================================================================================================================================================================================================
    '   Palette制御
    '==============================================================================================================================================================================================================================
    Private Sub PaletteEnable(bEnable As Boolean)
        ' Applies the same enabled state to every palette box in m_lstPbxPalette.
        For ndx As Integer = 0 To m_lstPbxPalette.Count - 1
            m_lstPbxPalette.Item(ndx).Enabled = bEnable
        Next
    End Sub

    '################################################################################################################################################################################################################################
    '   元画像の操作
    '################################################################################################################################################################################################################################
    '■MouseDown
    Private Sub pbxSource_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseDown
        ' Cleared on every press, so MouseMove draws a selection only after a right press on the
        ' source tab.
        m_bMouseRight = False
        Select Case True
            Case tbcOperation.SelectedTab Is tbpSource
                ' A right press starts a rectangle selection. The overlay PictureBox is created
                ' hidden and placed in front in the panel; it becomes visible on the first
                ' MouseMove.
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    m_bMouseRight = True
                    m_ptMouseStart = New Point(e.X, e.Y)
                    m_pbxSelectedArea = New PictureBox
                    m_pbxSelectedArea.Visible = False
                    pnlSource.Controls.Add(m_pbxSelectedArea)
                    m_pbxSelectedArea.BringToFront()
                End If
            ' On the other tabs a left click on the source picks a pixel colour into the selected
            ' palette box.
            Case tbcOperation.SelectedTab Is tbpAny
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    InjecterMainImage(pbxSource)
                End If
            Case tbcOperation.SelectedTab Is tbpSingle
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    InjecterMainImage(pbxSource)
                End If
            Case tbcOperation.SelectedTab Is tbpTool
                If e.Button = Windows.Forms.MouseButtons.Left Then
                    InjecterMainImage(pbxSource)
                End If
        End Select

    End Sub

    '■MouseMove
    Private Sub pbxSource_MouseMove(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseMove
        If m_bMouseRight Then
            '色択の選択範囲を描画
            Dim rc As Rectangle = ColorSelectedArea(New Point(e.X, e.Y))

            Dim img As New Bitmap(rc.Width, rc.Height)
            ' The copy area is inset by one pixel on each side, and the overlay is filled red
            ' first, which leaves a one-pixel red frame. For example, dragging from (10,10) to
            ' (19,14) gives a 10x5 overlay whose inner 8x3 shows the source from (11,11).
            Dim rcGet As Rectangle = New Rectangle(rc.X + 1, rc.Y + 1, rc.Width - 2, rc.Height - 2)

            Dim grp As Graphics
            grp = Graphics.FromImage(img)
            grp.FillRectangle(Brushes.Red, New Rectangle(0, 0, img.Width, img.Height))
            grp.DrawImage(pbxSource.Image, New Rectangle(1, 1, rc.Width - 2, rc.Height - 2), rcGet, GraphicsUnit.Pixel)
            grp.Dispose()

            ' AutoScrollPosition is zero or negative when the panel is scrolled, so adding it
            ' moves the overlay to match the scrolled content.
            m_pbxSelectedArea.Left = rc.Left + pnlSource.AutoScrollPosition.X
            m_pbxSelectedArea.Top = rc.Top + pnlSource.AutoScrollPosition.Y
            m_pbxSelectedArea.Width = rc.Width
            m_pbxSelectedArea.Height = rc.Height
            ' The new image is assigned before the old one is disposed, so the PictureBox never
            ' holds a disposed bitmap.
            Dim imgOld As Image = m_pbxSelectedArea.Image
            m_pbxSelectedArea.Image = img
            If imgOld IsNot Nothing Then imgOld.Dispose()
            m_pbxSelectedArea.Visible = True
        End If

    End Sub

    '■MouseUp
    Private Sub pbxSource_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseUp
        If m_bMouseRight Then
            ' The overlay and its image are removed and disposed at once; a new overlay is created
            ' for each drag.
            m_bMouseRight = False
            pnlSource.Controls.Remove(m_pbxSelectedArea)
            If m_pbxSelectedArea.Image IsNot Nothing Then m_pbxSelectedArea.Image.Dispose()
            m_pbxSelectedArea.Dispose()

            ' The end coordinates are inclusive, so a plain click with no movement gives a 1x1
            ' selection whose start and end are the same pixel.
            Dim rc As Rectangle = ColorSelectedArea(New Point(e.X, e.Y))
            Dim xs As Integer = rc.X
            Dim ys As Integer = rc.Y
            Dim xe As Integer = rc.X + rc.Width - 1
            Dim ye As Integer = rc.Y + rc.Height - 1

            Dim imgOutside As Bitmap = Nothing
            Select Case True
                ' If neither radio button is checked, imgOutside stays Nothing and the binary
                ' preview is left unchanged.
                Case rbtnSimilarColor.Checked
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    imgOutside = CutOutSimilarColorLayer(xs, ys, xe, ye)
                    System.Windows.Forms.Cursor.Current = Cursors.Default
                Case rbtnMosaic.Checked
                    System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                    ' Mosaic mode copies the selected area into its own bitmap, pixelates it, and
                    ' draws it back at the same rectangle on a full copy of the displayed source.
                    Dim az As New Bitmap(rc.Width, rc.Height)
                    Dim gs As Graphics = Graphics.FromImage(az)
                    gs.DrawImage(pbxSource.Image, New Rectangle(0, 0, rc.Width, rc.Height), rc, GraphicsUnit.Pixel)
                    gs.Dispose()
                    ' The numeric value is multiplied by 10 before being passed, so a setting of 2
                    ' gives 20.
                    Dim azM As Bitmap = evnobex.evnobexBitmap.Mosaic(az, CInt(nudMosaicPIxel.Value * 10))
                    az.Dispose()
                    imgOutside = New Bitmap(pbxSource.Image)
                    Dim gt As Graphics = Graphics.FromImage(imgOutside)
                    gt.DrawImage(azM, rc, New Rectangle(0, 0, rc.Width, rc.Height), GraphicsUnit.Pixel)
                    gt.Dispose()
                    azM.Dispose()
                    System.Windows.Forms.Cursor.Current = Cursors.Default
            End Select

            If imgOutside IsNot Nothing Then
                ' m_imgBinary keeps the full result, white included. The preview instead shows a
                ' copy with white made transparent, drawn over a checker pattern the size of the
                ' original.
                m_imgBinary = imgOutside

                Dim imgT As New Bitmap(imgOutside)
                imgT.MakeTransparent(Color.White)

                Dim imgW As New Bitmap(m_imgOrigin.Width, m_imgOrigin.Height)
                DrawCheckPattern(imgW)
                Dim grp As Graphics = Graphics.FromImage(imgW)
                grp.DrawImage(imgT, 0, 0)
                grp.Dispose()
                imgT.Dispose()

                If pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
                pbxBinary.Image = imgW
            End If

        End If
    End Sub

    '■類似色抽出レイヤを応用して、選択範囲の画像を抽出　2016'04'11
    Private Function CutOutSimilarColorLayer(nXs As Integer, nYs As Integer, nXe As Integer, nYe As Integer) As Bitmap
        ' The first pass gathers every distinct RGB colour inside the selection from the GifImage
        ' conversion of the displayed source. The loop bounds are clamped so a selection that runs
        ' past the image edge still reads only valid pixels.
        Dim imgSource As Bitmap = evnobex.evnobexBitmap.GifImage(pbxSource.Image)
        Dim obp As New evnobex.BitmapPlus(imgSource)

        obp.BeginAccess()

        '■選択範囲の　抽出色を探す
        Dim cl As Color
        Dim lstColor As New List(Of Color)
        For y As Integer = Math.Max(nYs, 0) To Math.Min(nYe, imgSource.Height - 1)
            For x As Integer = Math.Max(nXs, 0) To Math.Min(nXe, imgSource.Width - 1)
                cl = obp.GetPixel(x, y)
                '■抽出木込みがある？
                Dim bIsFound As Boolean = False
                ' A linear search that compares R, G and B only and ignores alpha, so the cost of
                ' each pixel grows with the number of distinct colours already found.
                For ndx As Integer = 0 To lstColor.Count - 1
                    If cl.R = lstColor(ndx).R AndAlso cl.G = lstColor(ndx).G AndAlso cl.B = lstColor(ndx).B Then
                        bIsFound = True
                        Exit For
                    End If
                Next
                If Not bIsFound Then lstColor.Add(cl)
            Next
        Next
        obp.EndAccess()
        imgSource.Dispose()

        ' The second pass reads the GifImage conversion of the unscaled original to find matches,
        ' but copies the real colours from the unconverted original into a destination filled with
        ' white.
        Dim obpSource As New evnobex.BitmapPlus(m_imgOrigin)

        Dim imgTemp As Bitmap = evnobex.evnobexBitmap.GifImage(m_imgOrigin)
        Dim obpTemp As New evnobex.BitmapPlus(imgTemp)

        Dim imgDestination As New Bitmap(m_imgOrigin.Width, m_imgOrigin.Height)
        Dim obpDest As New evnobex.BitmapPlus(imgDestination)

        Dim rc As New Rectangle(0, 0, imgDestination.Width, imgDestination.Height)

        Dim grp As Graphics
        grp = Graphics.FromImage(imgDestination)
        grp.FillRectangle(Brushes.White, rc)
        grp.Dispose()

        Dim rcX As Integer
        Dim rcY As Integer

        obpSource.BeginAccess()
        obpTemp.BeginAccess()
        obpDest.BeginAccess()

        For y As Integer = 0 To imgDestination.Height - 1
            For x As Integer = 0 To imgDestination.Width - 1
                cl = obpTemp.GetPixel(x, y)

                '■抽出木込みがある？
                Dim bIsFound As Boolean = False
                For ndx As Integer = 0 To lstColor.Count - 1
                    If cl.R = lstColor(ndx).R AndAlso cl.G = lstColor(ndx).G AndAlso cl.B = lstColor(ndx).B Then
                        bIsFound = True
                        Exit For
                    End If
                Next

                If bIsFound Then
                    ' Each matching pixel copies a square around itself with radius nudColorCut.
                    ' For example, a value of 1 copies a 3x3 block and 2 copies a 5x5 block. The
                    ' Decimal offsets are converted to Integer when added to x and y.
                    For yy As Decimal = (-1 * nudColorCut.Value) To nudColorCut.Value
                        For xx As Decimal = (-1 * nudColorCut.Value) To nudColorCut.Value
                            rcX = x + xx
                            rcY = y + yy
                            ' Keeps neighbourhood copies inside the image, so matches near the
                            ' border copy only the part of the square that fits.
                            If rcX > -1 AndAlso rcX < imgDestination.Width AndAlso rcY > -1 AndAlso rcY < imgDestination.Height Then
                                cl = obpSource.GetPixel(rcX, rcY)
                                obpDest.SetPixel(rcX, rcY, cl)
                            End If
                        Next
                    Next
                End If
            Next
        Next
        obpSource.EndAccess()
        obpDest.EndAccess()
        obpTemp.EndAccess()

        imgTemp.Dispose()

        Return imgDestination
    End Function

    '■pbxSource　の選択範囲をMouseDown MouseUp から判定
    Private Function ColorSelectedArea(ptMouseEnd As Point) As Rectangle
        ' Orders the corners so a drag in any direction gives a positive size, and adds 1 so both
        ' end pixels are included. For example, a start of (30,20) and an end of (10,25) give
        ' Rectangle(10, 20, 21, 6).
        Dim ptStart As Point = m_ptMouseStart
        Dim xs As Integer = ptStart.X
        Dim xe As Integer = ptMouseEnd.X
        If ptStart.X > ptMouseEnd.X Then
            xs = ptMouseEnd.X
            xe = ptStart.X
        End If

        Dim ys As Integer = ptStart.Y
        Dim ye As Integer = ptMouseEnd.Y
        If ptStart.Y > ptMouseEnd.Y Then
            ys = ptMouseEnd.Y
            ye = ptStart.Y
        End If

        Return New Rectangle(xs, ys, xe - xs + 1, ye - ys + 1)
    End Function

    '################################################################################################################################################################################################################################
    '   2値画像と合成元の切換え
    '################################################################################################################################################################################################################################
    Private Sub pbxBinary_MouseDown(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles pbxBinary.MouseDown
        InjecterMainImage(pbxBinary)
    End Sub

    Private Sub InjecterMainImage(pbx As PictureBox)
        '■マウス位置は？
        '■得られた色をinjectサレタPBXに代入する
        Dim pt As Point = System.Windows.Forms.Cursor.Position
        Dim ptClient As Point = pbx.PointToClient(pt)
        Dim img As Bitmap = pbx.Image

        ' Clicks outside the bitmap, such as on the empty area of a larger box, leave the palette
        ' colour unchanged.
        If img IsNot Nothing AndAlso ptClient.X >= 0 AndAlso ptClient.X < img.Width AndAlso ptClient.Y >= 0 AndAlso ptClient.Y < img.Height Then
            Dim cl As Color = img.GetPixel(ptClient.X, ptClient.Y)
            m_pbxPaletteSelected.BackColor = cl
        End If

    End Sub

    '################################################################################################################################################################################################################################
    '   ToolタブのボタンをCLICK
    '################################################################################################################################################################################################################################
    Private Sub btnColorReplace_Click(sender As System.Object, e As System.EventArgs) Handles btnColorReplace.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Replaces the source colour box's colour with the destination box's colour throughout the
        ' displayed source, and shows the result only in the binary preview.
        Dim imgDest As Bitmap = evnobex.evnobexBitmap.ReplaceColor(pbxSource.Image, pbxColorReplaceSrc.BackColor, pbxColorReplaceDest.BackColor)
        System.Windows.Forms.Cursor.Current = Cursors.Default

        If pbxBinary.Image IsNot Nothing Then pbxBinary.Image.Dispose()
        pbxBinary.Image = imgDest
    End Sub

    Private Sub btnTopLayerColorTransparent_Click(sender As System.Object, e As System.EventArgs) Handles btnTopLayerColorTransparent.Click
        Dim grp As Graphics
        ' The canvas takes layer 0's size, and the top layer (index nudColorNumber - 1) is
        ' stretched onto white to serve as the mask.
        Dim rc As New Rectangle(0, 0, m_arrLayer(0).bmp.Width, m_arrLayer(0).bmp.Height)
        Dim imgAtom As New Bitmap(rc.Width, rc.Height)
        grp = Graphics.FromImage(imgAtom)
        grp.FillRectangle(Brushes.White, rc)
        grp.DrawImage(m_arrLayer(nudColorNumber.Value - 1).bmp, 0, 0, rc.Width, rc.Height)
        grp.Dispose()
        Dim obpAtom As New evnobex.BitmapPlus(imgAtom)

        Dim lstImage As New List(Of Bitmap)

        Dim lr As cLayer
        Dim imgX As Bitmap
        ' Loops over the lower layers only. For example, a colour number of 3 masks layers 0 and 1
        ' with layer 2, and the top layer itself is not inserted.
        For al As Decimal = 0 To nudColorNumber.Value - 2
            lr = m_arrLayer(al)
            If lr.bmp IsNot Nothing Then
                imgX = New Bitmap(rc.Width, rc.Height)
                grp = Graphics.FromImage(imgX)
                grp.FillRectangle(Brushes.White, rc)
                grp.DrawImage(lr.bmp, 0, 0, imgX.Width, imgX.Height)
                grp.Dispose()

                Dim obpX As New evnobex.BitmapPlus(imgX)

                obpAtom.BeginAccess()
                obpX.BeginAccess()

                Dim cl As Color
                For y As Integer = 0 To imgAtom.Height - 1
                    For x As Integer = 0 To imgAtom.Width - 1
                        cl = obpAtom.GetPixel(x, y)

                        '■既に白なら何もしない
                        If cl.R = Color.White.R AndAlso cl.G = Color.White.G AndAlso cl.B = Color.White.B Then
                            Continue For
                        Else
                            obpX.SetPixel(x, y, Color.White)
                        End If

                    Next
                Next
                obpX.EndAccess()
                obpAtom.EndAccess()

                imgX.MakeTransparent(Color.White)
                lstImage.Add(imgX)
            End If
        Next

        '■合成
        Dim lstShape As New List(Of PowerPoint.Shape)
        Dim shp As PowerPoint.Shape = Nothing
        Dim bFirst As Boolean = True
        '■スライドのシェイプを選択状態にする
        For Each imgD As Bitmap In lstImage
            If imgD IsNot Nothing Then
                shp = cShapeUtil.InsertToSlide(imgD, True, Color.White, m_sTempFile)
                lstShape.Add(shp)
                If bFirst Then
                    bFirst = False
                    shp.Select(MSO.MsoTriState.msoTrue)
                Else
                    shp.Select(MSO.MsoTriState.msoFalse)
                End If
            End If
        Next
        '■グループ化
        If lstShape.Count > 1 Then
            shp = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange.Group()
            shp.Select(MSO.MsoTriState.msoTrue)
        End If

        ' The bitmaps are disposed only after the loop, once every one has been passed to
        ' InsertToSlide.
        For Each imgD As Bitmap In lstImage
            imgD.Dispose()
        Next
        imgAtom.Dispose()

    End Sub

    '■1層の色を白に塗りつぶし
    '■トップレイヤも透過にされるが
    Private Sub btnSrcImgTrimingByTopLayerColor_Click(sender As System.Object, e As System.EventArgs) Handles btnSrcImgTrimingByTopLayerColor.Click
        Dim grp As Graphics
        ' The canvas takes the top layer's size, and the unscaled original is stretched to it so
        ' it lines up pixel for pixel with the top-layer mask.
        Dim rc As New Rectangle(0, 0, m_arrLayer(nudColorNumber.Value - 1).bmp.Width, m_arrLayer(nudColorNumber.Value - 1).bmp.Height)
        Dim imgAtom As New Bitmap(rc.Width, rc.Height)
        grp = Graphics.FromImage(imgAtom)
        grp.FillRectangle(Brushes.White, rc)
        grp.DrawImage(m_arrLayer(nudColorNumber.Value - 1).bmp, 0, 0, rc.Width, rc.Height)
        grp.Dispose()
        Dim obpAtom As New evnobex.BitmapPlus(imgAtom)

        Dim imgBin As New Bitmap(rc.Width, rc.Height)
        grp = Graphics.FromImage(imgBin)
        grp.FillRectangle(Brushes.White, rc)
        grp.DrawImage(m_imgOrigin, 0, 0, imgBin.Width, imgBin.Height)
        grp.Dispose()
        Dim obpBin As New evnobex.BitmapPlus(imgBin)

        obpAtom.BeginAccess()
        obpBin.BeginAccess()
        Dim cl As Color
        For y As Integer = 0 To imgAtom.Height - 1
            For x As Integer = 0 To imgAtom.Width - 1
                cl = obpAtom.GetPixel(x, y)
                '■既に白なら何もしない
                If cl.R = Color.White.R AndAlso cl.G = Color.White.G AndAlso cl.B = Color.White.B Then
                    Continue For
                Else
                    obpBin.SetPixel(x, y, Color.White)
                End If
            Next
        Next
        obpBin.EndAccess()
        obpAtom.EndAccess()

        imgBin.MakeTransparent(Color.White)

        '■合成
        cShapeUtil.InsertToSlide(imgBin, True, Color.White, m_sTempFile)

        imgBin.Dispose()
        imgAtom.Dispose()
    End Sub

    '################################################################################################################################################################################################################################
    '   元画像をマウスホイールで拡縮 2016'03'21
    '################################################################################################################################################################################################################################
    Private Sub pbxSourceWhole_MouseWheel(sender As Object, e As MouseEventArgs) Handles pbxSourceThumbnail.MouseWheel
        ' Turning the wheel over the thumbnail zooms the main source view.
        ImageResizeByWheel(e.Delta)
    End Sub
    Private Sub ImageResizeByWheel(nDelta As Integer)
        ' Disposes the previous scaled copy but never the unscaled original that it was drawn
        ' from.
        If pbxSource.Image IsNot m_imgOrigin Then pbxSource.Image.Dispose()

        ' Zoom moves in steps of 10 percent and is clamped to 100-400. For example, one step up
        ' from 100 gives 110, so a 640x480 original is redrawn at 704x528.
        If nDelta > 0 Then
            m_nExpandRate += 10
            If m_nExpandRate > 400 Then m_nExpandRate = 400
        Else
            m_nExpandRate -= 10
            If m_nExpandRate < 100 Then m_nExpandRate = 100
        End If

        ' Each zoom level is scaled from the unscaled original, never from the previous copy, so
        ' repeated zooming does not add blur.
        Dim nWidth As Integer = CInt(m_imgOrigin.Width * m_nExpandRate / 100)
        Dim nHeight As Integer = CInt(m_imgOrigin.Height * m_nExpandRate / 100)

        Dim imgWork As New Bitmap(nWidth, nHeight)
        Dim grpWork As Graphics = Graphics.FromImage(imgWork)
        grpWork.DrawImage(m_imgOrigin, 0, 0, imgWork.Width, imgWork.Height)
        grpWork.Dispose()

        pbxSource.Image = imgWork
    End Sub

    '================================================================================================================================================================================================================================
    '   メインウインドウからの渡し相
    '================================================================================================================================================================================================================================
End Class
