' Makes a cartoon-style picture from the image on the clipboard, inside the frmCartoon form. On
' load the clipboard image is scaled to fit pbxSource, and ReduceColor builds a banded-color
' preview that also refills the four shared color lists. The user places part-selector windows
' over the source picture. Capture cuts out the pixels under each window and blanks them in a
' copy; track bars rotate each cut part, and cartoonize pastes the rotated parts back before
' ApplyContrastBrightnessReduce runs. Button enabling forces the order capture → cartoonize, and
' each cancel restores the previous stage's image; the part windows follow the main form when it
' moves.
Imports System.Drawing.Drawing2D
Imports evnobex.evnobexBitmap
Imports evnobex

Partial Public Class frmCartoon
    Inherits System.Windows.Forms.Form

#Region "フォームコントロールイベント"

    ''' <summary>
    ''' Resets every piece of stage state from the clipboard image. If the clipboard holds no image,
    ''' the form closes at once. Otherwise the scaled working image, the stage bitmaps, the color
    ''' lists, the track-bar mirrors and the part-window references are all reinitialized.
    ''' </summary>
    Private Sub frmCartoon_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        '------------------------------------------------
        'クリップボードから画像イメージ取得
        '------------------------------------------------
        m_imgAtom = Clipboard.GetImage

        ' The Return after Close is required because Close does not leave this handler; without
        ' it, CreateThisSizeImage would read m_imgAtom.Width on Nothing.
        If m_imgAtom Is Nothing Then
            MsgBox("クリップボードに画像がありません。", MsgBoxStyle.Critical, "画像フィルター")
            Close()
            Return
        End If

        m_bKeyControl = False

        '------------------------------------------------
        '画像サイズ取得
        '------------------------------------------------
        m_imgOrigin = CreateThisSizeImage()
        ' Nothing here means "stage not reached". btnCancelCapture tests m_imgCapture,
        ' btnCancelCartoon tests m_imgCartoon, and btnCartoonize tests m_imgCartoonBackup to
        ' decide whether there is anything to undo or dispose.
        m_imgCapture = Nothing
        m_imgCartoon = Nothing
        m_imgCartoonBackup = Nothing
        m_bmpEyeLeftCapture = Nothing
        m_bmpEyeRightCapture = Nothing
        m_bmpNoseCapture = Nothing
        m_bmpMouseCapture = Nothing

        '------------------------------------------------
        '色成分を取得するリスト初期化
        '------------------------------------------------
        m_lstColorsOrigin = New List(Of Color)
        ' ReduceColor clears and refills all four lists together with the same colors in the same
        ' order, so they stay parallel.
        m_lstColorsOriginAlt = New List(Of Color)
        m_lstColors = New List(Of Color)
        m_lstColorsAlt = New List(Of Color)

        '------------------------------------------------
        'トラックバーの値をテキストボックスに設定
        '------------------------------------------------
        tmrBandColorNumber.Interval = 500
        ' Each group copies a track bar's designer value into its m_n field and its text box; the
        ' timers only get their interval here and are not started.
        m_nBandColorNumber = trbBandColorNumber.Value
        txbBandColorNumber.Text = trbBandColorNumber.Value

        tmrContrastBefore.Interval = 500
        m_nContrastBefore = trbContrastBefore.Value
        txbContrastBefore.Text = trbContrastBefore.Value

        tmrBrightnessBefore.Interval = 500
        m_nBrightnessBefore = trbBrightnessBefore.Value
        txbBrightnessBefore.Text = trbBrightnessBefore.Value

        tmrContourAfter.Interval = 500
        m_nContourAfter = trbContourAfter.Value
        txbContourAfter.Text = trbContourAfter.Value

        tmrContourBinaryThresholdAfter.Interval = 500
        m_nContourBinaryThresholdAfter = trbContourBinaryThresholdAfter.Value
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value

        tmrContourTransparencyAfter.Interval = 500
        m_nContourTransparencyAfter = trbContourTransparencyAfter.Value
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value

        ' A copy is shown so that the picture box owns its bitmap; later handlers dispose
        ' pbxSource.Image before replacing it, which would otherwise destroy m_imgOrigin.
        pbxSource.Image = New Bitmap(m_imgOrigin)

        ' CreateThisSizeImage bounded the image by pbxSource's size, so this can only shrink the
        ' box or keep it.
        pbxSource.Width = m_imgOrigin.Width
        pbxSource.Height = m_imgOrigin.Height

        '------------------------------------------------
        'パーツ設定フォームをメンバーに設定する
        '------------------------------------------------
        m_frmEyeLeft = Nothing
        ' The nose and mouth windows are optional; later handlers test them for Nothing. Capture
        ' and cartoonize use both eye windows without a test.
        m_frmEyeRight = Nothing
        m_frmNose = Nothing
        m_frmMouth = Nothing
        m_frmChin = Nothing

        '------------------------------------------------
        '色変化フォームに設定
        '------------------------------------------------
        m_frmColorChange = Nothing

        '------------------------------------------------
        '目の初回選択とする
        '------------------------------------------------
        m_bEyesFirst = True

        '------------------------------------------------
        '顎未選択とする
        '------------------------------------------------
        m_nChinY = -1

        'テキストボックスの値を設定する
        txbEyeLeft.Text = 0
        ' These boxes mirror the rotation track bars, which the Scroll handlers write back in
        ' degrees.
        txbtEyeRigh.Text = 0
        txbNose.Text = 0
        txbMouth.Text = 0
        txbChin.Text = 0

        ' 行・列サイズ設定
        Dim nSize As Integer = 32
        ' nSize is reassigned to 20 before it is first used.
        dgvColorComponentSrc.RowTemplate.Height = 20 ' 行の高さ
        dgvColorComponentSrc.ColumnHeadersVisible = False '上部の列の見出し
        dgvColorComponentSrc.RowHeadersWidth = 30 ' 行の見出し の幅
        dgvColorComponentSrc.AllowUserToResizeColumns = False ' ユーザーによる列の幅の変更
        dgvColorComponentSrc.AllowUserToResizeRows = False ' ユーザーによる行の高さの変更

        nSize = 20
        ' Both grids get an identical single image column 20 px wide, with a blank 20×20 bitmap as
        ' the column's default image for cells that have no value.
        Dim icClmn As DataGridViewImageColumn
        icClmn = New DataGridViewImageColumn
        icClmn.Name = "Image"
        icClmn.ValuesAreIcons = False
        icClmn.Image = New Bitmap(nSize, nSize)
        icClmn.ImageLayout = DataGridViewImageCellLayout.Zoom
        icClmn.Description = "イメージ"
        icClmn.Width = nSize
        dgvColorComponentSrc.Columns.Add(icClmn)

        dgvColorComponentAlt.RowTemplate.Height = 20 ' 行の高さ
        dgvColorComponentAlt.ColumnHeadersVisible = False '上部の列の見出し
        dgvColorComponentAlt.RowHeadersWidth = 30 ' 行の見出し の幅
        dgvColorComponentAlt.AllowUserToResizeColumns = False ' ユーザーによる列の幅の変更
        dgvColorComponentAlt.AllowUserToResizeRows = False ' ユーザーによる行の高さの変更

        nSize = 20
        icClmn = New DataGridViewImageColumn
        icClmn.Name = "Image"
        icClmn.ValuesAreIcons = False
        icClmn.Image = New Bitmap(nSize, nSize)
        icClmn.ImageLayout = DataGridViewImageCellLayout.Zoom
        icClmn.Description = "イメージ"
        icClmn.Width = nSize
        dgvColorComponentAlt.Columns.Add(icClmn)

        ckbxAnimizeTransparent.Checked = True
        ckbxAdjustmentTransparent.Checked = True
    End Sub

    ''' <summary>
    ''' Records the starting location as the baseline for the Move deltas. It also builds the first
    ''' color-banded preview without grayscale, turning white into transparency.
    ''' </summary>
    Private Sub frmCartoon_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        'ウィンドウの現在の座標を保持
        m_ptPrevLocation = Me.Location

        Dim bmpDst As Bitmap
        bmpDst = ReduceColor(m_imgOrigin, trbBandColorNumber.Value, False)
        bmpDst.MakeTransparent(Color.White)
        pbxBaseCartoon.Image = bmpDst

        m_bSourceAlt = True

        pbxBaseCartoon.Width = m_imgOrigin.Width
        pbxBaseCartoon.Height = m_imgOrigin.Height
    End Sub

    ''' <summary>
    ''' Rebuilds m_imgOrigin from the untouched clipboard image m_imgAtom instead of reusing it. The
    ''' band preview is recomputed with the new grayscale setting, and the old preview bitmap is
    ''' disposed before it is replaced.
    ''' </summary>
    Private Sub ckbxGrayscale_CheckedChanged(sender As Object, e As System.EventArgs) Handles ckbxGrayscale.CheckedChanged
        If m_imgOrigin IsNot Nothing Then
            m_imgOrigin.Dispose()
        End If

        m_imgOrigin = CreateThisSizeImage()

        Dim bmpDst As Bitmap
        bmpDst = ReduceColor(m_imgOrigin, trbBandColorNumber.Value, ckbxGrayscale.Checked)
        bmpDst.MakeTransparent(Color.White)
        If pbxBaseCartoon.Image IsNot Nothing Then
            pbxBaseCartoon.Image.Dispose()
        End If
        pbxBaseCartoon.Image = bmpDst

        m_bSourceAlt = True

        pbxBaseCartoon.Width = m_imgOrigin.Width
        pbxBaseCartoon.Height = m_imgOrigin.Height
    End Sub

    ''' <summary>
    ''' Moves every open companion window by the same delta as this form so they stay over the same
    ''' spot of pbxSource. For example, if the form goes from (100,100) to (130,90), a part window
    ''' at (400,300) goes to (430,290). Each window's rectMovable gets pbxSource's current screen
    ''' rectangle.
    ''' </summary>
    Private Sub frmCartoon_Move(sender As Object, e As System.EventArgs) Handles Me.Move
        'ウィンドウの移動量を計算
        Dim nMoveX As Integer = Me.Location.X - m_ptPrevLocation.X
        Dim nMoveY As Integer = Me.Location.Y - m_ptPrevLocation.Y
        ' The rectangle is computed once, after this form has already moved, so every window gets
        ' the same up-to-date bounds.
        Dim recSrc = pbxSource.RectangleToScreen(pbxSource.ClientRectangle)

        'ウィンドウの設定値更新
        If m_frmEyeLeft IsNot Nothing Then
            m_frmEyeLeft.Location = New Point(m_frmEyeLeft.Left + nMoveX, m_frmEyeLeft.Top + nMoveY)
            m_frmEyeLeft.rectMovable = recSrc
        End If

        If m_frmEyeRight IsNot Nothing Then
            m_frmEyeRight.Location = New Point(m_frmEyeRight.Left + nMoveX, m_frmEyeRight.Top + nMoveY)
            m_frmEyeRight.rectMovable = recSrc
        End If

        If m_frmChin IsNot Nothing Then
            m_frmChin.Location = New Point(m_frmChin.Left + nMoveX, m_frmChin.Top + nMoveY)
            m_frmChin.rectMovable = recSrc
        End If

        If m_frmNose IsNot Nothing Then
            m_frmNose.Location = New Point(m_frmNose.Left + nMoveX, m_frmNose.Top + nMoveY)
            m_frmNose.rectMovable = recSrc
        End If

        If m_frmMouth IsNot Nothing Then
            m_frmMouth.Location = New Point(m_frmMouth.Left + nMoveX, m_frmMouth.Top + nMoveY)
            m_frmMouth.rectMovable = recSrc
        End If

        If m_frmColorChange IsNot Nothing Then
            m_frmColorChange.Location = New Point(m_frmColorChange.Left + nMoveX, m_frmColorChange.Top + nMoveY)
            m_frmColorChange.rectMovable = recSrc
        End If

        'ウィンドウの座標を保持
        m_ptPrevLocation = Me.Location
    End Sub

    ''' <summary>
    ''' m_bKeyControl is true from a Ctrl key-down until any key-up, not only the release of Ctrl.
    ''' </summary>
    Private Sub frmCartoon_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            m_bKeyControl = True
        End If
    End Sub

    Private Sub frmCartoon_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        m_bKeyControl = False
    End Sub
#End Region

#Region "プライベートメソッド"
    ''' <summary>
    ''' Resets the contour controls to their defaults and keeps an independent copy of the source in
    ''' m_imgContourSrc. It then builds m_imgContour by running a Laplacian filter and thresholding
    ''' the result into white and black.
    ''' </summary>
    Private Sub InitContour(ByVal bmpContourSrc As Bitmap)
        'Laplacianコントロール値初期値設定
        trbContourAfter.Value = 0
        trbContourBinaryThresholdAfter.Value = 210
        trbContourTransparencyAfter.Value = 100
        ckbxUseContour.Checked = False


        m_imgContourSrc = New Bitmap(bmpContourSrc)

        'エッジスムージング用Laplacianフィルター
        Dim bmpLaplacian As Bitmap
        ' With the track bar just set to 0, the strength is -1 * (800 + 0) / 100 = -8.0, using
        ' floating division.
        bmpLaplacian = ApplyLaplacianFilter(bmpContourSrc, (-1 * (800 + trbContourAfter.Value)) / 100)

        '２値化（微調整）
        m_imgContour = Create2ColorImageGrayscale(bmpLaplacian, trbContourBinaryThresholdAfter.Value, _
                                                  Color.White, Color.Black)

        '後処理
        bmpLaplacian.Dispose()
    End Sub
