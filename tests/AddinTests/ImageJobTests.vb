Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core

''' <summary>The image tab's jobs: mosaic, crop to 0°, template trimming, trace and graph paper, two-colour editor.</summary>
Public Class ImageJobTests

    ''' <summary>A w x h picture: fill(x, y) gives each pixel.</summary>
    Private Shared Function Picture(w As Integer, h As Integer, fill As Func(Of Integer, Integer, Color)) As Bitmap
        ' New Bitmap uses 32-bit ARGB, so fill may also return transparent colours; fill is called
        ' once per pixel, row by row.
        Dim bmp As New Bitmap(w, h)
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                bmp.SetPixel(x, y, fill(x, y))
            Next
        Next
        Return bmp
    End Function

    Private Shared Function Slide(host As AddinHost) As PowerPoint.Slide
        ' The slide shown in the active window, which is the slide the tests check for inserted
        ' results.
        Return host.App.ActiveWindow.View.Slide
    End Function

    ''' <summary>Pumps messages, so the add-in's timers tick, until done holds (at most 10 s).</summary>
    Private Shared Sub PumpUntil(done As Func(Of Boolean))
        Dim dtEnd As Date = Now.AddSeconds(10)
        ' Returns after 10 s even if done never holds, without failing; the assertions after each
        ' call report that case.
        Do Until done() OrElse Now > dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The whole slide as a picture, copied as a user does.</summary>
    Private Shared Function SlidePixels(host As AddinHost) As Bitmap
        ' Copying the slide puts a picture of it on the clipboard; GetData gives Nothing when no
        ' bitmap format is there.
        Slide(host).Copy()
        Return CType(Clipboard.GetData("System.Drawing.Bitmap"), Bitmap)
    End Function

    <Fact>
    Public Sub MosaicAveragesDraggedAreaInBlocksOfTheChosenSize()
        Dim host As New AddinHost()
        ' Stripes two pixels wide, red and blue: blocks of 4 average them, blocks of 2 would not.
        AddPicture(host, Picture(40, 20, Function(x, y) If((x \ 2) Mod 2 = 0, Color.Red, Color.Blue)))
        host.ClickAndCheckForm("btnImgFilterMosaic", "frmImageFilterMosaic",
                          Sub(frm)
                              ' Blocks of 4 pixels hold two red and two blue columns, so each
                              ' block averages to (127.5, 0, 127.5), which the checks below expect
                              ' as (128, 0, 128).
                              CType(Ctl(frm, "nudMosaicPIxel"), NumericUpDown).Value = 4
                              ' The drag covers the left 20 x 20 of the picture; to the right of
                              ' it the stripes must stay as they were.
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(19, 19))
                              ' The thumbnail keeps a picture of its own after the drag.
                              Assert.True(CType(Ctl(frm, "pbxSourceThumbnail"), PictureBox).Image.Width > 0)
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(New Size(40, 20), bmp.Size)
        ' Three probes across the dragged area, corners included, all expect the block average.
        For Each pt In {New Point(0, 0), New Point(2, 5), New Point(19, 19)}
            Dim cl As Color = bmp.GetPixel(pt.X, pt.Y)
            Assert.Equal(Color.FromArgb(128, 0, 128).ToArgb(), cl.ToArgb())
        Next
        ' Outside the drag, x = 20 lies in stripe 20 \ 2 = 10, which is even, so red; x = 23 lies
        ' in stripe 11, which is odd, so blue.
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(23, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub MosaicWithoutASelectionAsksForAShape()
        Dim host As New AddinHost()
        ' With no shape selected, the add-in is expected to answer only with a message.
        host.Click("btnMosaicFree")
        Assert.Equal({"図形選択: 図形を選択して下さい。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub ZeroDegreeInsertsTheDraggedCropOfARotatedPictureUnrotated()
        Dim host As New AddinHost()
        ' Red left half, blue right half; turned 90° the red half is on top.
        Dim shp = AddPicture(host, Picture(40, 20, Function(x, y) If(x < 20, Color.Red, Color.Blue)))
        ' Rotation is clockwise in degrees, so the left, red half ends on top and the right, blue
        ' half at the bottom.
        shp.Rotation = 90
        Dim szCrop As Size
        host.ClickAndCheckForm("btnImgFilter0degree", "frmIamgeFilter0degree",
                          Sub(frm)
                              Dim pbx As PictureBox = Ctl(frm, "pbxSource")
                              ' w and h come from the form's source image, not from the 40 x 20
                              ' bitmap; the drag picks a box in its lower half, where the blue
                              ' half lies once turned.
                              Dim w As Integer = pbx.Image.Width, h As Integer = pbx.Image.Height
                              ' Without a selection there is nothing to insert.
                              ClickCtl(frm, "pbxBinaryInsertToSlide")
                              ' Dragged up and to the left: the rectangle is the same.
                              Drag(pbx, New Point(w * 3 \ 4, h * 7 \ 8), New Point(w \ 4, h * 5 \ 8))
                              ' Both corners count, hence the + 1. For a 20 x 40 source image the
                              ' box runs over x 5..15 and y 25..35, which gives 11 x 11.
                              szCrop = New Size(w * 3 \ 4 - w \ 4 + 1, h * 7 \ 8 - h * 5 \ 8 + 1)
                              ' Cleared so that no colour of the crop is made transparent on
                              ' insert; both corners are then checked as opaque blue.
                              CType(Ctl(frm, "ckbxTransparent"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        ' Two shapes means the rotated original plus one insert, so the insert tried before any
        ' drag added nothing.
        Assert.Equal(2, Slide(host).Shapes.Count)
        Dim shpNew = LastShape(host)
        Assert.NotSame(shp, shpNew)
        ' The crop comes back unrotated and blue at both corners, so it is taken wholly from the
        ' former right half.
        Assert.Equal(0.0F, shpNew.Rotation)
        Dim bmp As Bitmap = PicturePixels(shpNew)
        Assert.Equal(szCrop, bmp.Size)
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(bmp.Width - 1, bmp.Height - 1).ToArgb())
    End Sub

    <Fact>
    Public Sub TemplateTrimmingClearsWhereAnyTemplateChannelIsFullAndCentresTheResult()
        Dim host As New AddinHost()
        Dim shpImage = AddPicture(host, Picture(40, 20, Function(x, y) Color.FromArgb(0, 128, 0)))
        ' Black on the left keeps the picture; pure red (R = 255 only) on the right clears it.
        Dim shpTemplate = AddPicture(host, Picture(40, 20, Function(x, y) If(x < 20, Color.Black, Color.Red)))
        ' Image first, template second: the selection order is what tells the two apart.
        shpImage.Select()
        shpTemplate.Select(MsoTriState.msoFalse)
        host.Click("btnTrimingTool")
        Assert.Equal({"テンプレートトリミング: テンプレートトリミング完了"}, host.Messages)
        Dim shpNew = LastShape(host)
        Dim pgs = host.App.ActivePresentation.PageSetup
        ' The new shape's centre must lie within 1 pt of the slide's centre, in both directions.
        Assert.Equal(CDbl(pgs.SlideWidth / 2), CDbl(shpNew.Left + shpNew.Width / 2), 1.0)
        Assert.Equal(CDbl(pgs.SlideHeight / 2), CDbl(shpNew.Top + shpNew.Height / 2), 1.0)
        Dim bmp As Bitmap = PicturePixels(shpNew)
        Assert.Equal(Color.FromArgb(0, 128, 0).ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub TemplateTrimmingNeedsExactlyTwoShapes()
        Dim host As New AddinHost()
        AddPicture(host, Picture(10, 10, Function(x, y) Color.Green))
        ' A single picture is one shape too few, so the tool must refuse without adding a result.
        host.Click("btnTrimingTool")
        Assert.Equal({"図形選択: 図形を2つ選択して下さい。"}, host.Messages)
        Assert.Equal(1, Slide(host).Shapes.Count)
    End Sub

    <Fact>
    Public Sub TracePaperTurnsTheSlideIntoItsBackground()
        Dim host As New AddinHost()
        Dim shp = Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 90, 60)
        shp.Fill.ForeColor.RGB = RGB(255, 0, 0)
        ' With no outline, the only colour the rectangle leaves is its red fill.
        shp.Line.Visible = MsoTriState.msoFalse
        host.Click("btnTracePaper")
        ' The work runs on the add-in's timers, so the test pumps until the slide has no shapes
        ' left, its picture having become the background.
        PumpUntil(Function() Slide(host).Shapes.Count = 0)
        Assert.Empty(host.Messages)
        Assert.Equal(0, Slide(host).Shapes.Count)
        ' msoFalse shows that the slide now has its own background instead of the master's.
        Assert.Equal(MsoTriState.msoFalse, Slide(host).FollowMasterBackground)
        Dim bmp As Bitmap = SlidePixels(host)
        ' In clipboard pixels, a 90 x 60 pt rectangle is 120 x 80 px at 96 DPI, so (60, 40) lies
        ' inside it and (200, 200) outside it, on white.
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(60, 40).ToArgb())
        Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(200, 200).ToArgb())
    End Sub

    <Fact>
    Public Sub TracePaperKeepsTheShapesWhenNoPictureComesBack()
        Dim host As New AddinHost()
        Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 90, 60)
        host.Click("btnTracePaper")
        ' Emptied at once, before the add-in's timer reads the clipboard, so no slide picture
        ' arrives.
        Clipboard.Clear()
        PumpUntil(Function() host.Messages.Count > 0)
        ' Pumps a little more after the first message, so that any later second message would fail
        ' Assert.Single.
        Pump(200)
        Assert.Single(host.Messages)
        ' The rectangle and the white base under it stay, as no background was made of them.
        Assert.Equal(2, Slide(host).Shapes.Count)
    End Sub

    <Fact>
    Public Sub GraphPaperDrawsGreyLinesEveryHalfStepFromTheCentre()
        Dim host As New AddinHost()
        host.Click("btnGraphPaper")
        ' Graph paper also ends on an empty slide; its lines are only seen in the picture of the
        ' whole slide.
        PumpUntil(Function() Slide(host).Shapes.Count = 0)
        Assert.Empty(host.Messages)
        Assert.Equal(0, Slide(host).Shapes.Count)
        Dim bmp As Bitmap = SlidePixels(host)
        Dim pgs = host.App.ActivePresentation.PageSetup
        ' Points to 96-DPI pixels; lines lie 5.67 pt apart around the centre.
        Dim nCx As Integer = CInt(pgs.SlideWidth / 2 * 96 / 72), nCy As Integer = CInt(pgs.SlideHeight / 2 * 96 / 72)
        ' Half a step in pixels is 5.67 / 2 x 96 / 72 = 3.78, which CInt rounds to 4.
        Dim nMid As Integer = CInt(5.67 / 2 * 96 / 72)
        ' The first two probes lie half a step from the centre along one axis and must be grey;
        ' the third lies half a step off along both axes and must be pure white.
        Assert.InRange(bmp.GetPixel(nCx + nMid, nCy).R, 190, 240)
        Assert.InRange(bmp.GetPixel(nCx, nCy + nMid).R, 190, 240)
        Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(nCx + nMid, nCy + nMid).ToArgb())
    End Sub

    <Fact>
    Public Sub GraphPaperRefusesASlideWithShapes()
        Dim host As New AddinHost()
        Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 90, 60)
        host.Click("btnGraphPaper")
        ' A slide that already has a shape is refused with a message, and the shape stays.
        Assert.Equal({"方眼紙: 図形があるため方眼紙にできません。"}, host.Messages)
        Assert.Equal(1, Slide(host).Shapes.Count)
    End Sub

    ''' <summary>Answers the next file dialog (Mono's DialogForm): types the file name and presses Save.</summary>
    Private Shared Sub AnswerFileDialog(sFile As String)
        AddinHost.WhenShown("DialogForm", Sub(f)
                                              ' Takes the first combo box that is still empty as
                                              ' the file name field, and the first button
                                              ' captioned Save. First throws if the dialog has
                                              ' neither. The handler must be registered before the
                                              ' click that opens the dialog.
                                              f.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = sFile
                                              f.Controls.OfType(Of Button)().First(Function(c) c.Text = "Save").PerformClick()
                                          End Sub)
    End Sub

    ''' <summary>Grey bands: each x below a bound in aryBounds gets the matching grey level, the rest the last one.</summary>
    Private Shared Function Greys(aryBounds As Integer(), aryGreys As Integer()) As Bitmap
        Return Picture(42, 20, Function(x, y)
                                   Dim i As Integer = 0
                                   ' Finds the first bound above x. With bounds {14, 28}, x = 20
                                   ' stops at i = 1 and takes the second grey, while x >= 28 runs
                                   ' past every bound to the last grey; aryGreys therefore needs
                                   ' one entry more than aryBounds.
                                   Do While i < aryBounds.Length AndAlso x >= aryBounds(i) : i += 1 : Loop
                                   Return Color.FromArgb(aryGreys(i), aryGreys(i), aryGreys(i))
                               End Function)
    End Function

    <Fact>
    Public Sub BinarySingleLayerUsesTheThresholdSliderAndQuickSavesAndReloadsTheResult()
        Dim host As New AddinHost()
        AddPicture(host, Greys({14, 28}, {50, 150, 250}))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpSingle")
                              Dim trb As TrackBar = Ctl(frm, "trbThresholdSingle")
                              ' With the threshold at 200, the bands of grey 50 and 150 are
                              ' expected black and the band of grey 250 transparent.
                              trb.Value = 200
                              Dim imgBefore As Image = CType(Ctl(frm, "pbxBinary"), PictureBox).Image
                              ' Setting Value does not raise Scroll, which WinForms raises only
                              ' when the user moves the slider, so OnScroll is called directly.
                              ' The preview is redrawn later, hence the wait for a new Image
                              ' object.
                              Raise(trb, "OnScroll", EventArgs.Empty)
                              PumpUntil(Function() CType(Ctl(frm, "pbxBinary"), PictureBox).Image IsNot imgBefore)
                              ClickCtl(frm, "pbxImageSaveQuick")
                              ClickCtl(frm, "pbxImageLoadQuick")
                              ' After the quick save and load, the source holds the
                              ' black-and-white result, so (20, 10), in the grey-150 band, reads
                              ' black.
                              Assert.Equal(Color.Black.ToArgb(), CType(CType(Ctl(frm, "pbxSource"), PictureBox).Image, Bitmap).GetPixel(20, 10).ToArgb())
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        ' Only the quick save is reported; the quick load adds no message.
        Assert.Equal({"クイック保存: クイック保存しました。"}, host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub BinaryBrightnessMovedAfterATabVisitLeavesTheOriginalForTheResults()
        Dim host As New AddinHost()
        AddPicture(host, Greys({21}, {50, 200}))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpSingle")
                              ShowTab(frm, "tbpSource")
                              ' Brightness is moved only after the single tab has been shown once.
                              ' The result must still turn 50 black and 200 transparent, as for
                              ' the unchanged picture.
                              FormDriver.Slide(frm, "trbBrightnessBefore", 50)
                              ShowTab(frm, "tbpSingle")
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub BinaryLayersStackTheirThresholdsAndInsertCombinedOrGrouped()
        Dim host As New AddinHost()
        ' The default profile: three layers, thresholds 255, 171, 87, greys 128, 64, 32, the last on top.
        AddPicture(host, Greys({14, 28}, {50, 100, 200}))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpAny")
                              ' When checked, one picture of all the layers is inserted and the
                              ' form stays open; once unchecked, the exit insert adds the layers
                              ' as a group.
                              CType(Ctl(frm, "ckbxCombineLayer"), CheckBox).Checked = True
                              ClickCtl(frm, "pbxBinaryInsertToSlide")
                              CType(Ctl(frm, "ckbxCombineLayer"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim shapes = Slide(host).Shapes
        Assert.Equal(3, shapes.Count)
        ' Shapes are 1-based: 1 is the source picture, 2 the combined insert and 3 the group. Band
        ' 50 is under threshold 87 and gets the top grey 32; band 100 is under 171 but not under
        ' 87 and gets 64; band 200 is only under 255 and gets 128.
        Dim bmp As Bitmap = PicturePixels(shapes(2))
        Assert.Equal(Color.FromArgb(32, 32, 32).ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(Color.FromArgb(64, 64, 64).ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), bmp.GetPixel(35, 10).ToArgb())
        Assert.Equal(MsoShapeType.msoGroup, shapes(3).Type)
        Assert.Equal(3, shapes(3).GroupItems.Count)
    End Sub

    <Fact>
    Public Sub BinaryProfilesAreAddedAndRemovedByNameAndABlankNameIsRefused()
        Dim host As New AddinHost()
        AddPicture(host, Greys({21}, {50, 200}))
        Dim sFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WeOfficeAddin", "PowerPoint", "profile.xml")
        ' A random suffix keeps the name clear of any profile already in the shared profile.xml.
        Dim sName As String = "テスト" & Guid.NewGuid().ToString("N").Substring(0, 6)
        Dim bAdded As Boolean
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              Dim cbx As ComboBox = Ctl(frm, "cbxProfile")
                              ' A blank name, a single space, is refused with the one message
                              ' expected below.
                              cbx.Text = " "
                              ClickCtl(frm, "pbxProfileAdd")
                              CType(Ctl(frm, "nudColorNumber"), NumericUpDown).Value = 5
                              cbx.Text = sName
                              ClickCtl(frm, "pbxProfileAdd")
                              Assert.Equal(sName, cbx.Text)
                              ' Read while the form is open, before the remove below deletes the
                              ' entry again.
                              bAdded = IO.File.ReadAllText(sFile).Contains("name=""" & sName & """ blur=""0"" colorNumber=""5""")
                              ' Removes the profile named in the box, which the add left at sName.
                              ClickCtl(frm, "pbxProfileRemove")
                          End Sub)
        Assert.Equal({"プロファイル追加: プロファイル名を入力してください。"}, host.Messages)
        Assert.True(bAdded)
        Assert.DoesNotContain(sName, IO.File.ReadAllText(sFile))
    End Sub

    <Fact>
    Public Sub BinarySavesPngAndRefusesAnUnsupportedExtension()
        Dim host As New AddinHost()
        AddPicture(host, Greys({21}, {50, 200}))
        ' A fresh directory, so that GetFiles sees only what this test wrote.
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ImageJobTests" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpSingle")
                              ' The .tif is refused with a message and writes nothing; the .png
                              ' that follows is saved.
                              AnswerFileDialog(IO.Path.Combine(sDir, "a.tif"))
                              ClickCtl(frm, "pbxImageSave")
                              AnswerFileDialog(IO.Path.Combine(sDir, "a.png"))
                              ClickCtl(frm, "pbxImageSave")
                          End Sub)
        Assert.Equal({"画像保存: 対応していない画像フォーマットです。"}, host.Messages)
        Assert.Equal({IO.Path.Combine(sDir, "a.png")}, IO.Directory.GetFiles(sDir))
        Using bmp As New Bitmap(IO.Path.Combine(sDir, "a.png"))
            Assert.Equal(Color.Black.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
            ' 挿入時に背景色を透過にする is on, so the white is transparent in the PNG too.
            Assert.Equal(0, bmp.GetPixel(35, 10).A)
        End Using
    End Sub

    <Fact>
    Public Sub BinaryCutOutKeepsTheDarkPartAndThePreviewInsertsIt()
        Dim host As New AddinHost()
        AddPicture(host, Picture(40, 20, Function(x, y) If(x < 20, Color.FromArgb(0, 0, 120), Color.FromArgb(250, 250, 100))))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpSingle")
                              ' The cut-out opens a whole-image preview, whose insert button is
                              ' pressed as soon as it shows.
                              AddinHost.WhenShown("frmImageFilterPreviewWhole", Sub(frmPreview) ClickCtl(frmPreview, "pbxBinaryInsertToSlide"))
                              ClickCtl(frm, "pbxCutOutSource")
                          End Sub)
        Assert.Equal({"スライドへ挿入: スライドへ挿入しました。"}, host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' The kept part holds the source's own dark blue rather than black, and the pale half is
        ' cleared.
        Assert.Equal(Color.FromArgb(0, 0, 120).ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub BinaryTakesASecondSelectedPictureAsItsTemplate()
        Dim host As New AddinHost()
        Dim shpImage = AddPicture(host, Greys({21}, {50, 200}))
        ' A 30 x 30 picture, green above y = 15 and white below.
        Dim shpTemplate = AddPicture(host, Picture(30, 30, Function(x, y) If(y < 15, Color.Green, Color.White)))
        shpImage.Select()
        shpTemplate.Select(MsoTriState.msoFalse)
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpSingle")
                              ' Takes the second selected picture as the template; the inserted
                              ' result is expected at its size, green where it is green and
                              ' transparent where it is white.
                              ClickCtl(frm, "pbxTemplateImageSet")
                              ShowTab(frm, "tbpTool")
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(New Size(30, 30), bmp.Size)
        Assert.Equal(Color.Green.ToArgb(), bmp.GetPixel(5, 5).ToArgb())
        Assert.Equal(0, bmp.GetPixel(5, 25).A)
    End Sub

    <Fact>
    Public Sub BinaryToolReplacesAColourPickedFromThePaletteOfSelectedShapes()
        Dim host As New AddinHost()
        Dim lstShapes As New List(Of PowerPoint.Shape) From {AddPicture(host, Greys({14, 28}, {50, 100, 200}))}
        ' Shape 2 gives the starting colour, shapes 3 on fill the palette.
        For Each nRGB As Integer In {RGB(255, 0, 0), RGB(50, 50, 50), RGB(0, 255, 0)}
            lstShapes.Add(Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 300, 300, 20, 20))
            lstShapes.Last().Fill.ForeColor.RGB = nRGB
        Next
        lstShapes(0).Select()
        lstShapes.Skip(1).ToList().ForEach(Sub(shp) shp.Select(MsoTriState.msoFalse))
        Dim nBefore As Integer = Slide(host).Shapes.Count
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ' Before any action, the single paint colour is the first
                              ' rectangle's red fill.
                              Assert.Equal(Color.FromArgb(255, 0, 0).ToArgb(), Ctl(frm, "pbxColorPaintSingle").BackColor.ToArgb())
                              ShowTab(frm, "tbpTool")
                              ' A left-button event at (2, 2), reused for every raise below.
                              Dim eLeft As New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)
                              Raise(Ctl(frm, "pbxColorReplaceSrc"), "OnMouseDown", eLeft)
                              ' The palette swatches are the picture boxes beside lblPalette whose
                              ' Tag holds a PictureBox, sorted left to right; index 1 is the
                              ' second swatch.
                              Dim lstPalette = Ctl(frm, "lblPalette").Parent.Controls.OfType(Of PictureBox)().Where(Function(p) TypeOf p.Tag Is PictureBox).OrderBy(Function(p) p.Left).ToList()
                              Raise(lstPalette(1), "OnClick", eLeft)
                              Raise(Ctl(frm, "pbxColorReplaceDest"), "OnMouseDown", eLeft)
                              ClickCtl(frm, "btnColorReplace")
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        ' Only the exit insert adds a shape.
        Assert.Equal(nBefore + 1, Slide(host).Shapes.Count)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' Band 50 now reads as the last rectangle's green, while bands 100 and 200 keep their
        ' greys.
        Assert.Equal(Color.FromArgb(0, 255, 0).ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(Color.FromArgb(200, 200, 200).ToArgb(), bmp.GetPixel(35, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub BinaryTopLayerCutsItsAreaFromTheLowerLayersAndFromTheSource()
        Dim host As New AddinHost()
        ' Default profile: the top layer (threshold 87) paints only the darkest band.
        AddPicture(host, Greys({14, 28}, {50, 100, 200}))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpAny")
                              ShowTab(frm, "tbpTool")
                              ' The top layer's colour is made transparent in the lower layers,
                              ' then the source is trimmed by the same area; together with the
                              ' source picture this gives three shapes.
                              ClickCtl(frm, "btnTopLayerColorTransparent")
                              ClickCtl(frm, "btnSrcImgTrimingByTopLayerColor")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim shapes = Slide(host).Shapes
        Assert.Equal(3, shapes.Count)
        ' Shape 2 is the group of the two lower layers with the darkest band cleared; shape 3 is
        ' the source with that band cleared and its other greys kept.
        Dim shpGroup = shapes(2)
        Assert.Equal(2, shpGroup.GroupItems.Count)
        Dim bmp As Bitmap = PicturePixels(shpGroup.GroupItems(1))
        Assert.Equal(0, bmp.GetPixel(5, 10).A)
        Assert.Equal(Color.FromArgb(128, 128, 128).ToArgb(), bmp.GetPixel(35, 10).ToArgb())
        bmp = PicturePixels(shapes(3))
        Assert.Equal(0, bmp.GetPixel(5, 10).A)
        Assert.Equal(Color.FromArgb(100, 100, 100).ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(Color.FromArgb(200, 200, 200).ToArgb(), bmp.GetPixel(35, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub BinaryALoneLayerIsInsertedWithoutAGroup()
        Dim host As New AddinHost()
        AddPicture(host, Greys({14, 28}, {50, 100, 200}))
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ShowTab(frm, "tbpAny")
                              ' One colour gives a single layer, which is inserted as a plain
                              ' picture.
                              CType(Ctl(frm, "nudColorNumber"), NumericUpDown).Value = 1
                              CType(Ctl(frm, "ckbxCombineLayer"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlide")
                              ' With two colours the top layer leaves one lower layer to insert.
                              CType(Ctl(frm, "nudColorNumber"), NumericUpDown).Value = 2
                              ShowTab(frm, "tbpTool")
                              ClickCtl(frm, "btnTopLayerColorTransparent")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim shapes = Slide(host).Shapes
        Assert.Equal(3, shapes.Count)
        ' Both inserts are pictures, not groups: shape 2 comes from one colour, and shape 3 from
        ' two colours with the top layer cut out.
        Assert.Equal(MsoShapeType.msoPicture, shapes(2).Type)
        Assert.Equal(MsoShapeType.msoPicture, shapes(3).Type)
    End Sub

    <Fact>
    Public Sub BinaryWithoutAPictureOpensEmptyAndRefusesToPaint()
        Dim host As New AddinHost()
        host.ClickAndCheckForm("btnImgFilterBinaryColor", "frmImageFilterBinary",
                          Sub(frm)
                              ' Without a selected picture, the form opens with a width of zero.
                              Assert.Equal("0", Ctl(frm, "txbOriginWidth").Text)
                              Raise(Ctl(frm, "pbxColorPaintSingle"), "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
                              ClickCtl(frm, "pbxCutOutSource")
                          End Sub)
        ' Both refusals are reported in the order the actions were taken, and nothing reaches the
        ' slide.
        Assert.Equal({"2色化: 加工画像が読み込まれていません。", "画像切出し: 元画像がありません。"}, host.Messages)
        Assert.Equal(0, Slide(host).Shapes.Count)
    End Sub

End Class
