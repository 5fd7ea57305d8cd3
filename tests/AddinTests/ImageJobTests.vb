Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core

''' <summary>The image tab's jobs: mosaic, crop to 0°, template trimming, trace and graph paper, two-colour editor.</summary>
Public Class ImageJobTests

    ''' <summary>A w x h picture: fill(x, y) gives each pixel.</summary>
    Private Shared Function Picture(w As Integer, h As Integer, fill As Func(Of Integer, Integer, Color)) As Bitmap
        Dim bmp As New Bitmap(w, h)
        For y As Integer = 0 To h - 1
            For x As Integer = 0 To w - 1
                bmp.SetPixel(x, y, fill(x, y))
            Next
        Next
        Return bmp
    End Function

    Private Shared Function Slide(host As AddinHost) As PowerPoint.Slide
        Return host.App.ActiveWindow.View.Slide
    End Function

    Private Shared Function LastShape(host As AddinHost) As PowerPoint.Shape
        Return Slide(host).Shapes(Slide(host).Shapes.Count)
    End Function

    ''' <summary>Pumps messages for a while, so the add-in's timers tick.</summary>
    Private Shared Sub Pump(nMs As Integer)
        Dim dtEnd As Date = Now.AddMilliseconds(nMs)
        Do While Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>The whole slide as a picture, copied as a user does.</summary>
    Private Shared Function SlidePixels(host As AddinHost) As Bitmap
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
                              CType(Ctl(frm, "nudMosaicPIxel"), NumericUpDown).Value = 4
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(19, 19))
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(New Size(40, 20), bmp.Size)
        For Each pt In {New Point(0, 0), New Point(2, 5), New Point(19, 19)}
            Dim cl As Color = bmp.GetPixel(pt.X, pt.Y)
            Assert.Equal(Color.FromArgb(128, 0, 128).ToArgb(), cl.ToArgb())
        Next
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(20, 10).ToArgb())
        Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(23, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub MosaicWithoutASelectionAsksForAShape()
        Dim host As New AddinHost()
        host.Click("btnMosaicFree")
        Assert.Equal({"図形選択: 図形を選択して下さい。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub ZeroDegreeInsertsTheDraggedCropOfARotatedPictureUnrotated()
        Dim host As New AddinHost()
        ' Red left half, blue right half; turned 90° the red half is on top.
        Dim shp = AddPicture(host, Picture(40, 20, Function(x, y) If(x < 20, Color.Red, Color.Blue)))
        shp.Rotation = 90
        Dim szCrop As Size
        host.ClickAndCheckForm("btnImgFilter0degree", "frmIamgeFilter0degree",
                          Sub(frm)
                              Dim pbx As PictureBox = Ctl(frm, "pbxSource")
                              Dim w As Integer = pbx.Image.Width, h As Integer = pbx.Image.Height
                              Drag(pbx, New Point(w \ 4, h * 5 \ 8), New Point(w * 3 \ 4, h * 7 \ 8))
                              szCrop = New Size(w * 3 \ 4 - w \ 4 + 1, h * 7 \ 8 - h * 5 \ 8 + 1)
                              CType(Ctl(frm, "ckbxTransparent"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim shpNew = LastShape(host)
        Assert.NotSame(shp, shpNew)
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
        shpImage.Select()
        shpTemplate.Select(MsoTriState.msoFalse)
        host.Click("btnTrimingTool")
        Assert.Equal({"テンプレートトリミング: テンプレートトリミング完了"}, host.Messages)
        Dim shpNew = LastShape(host)
        Dim pgs = host.App.ActivePresentation.PageSetup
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
        host.Click("btnTrimingTool")
        Assert.Equal({"図形選択: 図形を2つ選択して下さい。"}, host.Messages)
        Assert.Equal(1, Slide(host).Shapes.Count)
    End Sub

    <Fact>
    Public Sub TracePaperTurnsTheSlideIntoItsBackground()
        Dim host As New AddinHost()
        Dim shp = Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 90, 60)
        shp.Fill.ForeColor.RGB = RGB(255, 0, 0)
        shp.Line.Visible = MsoTriState.msoFalse
        host.Click("btnTracePaper")
        Pump(1500)
        Assert.Empty(host.Messages)
        Assert.Equal(0, Slide(host).Shapes.Count)
        Assert.Equal(MsoTriState.msoFalse, Slide(host).FollowMasterBackground)
        Dim bmp As Bitmap = SlidePixels(host)
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(60, 40).ToArgb())
        Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(200, 200).ToArgb())
    End Sub

    <Fact>
    Public Sub GraphPaperDrawsGreyLinesEveryHalfStepFromTheCentre()
        Dim host As New AddinHost()
        host.Click("btnGraphPaper")
        Pump(1500)
        Assert.Empty(host.Messages)
        Assert.Equal(0, Slide(host).Shapes.Count)
        Dim bmp As Bitmap = SlidePixels(host)
        Dim pgs = host.App.ActivePresentation.PageSetup
        ' Points to 96-DPI pixels; lines lie 5.67 pt apart around the centre.
        Dim nCx As Integer = CInt(pgs.SlideWidth / 2 * 96 / 72), nCy As Integer = CInt(pgs.SlideHeight / 2 * 96 / 72)
        Dim nMid As Integer = CInt(5.67 / 2 * 96 / 72)
        Assert.InRange(bmp.GetPixel(nCx + nMid, nCy).R, 190, 240)
        Assert.InRange(bmp.GetPixel(nCx, nCy + nMid).R, 190, 240)
        Assert.Equal(Color.White.ToArgb(), bmp.GetPixel(nCx + nMid, nCy + nMid).ToArgb())
    End Sub

    <Fact>
    Public Sub GraphPaperRefusesASlideWithShapes()
        Dim host As New AddinHost()
        Slide(host).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 0, 0, 90, 60)
        host.Click("btnGraphPaper")
        Pump(800)
        Assert.Equal({"方眼紙: 図形があるため方眼紙にできません。"}, host.Messages)
        Assert.Equal(1, Slide(host).Shapes.Count)
    End Sub

End Class