#End Region

#Region "画像の最終レベルで定義された調整済画像"
    ''' <summary>
    ''' Fits m_imgAtom inside pbxSource while keeping its aspect ratio, and never enlarges it. For
    ''' example, 1600×1200 into an 800×500 box gives width 800 and height 1200*800/1600 = 600; since
    ''' 600 &gt; 500, width becomes 800*500/600 ≈ 666.7, rounded to 667 on assignment, and height
    ''' becomes 500.
    ''' </summary>
    Private Function CreateThisSizeImage() As Bitmap
        '加工用欠け有画像作成
        Dim nWidth As Integer = m_imgAtom.Width
        Dim nHeith As Integer = m_imgAtom.Height

        If m_imgAtom.Width > pbxSource.Width Then
            nWidth = pbxSource.Width
            nHeith = m_imgAtom.Height * pbxSource.Width / m_imgAtom.Width
        End If

        ' This is checked after the width step so that a result still too tall is shrunk again,
        ' using the already reduced width.
        If nHeith > pbxSource.Height Then
            nWidth = nWidth * pbxSource.Height / nHeith
            nHeith = pbxSource.Height
        End If

        Dim bmpOutput As New Bitmap(nWidth, nHeith)
        Dim g As Graphics = Graphics.FromImage(bmpOutput)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic

        ' The source rectangle is the whole clipboard image, so the entire picture is resampled
        ' into the fitted size.
        g.DrawImage(m_imgAtom, New Rectangle(0, 0, nWidth, nHeith), _
                    New Rectangle(0, 0, m_imgAtom.Width, m_imgAtom.Height), GraphicsUnit.Pixel)
        g.Dispose()

        Return bmpOutput

    End Function
