' Implements the cartoon editor's tab switching, the slider-driven preview rebuilds, the chin
' stretch, and the colour and contour adjustment steps. Floating frmCartoonPartSelecter windows,
' owned by this form, mark picture regions. Switching tabs shows or hides them, and the chin and
' colour steps read their screen positions back into picture-box coordinates. Every slider uses
' the same debounce: Scroll restarts a timer, and the Tick handler renders only once the value
' matches the one stored on the previous tick. The chin and adjustment steps swap shared bitmap
' fields (m_imgCartoon, m_imgCapturePaste, m_imgAdjustmentOrigin, m_imgContour), so each step
' disposes the old image before it stores the new one.
Imports System.Drawing.Imaging
Imports evnobex.evnobexBitmap

Partial Public Class frmCartoon
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each tab owns its own set of selector windows, and this handler hides the other tabs'
    ''' windows so they do not float over the wrong picture. m_bEyesFirst stays True until the
    ''' animize tab has first created the eye windows.
    ''' </summary>
    Private Sub tbcOperation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbcOperation.SelectedIndexChanged
        Select Case True
            Case tbcOperation.SelectedTab Is tbpBaseCartoon

                ' The eye windows exist only after the animize tab has been opened once, so they
                ' are hidden only when m_bEyesFirst is already False.
                If Not m_bEyesFirst Then
                    m_frmEyeLeft.Hide()
                    m_frmEyeRight.Hide()
                    If m_frmNose IsNot Nothing Then
                        m_frmNose.Hide()
                    End If
                    If m_frmMouth IsNot Nothing Then
                        m_frmMouth.Hide()
                    End If
                End If

            Case tbcOperation.SelectedTab Is tbpAnimize

                If m_frmColorChange IsNot Nothing Then
                    m_frmColorChange.Hide()
                End If

                ''選択された処理タブアニメ化ならば
                If m_bEyesFirst Then
                    m_bEyesFirst = False
                    ''装飾化ウィドウの初期設定

                    Dim rectVisible As Rectangle = pbxSource.RectangleToScreen(pbxSource.ClientRectangle)

                    m_frmEyeLeft = New frmCartoonPartSelecter()
                    m_frmEyeLeft.clBack = Color.Red
                    Dim ptDefaultLeft As Point = pbxSource.PointToScreen(New Point(0, 0))
                    m_frmEyeLeft.ptPosition = ptDefaultLeft
                    m_frmEyeLeft.rectMovable = rectVisible
                    ' Show(Me) makes this form the owner, so the selector stays above it and
                    ' closes with it. The width is set after the window is shown.
                    m_frmEyeLeft.Show(Me)
                    m_frmEyeLeft.Width = 60


                    m_frmEyeRight = New frmCartoonPartSelecter()
                    m_frmEyeRight.clBack = Color.Yellow
                    ' The right eye starts directly beside the left eye. The left eye's width was
                    ' set to 60 on the previous line, so a left eye at screen (400, 200) puts the
                    ' right eye at (460, 200).
                    Dim ptDefaultRight As Point = New Point(ptDefaultLeft.X + m_frmEyeLeft.Width, ptDefaultLeft.Y)
                    m_frmEyeRight.ptPosition = ptDefaultRight
                    m_frmEyeRight.rectMovable = rectVisible
                    m_frmEyeRight.Show(Me)
                    m_frmEyeRight.Width = 60

                Else
                    If m_imgCartoon Is Nothing Then
                        ' Re-shown without an owner argument because these windows were already
                        ' given one when they were created.
                        m_frmEyeLeft.Show()
                        m_frmEyeRight.Show()
                        If m_frmNose IsNot Nothing Then
                            m_frmNose.Show()
                        End If
                        If m_frmMouth IsNot Nothing Then
                            m_frmMouth.Show()
                        End If
                    End If
                End If


            ' The adjustment tab hides every face-part and chin selector and brings back only the
            ' colour-change selector, redrawing its contour.
            Case tbcOperation.SelectedTab Is tbpAdjustment
                If m_frmEyeLeft IsNot Nothing Then
                    m_frmEyeLeft.Hide()
                End If
                If m_frmEyeRight IsNot Nothing Then
                    m_frmEyeRight.Hide()
                End If
                If m_frmNose IsNot Nothing Then
                    m_frmNose.Hide()
                End If
                If m_frmMouth IsNot Nothing Then
                    m_frmMouth.Hide()
                End If
                If m_frmChin IsNot Nothing Then
                    m_frmChin.Hide()
                End If
                If m_frmColorChange IsNot Nothing Then
                    m_frmColorChange.Show()
                    m_frmColorChange.DrawWindowContour()
                End If
        End Select
    End Sub

    Private Sub ckbxNose_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxNose.CheckedChanged
        ' Checking the box creates a fresh nose selector, and unchecking it closes the selector
        ' and clears the field, so re-checking always starts at the default spot. The default
        ' position uses m_frmEyeLeft, so the eye windows must already exist.
        If ckbxNose.Checked Then
            Dim rectVisible As Rectangle = pbxSource.RectangleToScreen(pbxSource.ClientRectangle)

            m_frmNose = New frmCartoonPartSelecter()
            m_frmNose.clBack = Color.Lime
            ' Places the nose in the left column, one eye-width down, at client (0, 60) when the
            ' eye is 60 wide.
            Dim ptDefault As Point = pbxSource.PointToScreen(New Point(0, m_frmEyeLeft.ClientRectangle.Width))
            m_frmNose.ptPosition = ptDefault
            m_frmNose.rectMovable = rectVisible
            m_frmNose.Show(Me)
            m_frmNose.Width = 60
        Else
            m_frmNose.Close()
            m_frmNose = Nothing
        End If
    End Sub

    Private Sub ckbxMouth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxMouth.CheckedChanged
        If ckbxMouth.Checked Then
            Dim rectVisible As Rectangle = pbxSource.RectangleToScreen(pbxSource.ClientRectangle)

            m_frmMouth = New frmCartoonPartSelecter()
            m_frmMouth.clBack = Color.Cyan
            ' The mouth starts one left-eye width across and one right-eye width down, diagonal to
            ' the nose and eyes.
            Dim ptDefault As Point = pbxSource.PointToScreen(New Point(m_frmEyeLeft.ClientRectangle.Width, m_frmEyeRight.ClientRectangle.Width))
            m_frmMouth.ptPosition = ptDefault
            m_frmMouth.rectMovable = rectVisible
            m_frmMouth.Show(Me)
            m_frmMouth.Width = 60
        Else
            m_frmMouth.Close()
            m_frmMouth = Nothing
        End If
    End Sub


    ''' <summary>
    ''' Part one of the debounce: each scroll step restarts the timer and updates the number box.
    ''' Application.DoEvents lets the box repaint while the thumb is still being dragged.
    ''' </summary>
    Private Sub trbBandColorNumber_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBandColorNumber.Scroll
        tmrBandColorNumber.Stop()
        txbBandColorNumber.Text = trbBandColorNumber.Value
        Application.DoEvents()
        tmrBandColorNumber.Start()
    End Sub

    ''' <summary>
    ''' Part two of the debounce. If the value moved since the last tick, it is stored and the timer
    ''' runs again. Only a tick that finds the value unchanged rebuilds the preview. For example, a
    ''' drag to 8 stores 8 and waits, and if the next tick still sees 8, the image is generated.
    ''' </summary>
    Private Sub tmrBandColorNumber_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBandColorNumber.Tick
        tmrBandColorNumber.Stop()
        If trbBandColorNumber.Value = m_nBandColorNumber Then
            ''カタログサイズ画像を生成
            Cursor.Current = Cursors.WaitCursor
            Dim bmpReduce As Bitmap
            ' The preview always starts from m_imgOrigin and reads all three sliders, so whichever
            ' slider fired, the result reflects every current setting.
            bmpReduce = ApplyContrastBrightnessReduce(m_imgOrigin)
            If pbxBaseCartoon.Image IsNot Nothing Then
                pbxBaseCartoon.Image.Dispose()
            End If
            ' The picture box gets its own copy, so the previous image can be disposed on the next
            ' rebuild without touching bmpReduce.
            pbxBaseCartoon.Image = New Bitmap(bmpReduce)
            Cursor.Current = Cursors.Default
        Else
            m_nBandColorNumber = trbBandColorNumber.Value
            tmrBandColorNumber.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same scroll-side debounce as the band colour slider, for the contrast setting.
    ''' </summary>
    Private Sub trbContrastBefore_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContrastBefore.Scroll
        tmrContrastBefore.Stop()
        txbContrastBefore.Text = trbContrastBefore.Value
        Application.DoEvents()
        tmrContrastBefore.Start()
    End Sub

    ''' <summary>
    ''' Same tick-side debounce. It rebuilds the whole preview from m_imgOrigin once the contrast
    ''' value has stayed the same for a full timer interval.
    ''' </summary>
    Private Sub tmrContrastBefore_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContrastBefore.Tick
        tmrContrastBefore.Stop()
        If trbContrastBefore.Value = m_nContrastBefore Then
            ''カタログサイズ画像を生成
            Cursor.Current = Cursors.WaitCursor
            Dim bmpReduce As Bitmap
            bmpReduce = ApplyContrastBrightnessReduce(m_imgOrigin)
            If pbxBaseCartoon.Image IsNot Nothing Then
                pbxBaseCartoon.Image.Dispose()
            End If
            pbxBaseCartoon.Image = New Bitmap(bmpReduce)
            Cursor.Current = Cursors.Default
        Else
            m_nContrastBefore = trbContrastBefore.Value
            tmrContrastBefore.Start()
        End If
    End Sub


    ''' <summary>
    ''' Same scroll-side debounce, for the brightness setting.
    ''' </summary>
    Private Sub trbBrightnessBefore_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBrightnessBefore.Scroll
        tmrBrightnessBefore.Stop()
        txbBrightnessBefore.Text = trbBrightnessBefore.Value
        Application.DoEvents()
        tmrBrightnessBefore.Start()
    End Sub

    ''' <summary>
    ''' Same tick-side debounce, for brightness. The rebuild reads all three sliders, not only this
    ''' one.
    ''' </summary>
    Private Sub tmrBrightnessBefore_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBrightnessBefore.Tick
        tmrBrightnessBefore.Stop()
        If trbBrightnessBefore.Value = m_nBrightnessBefore Then
            ''カタログサイズ画像を生成
            Cursor.Current = Cursors.WaitCursor
            Dim bmpReduce As Bitmap
            bmpReduce = ApplyContrastBrightnessReduce(m_imgOrigin)
            If pbxBaseCartoon.Image IsNot Nothing Then
                pbxBaseCartoon.Image.Dispose()
            End If
            pbxBaseCartoon.Image = New Bitmap(bmpReduce)
            Cursor.Current = Cursors.Default
        Else
            m_nBrightnessBefore = trbBrightnessBefore.Value
            tmrBrightnessBefore.Start()
        End If
    End Sub

    ''' <summary>
    ''' Applies brightness first, then contrast, then colour reduction using the band count and the
    ''' grayscale box. Each intermediate bitmap is disposed as soon as the next stage has its
    ''' output, and the caller receives a new bitmap while bmpSrc stays untouched.
    ''' </summary>
    Private Function ApplyContrastBrightnessReduce(ByVal bmpSrc As Bitmap) As Bitmap
        Dim bmpResult As Bitmap
        Dim bmpWork As Bitmap

        bmpWork = CreateBmpAppliedBrightness(bmpSrc, trbBrightnessBefore.Value)
        bmpResult = CreateBmpAppliedContrast(bmpWork, trbContrastBefore.Value)
        bmpWork.Dispose()
        bmpWork = ReduceColor(bmpResult, trbBandColorNumber.Value, ckbxGrayscale.Checked)
        bmpResult.Dispose()
        Return bmpWork
    End Function


    ''' <summary>
    ''' Starts a chin edit. It clears both chin result bitmaps and puts a yellow bar, as wide as the
    ''' image and 32 pixels high, halfway down pbxSource, where the user drags it to the chin line.
    ''' </summary>
    Private Sub btnChin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChin.Click
        ''あご位置初期化
        m_imgChin = Nothing
        m_imgChinReal = Nothing

        ''顎パーツ初期化
        m_frmChin = New frmCartoonPartSelecter()

        ''顎パーツ装飾化ウィドウの初期設定
        m_frmChin.clBack = Color.Yellow
        m_frmChin.Width = pbxSource.Image.Width
        m_frmChin.Height = 32
        ' pbxSource.Height / 2 is a Double and is converted to Integer for the Point, so a height
        ' of 301 gives a y of about 150.
        Dim ptDefault As Point = pbxSource.PointToScreen(New Point(0, pbxSource.Height / 2))
        m_frmChin.ptPosition = ptDefault
        m_frmChin.rectMovable = pbxSource.RectangleToScreen(pbxSource.ClientRectangle)
        m_frmChin.Show(Me)

        ' The part picture box fills the bar's client area and centres the ArrowUp image from
        ' ImageList1 to mark the line.
        m_frmChin.pbxPart.Left = 0
        m_frmChin.pbxPart.Top = 0
        m_frmChin.pbxPart.Width = m_frmChin.ClientRectangle.Width
        m_frmChin.pbxPart.Height = m_frmChin.ClientRectangle.Height
        m_frmChin.pbxPart.SizeMode = PictureBoxSizeMode.CenterImage
        m_frmChin.pbxPart.Image = ImageList1.Images.Item("ArrowUp")


        ' While the bar is being placed, only the stretch slider and the part-cancel button stay
        ' active, so the cartoon cannot be cancelled or a second chin started halfway through.
        trbChin.Enabled = True
        btnCancelCartoon.Enabled = False
        btnChin.Enabled = False
        btnChinCancel.Enabled = False
        btnChinPartComplete.Enabled = False
        btnChinPartCancel.Enabled = True

    End Sub

    Private Sub trbChin_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbChin.Scroll
        ResizeChin()
    End Sub

    ''' <summary>
    ''' Rebuilds the chin preview for the current slider value. Rows above m_nChinY are copied
    ''' unchanged, and the rows below are squeezed vertically by the slider percentage. The same cut
    ''' is applied to m_imgCartoon and to m_imgCapturePaste, so the two results keep equal sizes.
    ''' </summary>
    Private Sub ResizeChin()

        ' A negative m_nChinY means the line is not fixed yet. ChinComplete and btnChinCancel
        ' reset it to -1. The first call reads the bar's top edge in pbxSource coordinates, then
        ' closes the bar, so later scrolls reuse that y.
        If m_nChinY < 0 Then
            m_nChinY = pbxSource.PointToClient(
                    New Point(m_frmChin.Left + m_frmChin.ClientRectangle.Left,
                              m_frmChin.Top + m_frmChin.ClientRectangle.Top)).Y

            m_frmChin.Close()
            m_frmChin = Nothing

            ' Completion becomes possible only here, after the line is fixed and m_imgChin is
            ' about to be built, and ChinComplete relies on that bitmap.
            btnChinPartComplete.Enabled = True
        End If

        Dim rectChin As Rectangle = New Rectangle(0, 0, m_imgCartoon.Width, m_nChinY)
        Dim nLowerChin As Integer
        nLowerChin = (m_imgCartoon.Height - m_nChinY) * (100 - trbChin.Value) / 100
        Dim rectChinLower As Rectangle = New Rectangle(0, m_nChinY, m_imgCartoon.Width, m_imgCartoon.Height - m_nChinY)
        Dim rectNewChin As Rectangle = New Rectangle(0, m_nChinY, m_imgCartoon.Width, nLowerChin)

        If m_imgChin IsNot Nothing Then
            m_imgChin.Dispose()
        End If
        ' The top rectangle is drawn 1:1. The lower band is drawn from its full source rectangle
        ' into the shorter rectNewChin, and DrawImage scales it to fit.
        m_imgChin = New Bitmap(m_imgCartoon.Width, m_nChinY + nLowerChin)
        Dim grpChin As Graphics = Graphics.FromImage(m_imgChin)
        grpChin.DrawImage(m_imgCartoon, rectChin, rectChin, GraphicsUnit.Pixel)
        grpChin.DrawImage(m_imgCartoon, rectNewChin, rectChinLower, GraphicsUnit.Pixel)
        grpChin.Dispose()


        If m_imgChinReal IsNot Nothing Then
            m_imgChinReal.Dispose()
        End If
        m_imgChinReal = New Bitmap(m_imgCartoon.Width, m_nChinY + nLowerChin)
        Dim grpChinReal As Graphics = Graphics.FromImage(m_imgChinReal)
        ' Uses the same rectangles on m_imgCapturePaste, which the cut assumes has the same size
        ' as m_imgCartoon.
        grpChinReal.DrawImage(m_imgCapturePaste, rectChin, rectChin, GraphicsUnit.Pixel)
        grpChinReal.DrawImage(m_imgCapturePaste, rectNewChin, rectChinLower, GraphicsUnit.Pixel)
        grpChinReal.Dispose()

        If pbxSource.Image IsNot Nothing Then
            pbxSource.Image.Dispose()
        End If
        ' m_bKeyControl chooses whether the cartoon version or the capture-paste version is shown.
        ' Both are kept up to date either way.
        If Not m_bKeyControl Then
            pbxSource.Image = New Bitmap(m_imgChin)
        Else
            pbxSource.Image = New Bitmap(m_imgChinReal)
        End If
        ' The picture box is resized to the new, shorter image, and both versions share that size.
        pbxSource.Width = m_imgChin.Width
        pbxSource.Height = m_imgChin.Height

        txbChin.Text = trbChin.Value

        Application.DoEvents()
    End Sub

    Private Sub btnChinComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChinPartComplete.Click
        ChinComplete()
    End Sub

    ''' <summary>
    ''' Hands the chin results over as the current images. m_imgCartoon and m_imgCapturePaste are
    ''' disposed and replaced by the same objects, not copies. m_imgChin is cleared so a later
    ''' ResizeChin or chin cancel cannot dispose the image now in use. m_nChinY returns to -1, so
    ''' the next chin edit asks for a new line.
    ''' </summary>
    Private Sub ChinComplete()
        m_imgCartoon.Dispose()
        m_imgCartoon = m_imgChin
        m_imgCapturePaste.Dispose()
        m_imgCapturePaste = m_imgChinReal
        m_imgChin = Nothing
        m_nChinY = -1
        trbChin.Value = 0
        txbChin.Text = 0
        trbChin.Enabled = False
        If m_frmChin IsNot Nothing Then
            m_frmChin.Close()
            m_frmChin = Nothing
        End If

        btnCancelCartoon.Enabled = True
        btnChin.Enabled = True
        btnChinCancel.Enabled = True
        btnChinPartComplete.Enabled = False
        btnChinPartCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs ResizeChin at slider 0, which keeps the lower part at full height and fixes the line if
    ''' it was not fixed yet. It then completes with an unchanged image, closing the bar and
    ''' restoring the buttons.
    ''' </summary>
    Private Sub btnChinPartCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChinPartCancel.Click
        trbChin.Value = 0
        ResizeChin()
        ChinComplete()
    End Sub

    ''' <summary>
    ''' Throws away every chin change since the backups were made. It rebuilds m_imgCartoon and
    ''' m_imgCapturePaste from m_imgCartoonBackup and m_imgCapturePasteBackup, shows a separate
    ''' copy, and resizes pbxSource back to the backup size.
    ''' </summary>
    Private Sub btnChinCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChinCancel.Click

        If m_imgChin IsNot Nothing Then
            m_imgChin.Dispose()
        End If
        m_imgChin = Nothing
        m_nChinY = -1
        trbChin.Value = 0
        m_imgCartoon.Dispose()
        m_imgCartoon = New Bitmap(m_imgCartoonBackup)
        ' The capture paste goes back with it, so the two images keep equal sizes for a later chin.
        m_imgCapturePaste.Dispose()
        m_imgCapturePaste = New Bitmap(m_imgCapturePasteBackup)
        If pbxSource.Image IsNot Nothing Then
            pbxSource.Image.Dispose()
        End If
        pbxSource.Image = New Bitmap(m_imgCartoonBackup)
        pbxSource.Width = m_imgCartoonBackup.Width
        pbxSource.Height = m_imgCartoonBackup.Height

        btnChin.Enabled = True
        btnChinPartComplete.Enabled = False
        btnChinCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds a colour grid from a list. Each row keeps its Color in Tag, which the colour-change
    ''' and add-colour handlers read back, and shows a 20×20 filled swatch in cell 0. An empty list
    ''' leaves the grid empty.
    ''' </summary>
    Private Sub BuildColorComponent(ByVal dgv As DataGridView, ByVal lstColors As List(Of Color))
        dgv.Rows.Clear()
        For n As Integer = 0 To lstColors.Count - 1
            Dim clColor As Color = lstColors.Item(n)
            Dim rowNew As New DataGridViewRow
            rowNew.Height = 20
            rowNew.CreateCells(dgv)
            rowNew.Tag = clColor
            Dim bmpCell As New Bitmap(20, 20)
            Dim grpColor As Graphics = Graphics.FromImage(bmpCell)
            Dim brsColor As New SolidBrush(clColor)
            grpColor.FillRectangle(brsColor, 0, 0, bmpCell.Width, bmpCell.Height)
            brsColor.Dispose()
            grpColor.Dispose()

            rowNew.Cells(0).Value = bmpCell
            dgv.Rows.Add(rowNew)
        Next
    End Sub

    ''' <summary>
    ''' Adjusts the original image. m_bAdjustmentIsOrigin = True makes the add-colour button extend
    ''' m_lstColorsOriginAlt instead of m_lstColorsAlt.
    ''' </summary>
    Private Sub btnCopyOriginImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyOriginImage.Click
        m_bAdjustmentIsOrigin = True
        CopyCartoon(m_imgOrigin)

        InitContour(m_imgOrigin)

        ''色構成を構成
        BuildColorComponent(dgvColorComponentSrc, m_lstColorsOrigin)
        BuildColorComponent(dgvColorComponentAlt, m_lstColorsOriginAlt)

        ''輪郭編集コントロールの初期化
        ckbxUseContour.Enabled = True
        ' Every load starts with the contour overlay off, and the enable button is disabled until
        ' the contour is edited.
        ckbxUseContour.Checked = False
        btnContourEnable.Enabled = False


    End Sub

    ''' <summary>
    ''' Adjusts the base-cartoon preview, but builds the contour from m_imgOrigin and uses the
    ''' m_lstColors palettes.
    ''' </summary>
    Private Sub btnCopyBaseCartoonImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyBaseCartoonImage.Click
        m_bAdjustmentIsOrigin = False
        CopyCartoon(pbxBaseCartoon.Image)

        InitContour(m_imgOrigin)

        ''色構成を構成
        BuildColorComponent(dgvColorComponentSrc, m_lstColors)
        BuildColorComponent(dgvColorComponentAlt, m_lstColorsAlt)

        ''輪郭編集コントロールの初期化
        ckbxUseContour.Enabled = True
        ckbxUseContour.Checked = False
        btnContourEnable.Enabled = False

    End Sub

    ''' <summary>
    ''' Does nothing until a cartoon exists. The contour then comes from m_imgCapturePaste rather
    ''' than from the cartoon image.
    ''' </summary>
    Private Sub btnCopyCatoonizeImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyCatoonizeImage.Click
        ''アニメイズなら
        If m_imgCartoon IsNot Nothing Then
            m_bAdjustmentIsOrigin = False
            CopyCartoon(m_imgCartoon)

            InitContour(m_imgCapturePaste)

            ''色構成を構成
            BuildColorComponent(dgvColorComponentSrc, m_lstColors)
            BuildColorComponent(dgvColorComponentAlt, m_lstColorsAlt)

            ''輪郭編集コントロールの初期化
            ckbxUseContour.Enabled = True
            ckbxUseContour.Checked = False
            btnContourEnable.Enabled = False

        End If
    End Sub


    ''' <summary>
    ''' Loads a source into the adjustment picture box and keeps a second copy in
    ''' m_imgAdjustmentOrigin. That copy is the contour-free base every later colour change and
    ''' overlay starts from. A new yellow colour-change selector replaces any old one at the
    ''' top-left of pbxAdjustment.
    ''' </summary>
    Private Sub CopyCartoon(ByVal bmpSrc As Bitmap)
        Dim bmpClone As Bitmap = New Bitmap(bmpSrc)

        ''色変更部分へのコピー
        If pbxAdjustment.Image IsNot Nothing Then
            pbxAdjustment.Image.Dispose()
        End If
        pbxAdjustment.Width = bmpSrc.Width
        pbxAdjustment.Height = bmpSrc.Height
        pbxAdjustment.Image = bmpClone

        ''再変更描画用オリジナルバックアップ
        m_imgAdjustmentOrigin = New Bitmap(pbxAdjustment.Image)

        ''色変更ウィンドウを確実に準備
        If m_frmColorChange IsNot Nothing Then
            m_frmColorChange.Close()
        End If

        Dim rectVisible As Rectangle = pbxAdjustment.RectangleToScreen(pbxAdjustment.ClientRectangle)

        m_frmColorChange = New frmCartoonPartSelecter()
        m_frmColorChange.clBack = Color.Yellow
        Dim ptDefault As Point = pbxAdjustment.PointToScreen(New Point(0, 0))
        m_frmColorChange.ptPosition = ptDefault
        m_frmColorChange.rectMovable = rectVisible
        m_frmColorChange.Show(Me)
        m_frmColorChange.Width = 60

    End Sub


    ''' <summary>
    ''' Both grids need a current row, because the colours come from the rows' Tag values.
    ''' </summary>
    Private Sub btnColorChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorChange.Click
        Dim clSrc As Color = CType(dgvColorComponentSrc.CurrentRow.Tag, Color)
        Dim clAlt As Color = CType(dgvColorComponentAlt.CurrentRow.Tag, Color)

        ' The change goes into m_imgAdjustmentOrigin itself, so successive changes build on one
        ' another, while the contour is added only to the displayed copy below.
        Dim bmpColored As Bitmap = ColorChangePartial(m_imgAdjustmentOrigin, clSrc, clAlt)
        If m_imgAdjustmentOrigin IsNot Nothing Then
            m_imgAdjustmentOrigin.Dispose()
        End If
        m_imgAdjustmentOrigin = bmpColored

        Dim bmpCartoon As New Bitmap(m_imgAdjustmentOrigin)

        If m_imgContour IsNot Nothing AndAlso ckbxUseContour.Checked Then
            Dim bmpContour As New Bitmap(m_imgContour)
            Dim bmpTrans As Bitmap
            ' The white background of the contour is made transparent so only the strokes
            ' cover the picture. Below 100 the factor is 1 - value / 100, for example
            ' 30 gives 0.7.
            If trbContourTransparencyAfter.Value = 100 Then
                bmpTrans = New Bitmap(bmpContour)
                bmpTrans.MakeTransparent(Color.White)
            Else
                bmpTrans = CreateTransparencyImage(bmpContour, 1 - trbContourTransparencyAfter.Value / 100)
                bmpTrans.MakeTransparent(Color.White)
            End If

            Dim grpDraw As Graphics
            grpDraw = System.Drawing.Graphics.FromImage(bmpCartoon)
            grpDraw.DrawImage(bmpTrans, 0, 0)
            grpDraw.Dispose()
            bmpContour.Dispose()

        End If
        If pbxAdjustment.Image IsNot Nothing Then
            pbxAdjustment.Image.Dispose()
        End If
        pbxAdjustment.Image = bmpCartoon
    End Sub

    ''' <summary>
    ''' Replaces clSrc with clAlt only inside the selector window. The region is copied out,
    ''' recoloured by ReplaceColor, and drawn back at the same place on a copy of bmpSrc. bmpSrc is
    ''' left unchanged, and the caller owns the returned bitmap.
    ''' </summary>
    Private Function ColorChangePartial(ByVal bmpSrc As Bitmap, ByVal clSrc As Color, ByVal clAlt As Color) As Bitmap
        ''色変更部分コピー
        Dim frmColorChange As frmCartoonPartSelecter = m_frmColorChange
        ' Builds the screen rectangle from the selector's Left and Top plus its client offsets,
        ' inset 3 pixels on each side. Left 500, Top 300 and a 60×40 client area give (503, 303,
        ' 54, 34) before conversion to pbxAdjustment coordinates.
        Dim rectColorChange As New Rectangle(frmColorChange.Left + frmColorChange.ClientRectangle.Left + 3,
                                             frmColorChange.Top + frmColorChange.ClientRectangle.Top + 3,
                                             frmColorChange.ClientRectangle.Width - 6,
                                             frmColorChange.ClientRectangle.Height - 6)
        rectColorChange = pbxAdjustment.RectangleToClient(rectColorChange)
        Dim bmpColorChange As New Bitmap(rectColorChange.Width, rectColorChange.Height)
        Dim grpDraw As Graphics

        grpDraw = Graphics.FromImage(bmpColorChange)
        ' The white fill covers any part of the region that lies outside the source image, so
        ' those pixels are plain white before ReplaceColor runs.
        grpDraw.FillRectangle(System.Drawing.Brushes.White, New Rectangle(0, 0, bmpColorChange.Width, bmpColorChange.Height))
        grpDraw.DrawImage(bmpSrc, New Rectangle(0, 0, bmpColorChange.Width, bmpColorChange.Height), rectColorChange, GraphicsUnit.Pixel)
        grpDraw.Dispose()

        ''色変更
        Dim bmpColotChanged As Bitmap
        bmpColotChanged = ReplaceColor(bmpColorChange, clSrc, clAlt)
        bmpColorChange.Dispose()

        ''色変更部分合体
        Dim bmpColored As New Bitmap(bmpSrc)
        grpDraw = Graphics.FromImage(bmpColored)
        grpDraw.DrawImage(bmpColotChanged, rectColorChange, New Rectangle(0, 0, bmpColotChanged.Width, bmpColotChanged.Height), GraphicsUnit.Pixel)
        grpDraw.Dispose()

        Return bmpColored
    End Function


    ''' <summary>
    ''' Re-enables the contour sliders only after the user answers Yes to the confirmation. Changing
    ''' them afterwards rebuilds the contour and loses erase edits.
    ''' </summary>
    Private Sub btnContourEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContourEnable.Click
        If MsgBox("これ以降に輪郭パラメーターを変更すると、輪郭編集内容が初期化されます。" & vbCrLf &
                  "よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "アニメ調エディタ") = MsgBoxResult.Yes Then
            ContourEnable(True)

        End If
    End Sub
    ''' <summary>
    ''' Toggles the contour controls as a group. btnContourEnable always takes the opposite state,
    ''' so it is usable only while the controls are locked.
    ''' </summary>
    Private Sub ContourEnable(ByVal bEnable As Boolean)
        ckbxUseContour.Enabled = bEnable
        trbContourAfter.Enabled = bEnable
        trbContourBinaryThresholdAfter.Enabled = bEnable
        trbContourTransparencyAfter.Enabled = bEnable

        btnContourEnable.Enabled = Not bEnable

    End Sub

    ''' <summary>
    ''' Erases contour strokes inside the selector by turning black into white with
    ''' ColorChangePartial. The edited result becomes the new m_imgContour, and it is composited
    ''' onto the contour-free m_imgAdjustmentOrigin using the same transparency rule as a colour
    ''' change.
    ''' </summary>
    Private Sub btnContourErase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContourErase.Click
        If m_imgContour IsNot Nothing Then
            Dim clSrc As Color = Color.Black
            Dim clAlt As Color = Color.White
            Dim bmpWork As Bitmap = ColorChangePartial(m_imgContour, clSrc, clAlt)

            If m_imgContour IsNot Nothing Then
                m_imgContour.Dispose()
            End If
            m_imgContour = New Bitmap(bmpWork)
            Dim bmpTrans As Bitmap
            If trbContourTransparencyAfter.Value = 100 Then
                bmpTrans = New Bitmap(bmpWork)
                bmpTrans.MakeTransparent(Color.White)
            Else
                bmpTrans = CreateTransparencyImage(bmpWork, 1 - trbContourTransparencyAfter.Value / 100)
                bmpTrans.MakeTransparent(Color.White)
            End If

            Dim bmpResult As New Bitmap(m_imgAdjustmentOrigin)
            Dim grpDraw As Graphics = Graphics.FromImage(bmpResult)
            grpDraw.DrawImage(bmpTrans, 0, 0)
            grpDraw.Dispose()

            bmpWork.Dispose()
            If pbxAdjustment.Image IsNot Nothing Then
                pbxAdjustment.Image.Dispose()
            End If
            pbxAdjustment.Image = bmpResult

            ' Locks the contour parameters so the hand-erased contour is not replaced by a
            ' regenerated one, until the user unlocks them through btnContourEnable.
            ContourEnable(False)
        End If
    End Sub

    ''' <summary>
    ''' Opens the full colour dialog seeded with the current swatch. Cancelling keeps the old
    ''' colour.
    ''' </summary>
    Private Sub pbxAdjustmentAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxAdjustmentAddColor.Click
        Dim dlgColor As New ColorDialog()
        dlgColor.Color = pbxAdjustmentAddColor.BackColor
        dlgColor.AllowFullOpen = True
        dlgColor.FullOpen = True
        dlgColor.SolidColorOnly = False

        If dlgColor.ShowDialog() = DialogResult.OK Then
            pbxAdjustmentAddColor.BackColor = dlgColor.Color
        End If

    End Sub

    ''' <summary>
    ''' Copies the selected source colour into the swatch as a starting point. The null check covers
    ''' moments with no current row, such as while the grid is being cleared.
    ''' </summary>
    Private Sub dgvColorComponentSrc_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvColorComponentSrc.CurrentCellChanged
        If dgvColorComponentSrc.CurrentRow IsNot Nothing Then
            Dim clCurrent As Color = CType(dgvColorComponentSrc.CurrentRow.Tag, Color)
            pbxAdjustmentAddColor.BackColor = clCurrent
        End If

    End Sub

    ''' <summary>
    ''' If a replacement row already matches the swatch by RGBCompaire, that row is selected and
    ''' nothing is added, so the list gets no duplicates. Otherwise the colour goes into the
    ''' replacement list of the active source, and both grids are rebuilt from that replacement
    ''' list.
    ''' </summary>
    Private Sub btnAdjustmentAddColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustmentAddColor.Click
        For n As Integer = 0 To dgvColorComponentAlt.Rows.Count - 1
            If RGBCompaire(CType(dgvColorComponentAlt.Rows(n).Tag, Color), pbxAdjustmentAddColor.BackColor) Then
                dgvColorComponentAlt.CurrentCell = dgvColorComponentAlt.Rows(n).Cells(0)
                Exit Sub
            End If
        Next

        If m_bAdjustmentIsOrigin Then
            m_lstColorsOriginAlt.Add(pbxAdjustmentAddColor.BackColor)
            BuildColorComponent(dgvColorComponentSrc, m_lstColorsOriginAlt)
            BuildColorComponent(dgvColorComponentAlt, m_lstColorsOriginAlt)
        Else
            m_lstColorsAlt.Add(pbxAdjustmentAddColor.BackColor)
            BuildColorComponent(dgvColorComponentSrc, m_lstColorsAlt)
            BuildColorComponent(dgvColorComponentAlt, m_lstColorsAlt)
        End If

    End Sub

    ''' <summary>
    ''' Switching on redraws with every contour parameter and enables its controls. Switching off
    ''' shows a plain copy of m_imgAdjustmentOrigin, which never has the contour drawn into it.
    ''' </summary>
    Private Sub ckbxContour_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxUseContour.CheckedChanged
        If ckbxUseContour.Checked Then
            DisplayAlllParamApplyedImage()

            trbContourAfter.Enabled = True
            trbContourBinaryThresholdAfter.Enabled = True
            trbContourTransparencyAfter.Enabled = True
            btnContourErase.Enabled = True
        Else
            Dim bmpCartoon As Bitmap = New Bitmap(m_imgAdjustmentOrigin)

            trbContourAfter.Enabled = False
            trbContourBinaryThresholdAfter.Enabled = False
            trbContourTransparencyAfter.Enabled = False
            btnContourErase.Enabled = False

            If pbxAdjustment.Image IsNot Nothing Then
                pbxAdjustment.Image.Dispose()
            End If
            pbxAdjustment.Image = bmpCartoon
        End If
    End Sub

    ''' <summary>
    ''' Debounced like the other sliders, but only once an adjustment image exists, so scrolling
    ''' before an image is loaded starts no redraw.
    ''' </summary>
    Private Sub trbContourAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourAfter.Scroll
        If pbxAdjustment.Image IsNot Nothing Then
            tmrContourAfter.Stop()
            txbContourAfter.Text = trbContourAfter.Value
            Application.DoEvents()
            tmrContourAfter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Redraws with all contour parameters after the contour value has stayed the same for a whole
    ''' timer interval.
    ''' </summary>
    Private Sub tmrContourAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourAfter.Tick
        tmrContourAfter.Stop()
        If trbContourAfter.Value = m_nContourAfter Then
            Cursor.Current = Cursors.WaitCursor
            DisplayAlllParamApplyedImage()
            Cursor.Current = Cursors.Default
        Else
            m_nContourAfter = trbContourAfter.Value
            tmrContourAfter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same guarded debounce, for the contour binary threshold.
    ''' </summary>
    Private Sub trbBinaryThresholdAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourBinaryThresholdAfter.Scroll
        If pbxAdjustment.Image IsNot Nothing Then
            tmrContourBinaryThresholdAfter.Stop()
            txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
            Application.DoEvents()
            tmrContourBinaryThresholdAfter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Redraws once the threshold has settled. A changed value is stored and the timer waits one
    ''' more interval.
    ''' </summary>
    Private Sub tmrBinaryThresholdAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourBinaryThresholdAfter.Tick
        tmrContourBinaryThresholdAfter.Stop()
        If trbContourBinaryThresholdAfter.Value = m_nContourBinaryThresholdAfter Then
            Cursor.Current = Cursors.WaitCursor
            DisplayAlllParamApplyedImage()
            Cursor.Current = Cursors.Default
        Else
            m_nContourBinaryThresholdAfter = trbContourBinaryThresholdAfter.Value
            tmrContourBinaryThresholdAfter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Same guarded debounce, for the contour transparency.
    ''' </summary>
    Private Sub trbContourTransparencyAfter_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContourTransparencyAfter.Scroll
        If pbxAdjustment.Image IsNot Nothing Then
            tmrContourTransparencyAfter.Stop()
            txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value
            Application.DoEvents()
            tmrContourTransparencyAfter.Start()
        End If
    End Sub

    ''' <summary>
    ''' Redraws once the transparency value has settled. The value is read again by the
    ''' colour-change and erase paths.
    ''' </summary>
    Private Sub tmrContourTransparencyAfter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContourTransparencyAfter.Tick
        tmrContourTransparencyAfter.Stop()
        If trbContourTransparencyAfter.Value = m_nContourTransparencyAfter Then
            Cursor.Current = Cursors.WaitCursor
            DisplayAlllParamApplyedImage()
            Cursor.Current = Cursors.Default
        Else
            m_nContourTransparencyAfter = trbContourTransparencyAfter.Value
            tmrContourTransparencyAfter.Start()
        End If
    End Sub


End Class
