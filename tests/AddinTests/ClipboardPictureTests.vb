Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ClipboardPictureTests

    Private Shared Function SourcePicture(frm As Form) As Bitmap
        Return CType(CType(frm.Controls.Find("pbxSource", True)(0), PictureBox).Image, Bitmap)
    End Function

    <Fact>
    Public Sub FreeMosaicOpensOnTheSelectedPicturesPixels()
        Dim host As New AddinHost()
        ' AddPicture takes a file path, so the bitmap goes through a fixed temporary file that
        ' each run overwrites.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "ClipboardPictureTests.png")
        Using bmp As New Bitmap(40, 20)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Red)
                ' The left half (x 0 to 19) is red and the right half (x 20 to 39) is blue.
                ' Sampling x 5 and x 35 below shows that the image kept both its orientation and
                ' its width.
                g.FillRectangle(Brushes.Blue, 20, 0, 20, 20)
            End Using
            bmp.Save(sFile, Imaging.ImageFormat.Png)
        End Using
        ' The arguments are LinkToFile false and SaveWithDocument true, so the picture is embedded
        ' in the slide. Selecting it makes it the shape the ribbon button acts on.
        host.App.ActiveWindow.View.Slide.Shapes.AddPicture(sFile, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, 10, 10).Select()

        host.ClickAndCheckForm("btnMosaicFree", "frmImageFilterMosaic",
                          Sub(frm)
                              Dim bmp As Bitmap = SourcePicture(frm)
                              ' The 40 x 20 size shows the form received the picture's own pixels
                              ' and did not rescale them.
                              Assert.Equal(New Size(40, 20), bmp.Size)
                              Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
                              Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(35, 10).ToArgb())
                          End Sub)
        ' An empty Messages collection means no message was raised while the form opened.
        Assert.Empty(host.Messages)
    End Sub

    <Fact>
    Public Sub FreeMosaicOpensOnARenderedRectangle()
        Dim host As New AddinHost()
        Dim shp As PowerPoint.Shape = host.App.ActiveWindow.View.Slide.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle, 10, 10, 60, 30)
        shp.Fill.ForeColor.RGB = RGB(0, 200, 0)
        shp.Select()

        host.ClickAndCheckForm("btnMosaicFree", "frmImageFilterMosaic",
                          Sub(frm)
                              Dim bmp As Bitmap = SourcePicture(frm)
                              ' The centre pixel is used because the edges may carry the outline
                              ' or anti-aliasing.
                              Dim clCentre As Color = bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2)
                              ' Color.FromArgb(255, clCentre) forces full alpha, so only the red,
                              ' green and blue values must match RGB(0, 200, 0).
                              Assert.Equal(Color.FromArgb(0, 200, 0).ToArgb(), Color.FromArgb(255, clCentre).ToArgb())
                          End Sub)
        Assert.Empty(host.Messages)
    End Sub

End Class