#End Region

#Region "パーツキャプチャー実行"
    Private Sub btnCapture_Click(sender As System.Object, e As System.EventArgs) Handles btnCapture.Click
        ' m_imgCapture starts as a full copy; DrawPart then blanks each part's region in it, so
        ' cartoonize later pastes the rotated parts onto clean ground.
        m_imgCapture = New Bitmap(m_imgOrigin)
        DrawPart(m_frmEyeLeft)
        ' These copies are the unrotated masters. Every rotation starts from them rather than from
        ' the currently shown image, so repeated turns do not add blur or keep growing the bitmap.
        m_bmpEyeLeftCapture = New Bitmap(m_frmEyeLeft.pbxPart.Image)
        DrawPart(m_frmEyeRight)
        m_bmpEyeRightCapture = New Bitmap(m_frmEyeRight.pbxPart.Image)

        If m_frmNose IsNot Nothing Then
            DrawPart(m_frmNose)
            m_bmpNoseCapture = New Bitmap(m_frmNose.pbxPart.Image)
        End If

        If m_frmMouth IsNot Nothing Then
            DrawPart(m_frmMouth)
            m_bmpMouseCapture = New Bitmap(m_frmMouth.pbxPart.Image)
        End If

        If pbxSource.Image IsNot Nothing Then
            pbxSource.Image.Dispose()
        End If

        ' A copy is shown because pbxSource.Image is disposed when it is next replaced, while
        ' m_imgCapture must survive until cancel.
        pbxSource.Image = New Bitmap(m_imgCapture)

        ' Capture stage: capture is locked, while cancel and cartoonize are open. The rotation
        ' track bars are enabled only for windows that exist.
        btnCapture.Enabled = False
        btnCancelCapture.Enabled = True
        btnCartoonize.Enabled = True
        btnCancelCartoon.Enabled = False

        trbEyeLeft.Enabled = True
        trbEyeRight.Enabled = True

        If m_frmNose IsNot Nothing Then
            trbNose.Enabled = True
        End If

        If m_frmMouth IsNot Nothing Then
            trbMouth.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Cuts the region under a part window out of m_imgOrigin into the window's picture box, and
    ''' fills the same region in m_imgCapture with a single sampled color.
    ''' </summary>
    Private Sub DrawPart(ByVal frm As frmCartoonPartSelecter)
        ' The window's position and client size are inset by 3 px on each side, so the window's
        ' edge is left out of the region.
        Dim recWindow As New Rectangle(frm.Left + frm.ClientRectangle.Left + 3, _
                                       frm.Top + frm.ClientRectangle.Top + 3, _
                                       frm.ClientRectangle.Width - 6, _
                                       frm.ClientRectangle.Height - 6)

        ' These are pbxSource client coordinates, used from here on as pixel coordinates of
        ' m_imgOrigin.
        Dim recPicture = pbxSource.RectangleToClient(recWindow)

        frm.pbxPart.Width = recPicture.Width
        frm.pbxPart.Height = recPicture.Height

        ' The sample point is the pixel just below the region's bottom edge, at its horizontal
        ' center. For example, a region at (50,40) sized 30×20 samples (65,60). GetPixel throws if
        ' that point lies outside the image.
        Dim nX As Integer = CInt(recPicture.Left + recPicture.Width / 2)
        Dim nY As Integer = recPicture.Top + recPicture.Height

        Dim clr As Color
        clr = CType(m_imgOrigin, Bitmap).GetPixel(nX, nY)


        Dim g1 As Graphics = Graphics.FromImage(m_imgCapture)

        Dim brush As Brush
        brush = New SolidBrush(clr)

        ' Painting the region with the neighboring color erases the part from the capture image,
        ' so the original does not show around the rotated paste.
        g1.FillRectangle(brush, recPicture)

        brush.Dispose()
        g1.Dispose()

        ' A white backing is drawn first, and the region is then copied at 1:1.
        Dim bmpCapture As New Bitmap(recPicture.Width, recPicture.Height)
        Dim g As Graphics = Graphics.FromImage(bmpCapture)
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpCapture.Width, bmpCapture.Height))
        g.DrawImage(m_imgOrigin, New Rectangle(0, 0, bmpCapture.Width, bmpCapture.Height), _
                                 recPicture, GraphicsUnit.Pixel)
        g.Dispose()

        ' Making white transparent clears the backing and also any pure-white pixels inside the
        ' part.
        bmpCapture.MakeTransparent(Color.White)

        frm.pbxPart.Image = bmpCapture
    End Sub

    ''' <summary>
    ''' Returns to the pre-capture stage, but only if a capture exists. It restores the source view
    ''' from m_imgOrigin, calls Initialize on each existing part window, disposes m_imgCapture,
    ''' disables rotation and re-enables capture.
    ''' </summary>
    Private Sub btnCancelCapture_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelCapture.Click
        'キャプチャー取消
        If m_imgCapture IsNot Nothing Then
            If pbxSource.Image IsNot Nothing Then
                pbxSource.Image.Dispose()
            End If

            pbxSource.Image = New Bitmap(m_imgOrigin)

            m_frmEyeLeft.Initialize()
            m_frmEyeRight.Initialize()

            If m_frmNose IsNot Nothing Then
                m_frmNose.Initialize()
            End If

            If m_frmMouth IsNot Nothing Then
                m_frmMouth.Initialize()
            End If

            If m_imgCapture IsNot Nothing Then
                m_imgCapture.Dispose()
            End If

            m_imgCapture = Nothing

            trbEyeLeft.Enabled = False
            trbEyeRight.Enabled = False
            trbNose.Enabled = False
            trbMouth.Enabled = False

            btnCapture.Enabled = True
            btnCancelCapture.Enabled = False
            btnCartoonize.Enabled = False
            btnCancelCartoon.Enabled = False
        End If
    End Sub
#End Region

#Region "画像の回転"
    ''' <summary>
    ''' Each Scroll handler rotates its part from the captured master by the track-bar value and
    ''' mirrors the value in its text box. DoEvents lets the resized window repaint while the bar is
    ''' still being dragged.
    ''' </summary>
    Private Sub trbLeftEye_Scroll(sender As Object, e As System.EventArgs) Handles trbEyeLeft.Scroll
        RotateBmpWithWindow(m_frmEyeLeft, m_bmpEyeLeftCapture, trbEyeLeft.Value)

        txbEyeLeft.Text = trbEyeLeft.Value

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub trbRightEye_Scroll(sender As Object, e As System.EventArgs) Handles trbEyeRight.Scroll
        RotateBmpWithWindow(m_frmEyeRight, m_bmpEyeRightCapture, trbEyeRight.Value)

        txbtEyeRigh.Text = trbEyeRight.Value

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub trbNose_Scroll(sender As Object, e As System.EventArgs) Handles trbNose.Scroll
        RotateBmpWithWindow(m_frmNose, m_bmpNoseCapture, trbNose.Value)

        txbNose.Text = trbNose.Value

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub trbMouth_Scroll(sender As Object, e As System.EventArgs) Handles trbMouth.Scroll
        RotateBmpWithWindow(m_frmMouth, m_bmpMouseCapture, trbMouth.Value)

        txbMouth.Text = trbMouth.Value

        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Swaps in the rotated bitmap and grows or shrinks both the picture box and the window by the
    ''' size change, so the window keeps the same border around its part. The location is unchanged,
    ''' so growth goes to the right and downward.
    ''' </summary>
    Private Sub RotateBmpWithWindow(ByVal frm As frmCartoonPartSelecter, ByVal bmpSrc As Bitmap, ByVal nAngle As Double)
        Dim bmpOutput As Bitmap = RotateBitmap(bmpSrc, nAngle)
        ' The old image's size is read before it is disposed further down; reading Width after
        ' Dispose would throw.
        Dim nWidthSa As Integer = bmpOutput.Width - frm.pbxPart.Image.Width
        Dim nHeightSa As Integer = bmpOutput.Height - frm.pbxPart.Image.Height

        frm.pbxPart.Width += nWidthSa
        frm.pbxPart.Height += nHeightSa

        If frm.pbxPart.Image IsNot Nothing Then
            frm.pbxPart.Image.Dispose()
        End If

        frm.pbxPart.Image = bmpOutput

        frm.Width += nWidthSa
        frm.Height += nHeightSa
    End Sub

    ''' <summary>
    ''' Rotates bmpSrc by nAngle degrees about its top-left corner onto a new bitmap just large
    ''' enough to hold it; the uncovered corners are transparent. midpoint and corner hold the x and
    ''' y of the rotated top-left point, A is the top-right point, B is the bottom-left point and C
    ''' is the bottom-right point.
    ''' </summary>
    Private Function RotateBitmap(ByVal bmpSrc As Bitmap, ByVal nAngle As Double) As Bitmap
        Dim midpoint As Single
        Dim corner As Single
        Dim corners As PointF()

        ' Converts degrees to radians: degrees / (180/π).
        Dim dAngle = nAngle / (180 / Math.PI)

        midpoint = 0
        corner = 0

        Dim A0x As Single = midpoint + bmpSrc.Width * CSng(Math.Cos(dAngle))
        Dim A0y As Single = corner + bmpSrc.Width * CSng(Math.Sin(dAngle))

        Dim B0x As Single = midpoint - bmpSrc.Height * CSng(Math.Sin(dAngle))
        Dim B0y As Single = corner + bmpSrc.Height * CSng(Math.Cos(dAngle))

        Dim C0x As Single = midpoint + bmpSrc.Width * CSng(Math.Cos(dAngle)) - bmpSrc.Height * CSng(Math.Sin(dAngle))
        Dim C0y As Single = corner + bmpSrc.Width * CSng(Math.Sin(dAngle)) + bmpSrc.Height * CSng(Math.Cos(dAngle))

        ' The negated smallest x of A and B becomes the shift that moves the rotated figure to the
        ' right. For example, a 40×20 image at 30° gives A = (34.64, 20) and B = (-10, 17.32), so
        ' minx = 10.
        Dim minx As Single = Math.Min(A0x, B0x)
        If minx < 0 Then
            minx *= -1
        Else
            minx = 0
        End If

        ' In the same 30° example both y values are positive, so miny = 0 and no vertical shift is
        ' made.
        Dim miny As Single = Math.Min(A0y, B0y)
        If miny < 0 Then
            miny *= -1
        Else
            miny = 0
        End If

        midpoint += minx
        corner += miny

        A0x += minx
        A0y += miny
        B0x += minx
        B0y += miny
        C0x += minx
        C0y += miny

        ' The canvas size is the rounded-up largest coordinate. For the 30° example, the shifted
        ' A.x = 44.64 and C.y = 37.32 give a 45×38 bitmap.
        Dim maxx As Integer = CInt(Math.Ceiling(Math.Max(Math.Max(Math.Max(midpoint, A0x), B0x), C0x)))
        Dim maxy As Integer = CInt(Math.Ceiling(Math.Max(Math.Max(Math.Max(corner, A0y), B0y), C0y)))

        ' DrawImage with three points maps the source's upper-left, upper-right and lower-left
        ' corners onto them and infers the fourth point, which rotates the picture.
        corners = New PointF(2) {}
        corners(0) = New PointF(midpoint, corner)
        corners(1) = New PointF(A0x, A0y)
        corners(2) = New PointF(B0x, B0y)

        Dim bmpOutput = New Bitmap(maxx, maxy)
        Dim g = Graphics.FromImage(bmpOutput)

        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.HighQuality
        ' The white fill, made transparent afterwards, leaves the area outside the rotated
        ' parallelogram transparent.
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpOutput.Width, bmpOutput.Height))
        g.DrawImage(bmpSrc, corners)
        g.Dispose()

        bmpOutput.MakeTransparent(Color.White)

        Return bmpOutput
    End Function
#End Region

#Region "カートゥーン開始"
    Private Sub btnCartoonize_Click(sender As System.Object, e As System.EventArgs) Handles btnCartoonize.Click
        'キャプチャーしたパーツイメージを画像に貼り付ける
        '引数で処理対象を指定する

        m_imgCapturePaste = New Bitmap(m_imgCapture)

        ' Each rotated part is drawn at its window's current place onto a copy of the blanked
        ' capture, so m_imgCapture stays usable if cartoonize is cancelled.
        PasteCapture(m_frmEyeLeft, CType(m_imgCapturePaste, Bitmap))
        PasteCapture(m_frmEyeRight, CType(m_imgCapturePaste, Bitmap))

        If m_frmNose IsNot Nothing Then
            PasteCapture(m_frmNose, CType(m_imgCapturePaste, Bitmap))
        End If

        If m_frmMouth IsNot Nothing Then
            PasteCapture(m_frmMouth, CType(m_imgCapturePaste, Bitmap))
        End If

        ' Only this combined result is kept in m_imgCartoon; backups of both it and the pasted
        ' image are made next.
        m_imgCartoon = ApplyContrastBrightnessReduce(CType(m_imgCapturePaste, Bitmap))

        ' The two backups are always created together, so testing one decides whether both are
        ' disposed.
        If m_imgCartoonBackup IsNot Nothing Then
            m_imgCartoonBackup.Dispose()
            m_imgCapturePasteBackup.Dispose()
        End If

        m_imgCartoonBackup = New Bitmap(m_imgCartoon)
        m_imgCapturePasteBackup = New Bitmap(m_imgCapturePaste)

        If pbxSource.Image IsNot Nothing Then
            pbxSource.Image.Dispose()
        End If

        pbxSource.Image = New Bitmap(m_imgCartoon)

        ' The part windows are hidden rather than closed, so cancel can show them again with their
        ' rotations kept.
        m_frmEyeLeft.Hide()
        m_frmEyeRight.Hide()

        If m_frmNose IsNot Nothing Then
            m_frmNose.Hide()
        End If

        If m_frmMouth IsNot Nothing Then
            m_frmMouth.Hide()
        End If

        trbEyeLeft.Enabled = False
        trbEyeRight.Enabled = False
        trbNose.Enabled = False
        trbMouth.Enabled = False

        btnCancelCapture.Enabled = False
        btnCartoonize.Enabled = False
        btnCancelCartoon.Enabled = True

        ' Chin selection opens only after cartoonize; its completion and cancel buttons stay off
        ' until it starts.
        btnChin.Enabled = True
        btnChinPartComplete.Enabled = False
        btnChinCancel.Enabled = False
    End Sub

    ''' <summary>
    ''' Draws a copy of the window's current (possibly rotated) part image into bmpCapture,
    ''' stretched to the window's region. Its transparent corners let the blanked fill underneath
    ''' show through.
    ''' </summary>
    Private Sub PasteCapture(ByVal frm As frmCartoonPartSelecter, ByVal bmpCapture As Bitmap)
        ' Unlike DrawPart, this uses no 3 px inset, so the region is the window's full client size
        ' placed at the window's position.
        Dim recWindow As New Rectangle(frm.Left + frm.ClientRectangle.Left, _
                                       frm.Top + frm.ClientRectangle.Top, _
                                       frm.ClientRectangle.Width, _
                                       frm.ClientRectangle.Height)

        Dim recPicture = pbxSource.RectangleToClient(recWindow)

        Dim bmpRotatted As New Bitmap(frm.pbxPart.Image)

        Dim g As Graphics = Graphics.FromImage(bmpCapture)
        g.DrawImage(bmpRotatted, recPicture, New Rectangle(0, 0, bmpRotatted.Width, bmpRotatted.Height), GraphicsUnit.Pixel)
        g.Dispose()

        bmpRotatted.Dispose()
    End Sub

    'Cartoon取消ボタンクリック
    Private Sub btnCancelCartoon_Click(sender As System.Object, e As System.EventArgs) Handles btnCancelCartoon.Click
        ' Returns to the capture stage: the view shows the blanked capture again, the cartoon
        ' bitmap is disposed, and the part windows reappear with their rotations. Rotation and
        ' cartoonize are re-enabled, while chin is disabled.
        If m_imgCartoon IsNot Nothing Then
            If pbxSource.Image IsNot Nothing Then
                pbxSource.Image.Dispose()
            End If

            pbxSource.Image = New Bitmap(m_imgCapture)

            m_imgCartoon.Dispose()
            m_imgCartoon = Nothing

            '部品選択フォーム表示
            m_frmEyeLeft.Show()
            m_frmEyeRight.Show()

            If m_frmNose IsNot Nothing Then
                m_frmNose.Show()
            End If

            If m_frmMouth IsNot Nothing Then
                m_frmMouth.Show()
            End If

            '回転コントロールを有効化
            trbEyeLeft.Enabled = True
            trbEyeRight.Enabled = True
            If m_frmNose IsNot Nothing Then
                trbNose.Enabled = True
            End If

            If m_frmMouth IsNot Nothing Then
                trbMouth.Enabled = True
            End If

            btnCapture.Enabled = False
            btnCancelCapture.Enabled = True
            btnCartoonize.Enabled = True
            btnCancelCartoon.Enabled = False

            btnChin.Enabled = False
        End If
    End Sub
