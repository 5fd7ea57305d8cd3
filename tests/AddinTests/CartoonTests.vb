''' <summary>The anime-face editor (アニメ顔エディタ), each job from its ribbon button on a picture.</summary>
Public Class CartoonTests

    ''' <summary>
    ''' The dialog is found by matching this against the type name of each open form, so it has to
    ''' match the dialog class's name exactly.
    ''' </summary>
    Private Const FORM_NAME As String = "frmCartoon"
    ' Band colours are taken through a GIF copy; these come through libgdiplus's GIF palette unchanged.
    Private Shared ReadOnly s_clSkin As Color = Color.FromArgb(240, 200, 168)
    ''' <summary>
    ''' The mouth colour is also the replacement colour in the colour-swap test. It is checked at
    ''' (70, 120), which is the top-left corner of the mouth rectangle.
    ''' </summary>
    Private Shared ReadOnly s_clMouth As Color = Color.FromArgb(200, 40, 40)

    ''' <summary>A plain face, 200x160: skin, two black eyes, a red mouth.</summary>
    Private Shared Function Face() As Bitmap
        ' The layout gives the pixel tests their coordinates. The eyes cover x 40–79 and x 120–159
        ' at y 60–79. The mouth covers x 70–129 at y 120–135. Everything else is skin, for example
        ' (5, 5), (10, 10), (90, 10) and (100, 30).
        Dim bmp As New Bitmap(200, 160)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(s_clSkin)
            g.FillRectangle(Brushes.Black, 40, 60, 40, 20)
            g.FillRectangle(Brushes.Black, 120, 60, 40, 20)
            g.FillRectangle(New SolidBrush(s_clMouth), 70, 120, 60, 16)
        End Using
        Return bmp
    End Function

    ''' <summary>
    ''' The cast to Bitmap fails if the picture box holds another kind of Image. If it holds no
    ''' image, the result is Nothing.
    ''' </summary>
    Private Shared Function Picture(frm As Form, sName As String) As Bitmap
        Return CType(CType(Ctl(frm, sName), PictureBox).Image, Bitmap)
    End Function

    ''' <summary>
    ''' Fully transparent pixels are skipped, so an empty margin adds no colour. Identical colours
    ''' are counted once because the set keeps each ARGB value only once.
    ''' </summary>
    Private Shared Function Colours(bmp As Bitmap) As HashSet(Of Integer)
        Dim hs As New HashSet(Of Integer)
        For y As Integer = 0 To bmp.Height - 1
            For x As Integer = 0 To bmp.Width - 1
                If bmp.GetPixel(x, y).A > 0 Then hs.Add(bmp.GetPixel(x, y).ToArgb())
            Next
        Next
        Return hs
    End Function

    <Fact>
    Public Sub NothingSelectedIsRefused()
        ' Each test builds its own host, which becomes the active one; the dialog timers of
        ' earlier hosts stop on their next tick.
        Dim host As New AddinHost()
        host.Click("btnImgFilterCartoon")
        ' No shape is selected on the blank slide, so the button must be refused. The host closes
        ' that message box and records it as "caption: text", and the test expects exactly that
        ' one entry.
        Assert.Equal({"図形選択: 図形を選択して下さい。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub BaseColoursFollowTheBandsAndGreyscaleAndAreInserted()
        Dim host As New AddinHost()
        AddPicture(host, Face())
        host.ClickAndCheckForm("btnImgFilterCartoon", FORM_NAME,
                          Sub(frm)
                              ' The face has exactly three colours, and they should come through
                              ' unchanged. Both sides are sorted because a HashSet has no defined
                              ' order.
                              Assert.Equal({s_clSkin.ToArgb(), Color.Black.ToArgb(), s_clMouth.ToArgb()}.OrderBy(Function(n) n), Colours(Picture(frm, "pbxBaseCartoon")).OrderBy(Function(n) n))
                              ' Two bands: the mouth and the eyes fall into one.
                              Slide(frm, "trbBandColorNumber", 2)
                              ' With two bands the skin stays separate, while the red mouth and
                              ' the black eyes share one colour.
                              Assert.Equal(2, Colours(Picture(frm, "pbxBaseCartoon")).Count)
                              CType(Ctl(frm, "ckbxGrayscale"), CheckBox).Checked = True
                              ' A pixel is grey only when R, G and B are equal.
                              Assert.All(Colours(Picture(frm, "pbxBaseCartoon")), Sub(n) Assert.True(Color.FromArgb(n).R = Color.FromArgb(n).G AndAlso Color.FromArgb(n).G = Color.FromArgb(n).B))
                              Press(frm, "pbxBaseInsertToSlideExit")
                          End Sub)
        ' An empty list means inserting and closing the dialog raised no message box.
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(New Size(200, 160), bmp.Size)
        ' Pixel (5, 5) is skin, which has R 240 and B 168. R equals B there only if the greyscale
        ' setting carried over into the inserted picture.
        Assert.Equal(bmp.GetPixel(5, 5).R, bmp.GetPixel(5, 5).B)
    End Sub

    <Fact>
    Public Sub PartsAreCapturedRotatedAndPastedBackIntoTheCartoon()
        Dim host As New AddinHost()
        AddPicture(host, Face())
        host.ClickAndCheckForm("btnImgFilterCartoon", FORM_NAME,
                          Sub(frm)
                              ShowTab(frm, "tbpAnimize")
                              Press(frm, "pbxBinaryInsertToSlide")
                              ' The left eye window opens on the picture's top-left corner; its area is filled with the colour below it.
                              Dim frmEye As Form = Member(frm, "m_frmEyeLeft")
                              Press(frm, "btnCapture")
                              Dim pbxPart As PictureBox = Ctl(frmEye, "pbxPart")
                              ' The captured part is expected to be 6 px narrower and 6 px shorter
                              ' than the eye window's client area.
                              Dim szPart As Size = frmEye.ClientSize - New Size(6, 6)
                              Assert.Equal(szPart, pbxPart.Image.Size)
                              ' Shrunk and enlarged again, the part is scaled from its capture, not from the small copy.
                              Dim bmpPart As New Bitmap(pbxPart.Image)
                              frmEye.ClientSize = New Size(10, 10)
                              frmEye.ClientSize = szPart + New Size(6, 6)
                              ' The window is shrunk to 10x10 and then restored. The bottom-right
                              ' pixel is compared with the copy taken before the shrink, so the
                              ' check shows whether the part was scaled again from the original
                              ' capture.
                              Assert.Equal(bmpPart.GetPixel(szPart.Width - 1, szPart.Height - 1), CType(pbxPart.Image, Bitmap).GetPixel(szPart.Width - 1, szPart.Height - 1))
                              ' Point (50, 65) lies inside the left eye. Finding skin there shows
                              ' the captured area was filled with the colour around it.
                              Assert.Equal(s_clSkin.ToArgb(), Picture(frm, "pbxSource").GetPixel(50, 65).ToArgb())
                              Slide(frm, "trbEyeLeft", 90)
                              ' A quarter turn swaps the part's width and height.
                              Assert.Equal(New Size(szPart.Height, szPart.Width), pbxPart.Image.Size)
                              Press(frm, "btnCartoonize")
                              Assert.NotNull(Member(frm, "m_imgCartoon"))
                              ' The chin: the part below the marked line shrinks.
                              Press(frm, "btnChin")
                              Dim nHeight As Integer = Picture(frm, "pbxSource").Height
                              Slide(frm, "trbChin", 50)
                              Press(frm, "btnChinPartComplete")
                              ' The chin step must leave the source picture shorter than the
                              ' height noted before the slider moved.
                              Assert.True(Picture(frm, "pbxSource").Height < nHeight)
                              ' Cancelled, the cartoon and the pasted capture under it are both whole again.
                              Press(frm, "btnChinCancel")
                              ' Cancelling the chin step must bring back the original height for
                              ' both the cartoon and the pasted capture.
                              Assert.Equal({nHeight, nHeight}, {Picture(frm, "pbxSource").Height, CType(Member(frm, "m_imgCapturePaste"), Image).Height})
                              Press(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        ' This message box, raised during the session, is the only one expected.
        Assert.Equal({"アニメ調: 画像が完成していません。"}, host.Messages)
        ' The slide holds the picture added at the start and one more shape.
        Assert.Equal(2, host.App.ActiveWindow.View.Slide.Shapes.Count)
    End Sub

    <Fact>
    Public Sub AColourIsSwappedInsideTheAreaAndTheContourDrawn()
        Dim host As New AddinHost()
        AddPicture(host, Face())
        host.ClickAndCheckForm("btnImgFilterCartoon", FORM_NAME,
                          Sub(frm)
                              ShowTab(frm, "tbpAdjustment")
                              Press(frm, "pbxAdjustmentInsertToSlide")
                              Press(frm, "btnCopyBaseCartoonImage")
                              Dim dgvSrc As DataGridView = Ctl(frm, "dgvColorComponentSrc")
                              Dim dgvAlt As DataGridView = Ctl(frm, "dgvColorComponentAlt")
                              ' The source grid's rows carry their Color in Tag. First throws if
                              ' no row holds the skin colour, so the palette must contain it.
                              dgvSrc.CurrentCell = dgvSrc.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.Tag, Color).ToArgb() = s_clSkin.ToArgb()).Cells(0)
                              dgvAlt.CurrentCell = dgvAlt.Rows.Cast(Of DataGridViewRow).First(Function(r) CType(r.Tag, Color).ToArgb() = s_clMouth.ToArgb()).Cells(0)
                              ' The area window opens on the picture's top-left corner, 60x50.
                              Press(frm, "btnColorChange")
                              ' Point (10, 10) lies inside the 60x50 area, so the skin there
                              ' becomes the mouth colour.
                              Assert.Equal(s_clMouth.ToArgb(), Picture(frm, "pbxAdjustment").GetPixel(10, 10).ToArgb())
                              ' Point (90, 10) lies to the right of x 59, outside the area, so it
                              ' stays skin.
                              Assert.Equal(s_clSkin.ToArgb(), Picture(frm, "pbxAdjustment").GetPixel(90, 10).ToArgb())
                              ' The contour, made opaque, draws black strokes on the mouth's edges.
                              Dim nBefore As Integer = Picture(frm, "pbxAdjustment").GetPixel(70, 120).ToArgb()
                              CType(Ctl(frm, "ckbxUseContour"), CheckBox).Checked = True
                              Slide(frm, "trbContourTransparencyAfter", 0)
                              Assert.Equal(s_clMouth.ToArgb(), nBefore)
                              ' Point (70, 120) is the mouth's top-left corner, an edge pixel
                              ' where the now opaque contour must draw black.
                              Assert.Equal(Color.Black.ToArgb(), Picture(frm, "pbxAdjustment").GetPixel(70, 120).ToArgb())
                              Press(frm, "pbxAdjustmentInsertToSlideExit")
                          End Sub)
        Assert.Equal({"アニメ調: 画像がコピーされていません。"}, host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' The colour swap at (10, 10) must carry over into the inserted picture.
        Assert.Equal(s_clMouth.ToArgb(), bmp.GetPixel(10, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub AColourChangeOrContourEraseBelowFullDensityKeepsThePictureUnderTheContour()
        Dim host As New AddinHost()
        AddPicture(host, Face())
        host.ClickAndCheckForm("btnImgFilterCartoon", FORM_NAME,
                          Sub(frm)
                              ShowTab(frm, "tbpAdjustment")
                              Press(frm, "btnCopyBaseCartoonImage")
                              CType(Ctl(frm, "ckbxUseContour"), CheckBox).Checked = True
                              Slide(frm, "trbContourTransparencyAfter", 0)
                              Press(frm, "btnColorChange")
                              ' Point (100, 30) is skin with no edge nearby, since the eyes start
                              ' at y 60. After the colour change it must still show skin.
                              Assert.Equal(s_clSkin.ToArgb(), Picture(frm, "pbxAdjustment").GetPixel(100, 30).ToArgb())
                              Press(frm, "btnContourErase")
                              ' Erasing the contour must also leave that pixel skin.
                              Assert.Equal(s_clSkin.ToArgb(), Picture(frm, "pbxAdjustment").GetPixel(100, 30).ToArgb())
                              Press(frm, "pbxAdjustmentInsertToSlideExit")
                          End Sub)
        ' The inserted picture keeps the skin at (100, 30).
        Assert.Equal(s_clSkin.ToArgb(), PicturePixels(LastShape(host)).GetPixel(100, 30).ToArgb())
    End Sub

End Class
