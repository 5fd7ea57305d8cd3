Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

Public Class ClipboardPictureTests

    ''' <summary>Runs the button's Click and hands the open form of that type to check, then closes it.</summary>
    Private Shared Sub ClickAndCheckForm(host As AddinHost, sButton As String, sForm As String, check As Action(Of Form))
        Dim bSeen As Boolean = False
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If frm.GetType().Name = sForm AndAlso frm.Visible Then
                                         tmr.Stop()
                                         bSeen = True
                                         Try
                                             check(frm)
                                         Finally
                                             frm.Close()
                                         End Try
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        host.Click(sButton)
        tmr.Stop()
        Assert.True(bSeen, sForm & " did not open; messages: " & String.Join(" / ", host.Messages))
    End Sub

    Private Shared Function SourcePicture(frm As Form) As Bitmap
        Return CType(CType(frm.Controls.Find("pbxSource", True)(0), PictureBox).Image, Bitmap)
    End Function

    <Fact>
    Public Sub FreeMosaicOpensOnTheSelectedPicturesPixels()
        Dim host As New AddinHost()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "ClipboardPictureTests.png")
        Using bmp As New Bitmap(40, 20)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.Red)
                g.FillRectangle(Brushes.Blue, 20, 0, 20, 20)
            End Using
            bmp.Save(sFile, Imaging.ImageFormat.Png)
        End Using
        host.App.ActiveWindow.View.Slide.Shapes.AddPicture(sFile, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, 10, 10).Select()

        ClickAndCheckForm(host, "btnMosaicFree", "frmImageFilterMosaic",
                          Sub(frm)
                              Dim bmp As Bitmap = SourcePicture(frm)
                              Assert.Equal(New Size(40, 20), bmp.Size)
                              Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
                              Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(35, 10).ToArgb())
                          End Sub)
        Assert.Empty(host.Messages)
    End Sub

    <Fact>
    Public Sub FreeMosaicOpensOnARenderedRectangle()
        Dim host As New AddinHost()
        Dim shp As PowerPoint.Shape = host.App.ActiveWindow.View.Slide.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle, 10, 10, 60, 30)
        shp.Fill.ForeColor.RGB = RGB(0, 200, 0)
        shp.Select()

        ClickAndCheckForm(host, "btnMosaicFree", "frmImageFilterMosaic",
                          Sub(frm)
                              Dim bmp As Bitmap = SourcePicture(frm)
                              Dim clCentre As Color = bmp.GetPixel(bmp.Width \ 2, bmp.Height \ 2)
                              Assert.Equal(Color.FromArgb(0, 200, 0).ToArgb(), Color.FromArgb(255, clCentre).ToArgb())
                          End Sub)
        Assert.Empty(host.Messages)
    End Sub

End Class