#End Region

#Region "減色（雅に云う）設定"
    ''' <summary>
    ''' Builds a banded-color image in five passes. The grayscale of bmpSrc is posterized into
    ''' levels; each level gets the color that occurs most often under it in the color image; each
    ''' level is painted in that color, except white levels, which stay transparent; and the shared
    ''' color lists are refilled with those colors.
    ''' </summary>
    Private Function ReduceColor(ByVal bmpSrc As Bitmap, ByVal nBandColorNumber As Integer, ByVal bGrayscale As Boolean) As Bitmap
        '------------------------------------------------------------------------------
        '減色（雅に云う）関数
        '入力　bmpSrc	：	元画像
        '　　　bGrayscale：	グレイースケール設定
        '出力　なし
        '戻値　Bitmap	：	減色（雅に云う）Bitmap画像
        '------------------------------------------------------------------------------
        Dim bmpColorReduce As Bitmap

        ' When grayscale is on, the color that is counted per level is itself gray, so the output
        ' stays gray.
        If bGrayscale = False Then
            bmpColorReduce = GifImage(bmpSrc)
        Else
            bmpColorReduce = CType(CreateGrayscaleImage(bmpSrc), Bitmap)
        End If

        Dim bmpGrayscale As Bitmap
        bmpGrayscale = CType(CreateGrayscaleImage(bmpSrc), Bitmap)

        Dim bmpRedPosterization As New Bitmap(bmpGrayscale.Width, bmpGrayscale.Height)

        Dim bpsColorReduce As New BitmapPlus(bmpSrc)
        Dim bpsColorize As New BitmapPlus(bmpColorReduce)
        Dim bpsGrayscale As New BitmapPlus(bmpGrayscale)
        Dim bpsRedPosterization As New BitmapPlus(bmpRedPosterization)

        Dim clTarget As Color
        Dim clColor As Color
        Dim clOutput As Color
        Dim dCalc As Decimal
        Dim lstStructured As List(Of cCartoon) = New List(Of cCartoon)

        bpsGrayscale.BeginAccess()
        bpsRedPosterization.BeginAccess()

        Dim bFind As Boolean
        Dim bFindColor As Boolean

        ' The band width is 256 / nBandColorNumber rounded to an integer. For example, 4 gives 64
        ' and 3 gives 85 (which still yields four levels, 0, 85, 170 and 255, because 255 \ 85 =
        ' 3). A value of 0 gives an infinite quotient, and CInt throws OverflowException.
        Dim nReducedColor As Integer = CInt(256 / nBandColorNumber)

        For y As Integer = 0 To bmpGrayscale.Height - 1
            For x As Integer = 0 To bmpGrayscale.Width - 1
                '雅に云う減色
                clTarget = bpsGrayscale.GetPixel(x, y)
                ' Integer division floors the gray value to the lower band edge. For example, with
                ' a width of 64, R = 200 gives 200 \ 64 = 3, then 3 × 64 = 192.
                dCalc = CInt(clTarget.R \ nReducedColor) * nReducedColor
                clOutput = Color.FromArgb(dCalc, dCalc, dCalc)
                bpsRedPosterization.SetPixel(x, y, clOutput)
            Next
        Next


        bpsGrayscale.EndAccess()
        bpsRedPosterization.EndAccess()

        bmpGrayscale.Dispose()

        bpsColorReduce.BeginAccess()
        bpsColorize.BeginAccess()
        bpsRedPosterization.BeginAccess()

        Dim clGray As Color
        ' Each cCartoon entry is keyed by one gray level and holds parallel lists of the colors
        ' seen at that level and how often each appears. Keys are unique because an entry is added
        ' only when no match is found.
        For y As Integer = 0 To bmpRedPosterization.Height - 1
            For x As Integer = 0 To bmpRedPosterization.Width - 1

                clGray = bpsRedPosterization.GetPixel(x, y)
                clColor = bpsColorize.GetPixel(x, y)

                bFind = False
                For nIndex1 As Integer = 0 To lstStructured.Count - 1
                    If RGBCompaire(lstStructured(nIndex1).clGray, clGray) = True Then
                        bFind = True

                        bFindColor = False
                        For nIndex2 As Integer = 0 To lstStructured(nIndex1).lstColor.Count - 1
                            If RGBCompaire(lstStructured(nIndex1).lstColor(nIndex2), clColor) = True Then
                                bFindColor = True
                                lstStructured(nIndex1).lstCount(nIndex2) += 1

                                Exit For
                            End If
                        Next

                        ' The color is known and counted, so the level search stops; otherwise the
                        ' new color is appended with a count of 1.
                        If bFindColor = True Then
                            Exit For
                        End If

                        lstStructured(nIndex1).lstColor.Add(clColor)
                        lstStructured(nIndex1).lstCount.Add(1)

                        Exit For
                    End If
                Next

                ' The first pixel of a new level creates its entry, so entries follow the order in
                ' which levels first appear, scanning row by row from the top-left.
                If bFind = False Then
                    clColor = bpsColorize.GetPixel(x, y)
                    lstStructured.Add(New cCartoon(clGray))
                    lstStructured(lstStructured.Count - 1).lstColor.Add(clColor)
                    lstStructured(lstStructured.Count - 1).lstCount.Add(1)
                End If
            Next
        Next

        Dim nMaxCount As Integer
        Dim nMaxIndex As Integer

        ' Each level's color is the most frequent one. On a tie, the strict < keeps the first
        ' color seen.
        For nIndex1 As Integer = 0 To lstStructured.Count - 1
            'Component色の中で一番の多色を優先する
            nMaxCount = Int32.MinValue
            For nIndex2 As Integer = 0 To lstStructured(nIndex1).lstCount.Count - 1
                ' Starting from Int32.MinValue, the first count always wins. Every entry has at
                ' least one color, so nMaxIndex is always set for the current entry.
                If nMaxCount < lstStructured(nIndex1).lstCount(nIndex2) Then
                    nMaxCount = lstStructured(nIndex1).lstCount(nIndex2)
                    nMaxIndex = nIndex2
                End If
            Next

            lstStructured(nIndex1).clColor = lstStructured(nIndex1).lstColor(nMaxIndex)
        Next

        ' The new bitmap starts fully transparent, and each level's layer is composited onto it.
        Dim bmpColorized As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim g1 As Graphics = Graphics.FromImage(bmpColorized)

        For nIndex1 As Integer = 0 To lstStructured.Count - 1
            ' Each level gets its own white layer. Only that level's pixels are painted, and the
            ' white is then made transparent so that layers do not cover each other.
            Dim bmpColorized1 As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
            evnobex.evnobexBitmap.SetBackColorBmp(bmpColorized1, Color.White)
            Dim bpsColorized1 As New BitmapPlus(bmpColorized1)

            bpsColorized1.BeginAccess()

            For y As Integer = 0 To bmpRedPosterization.Height - 1
                For x As Integer = 0 To bmpRedPosterization.Width - 1
                    clGray = bpsRedPosterization.GetPixel(x, y)
                    clColor = bpsColorize.GetPixel(x, y)

                    If RGBCompaire(lstStructured(nIndex1).clGray, clGray) = True Then
                        ' A level whose chosen color is white is left unpainted, so those pixels
                        ' stay transparent in the result.
                        If RGBCompaire(Color.White, lstStructured(nIndex1).clColor) = False Then
                            bpsColorized1.SetPixel(x, y, lstStructured(nIndex1).clColor)
                        End If
                    End If
                Next
            Next

            bpsColorized1.EndAccess()
            bmpColorized1.MakeTransparent(Color.White)

            g1.DrawImage(bmpColorized1, 0, 0)
            bmpColorized1.Dispose()
        Next

        g1.Dispose()

        bpsColorReduce.EndAccess()
        bpsColorize.EndAccess()
        bpsRedPosterization.EndAccess()

        bmpRedPosterization.Dispose()
        bmpColorReduce.Dispose()

        m_lstColorsOrigin.Clear()
        ' The lists are refilled in level order, one color per level.
        m_lstColorsOriginAlt.Clear()
        m_lstColors.Clear()
        m_lstColorsAlt.Clear()

        'リスト初期化
        For nIndex As Integer = 0 To lstStructured.Count - 1
            clColor = lstStructured(nIndex).clColor

            m_lstColorsOrigin.Add(clColor)
            m_lstColorsOriginAlt.Add(clColor)
            m_lstColors.Add(clColor)
            m_lstColorsAlt.Add(clColor)
        Next

        '強制的に"黒"を追加する(目があるので...)
        bFind = False
        ' Black is added at the front of all four lists when no level chose it, so the lists stay
        ' parallel and black is always available.
        For nIndex As Integer = 0 To m_lstColors.Count - 1
            If RGBCompaire(m_lstColors(nIndex), Color.Black) = True Then
                bFind = True
                Exit For
            End If
        Next
        If bFind = False Then
            m_lstColorsOrigin.Insert(0, Color.Black)
            m_lstColorsOriginAlt.Insert(0, Color.Black)
            m_lstColors.Insert(0, Color.Black)
            m_lstColorsAlt.Insert(0, Color.Black)
        End If

        ' The caller owns the returned bitmap; the intermediate bitmaps made here are disposed
        ' above, and bmpSrc is left intact.
        Return bmpColorized
    End Function
#End Region

End Class
