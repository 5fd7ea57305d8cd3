Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>Drives a form the ribbon opened as a user does: raises its controls' events and waits for its workers.</summary>
Friend Module FormDriver

    ''' <summary>The control of this Name on the form.</summary>
    Public Function Ctl(frm As Form, sName As String) As Control
        Return frm.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>Raises a control's event through its protected On… method, as a click or drag does.</summary>
    Public Sub Raise(ctrl As Object, sOnMethod As String, e As EventArgs)
        Dim mi = ctrl.GetType().GetMethod(sOnMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        mi.Invoke(ctrl, New Object() {e})
    End Sub

    Public Sub ClickCtl(frm As Form, sName As String)
        Raise(Ctl(frm, sName), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>A left drag from one point to another on the control.</summary>
    Public Sub Drag(ctrl As Control, ptFrom As Point, ptTo As Point)
        Raise(ctrl, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, ptFrom.X, ptFrom.Y, 0))
        Raise(ctrl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, ptTo.X, ptTo.Y, 0))
        Raise(ctrl, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, ptTo.X, ptTo.Y, 0))
    End Sub

    ''' <summary>Pumps messages until the form's background workers have finished and their results are handled.</summary>
    Public Sub WaitWorkers(frm As Form)
        Dim lstWorkers As New List(Of ComponentModel.BackgroundWorker)
        For Each fi In frm.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If fi.FieldType Is GetType(ComponentModel.BackgroundWorker) Then lstWorkers.Add(fi.GetValue(frm))
        Next
        Dim dtEnd As Date = Now.AddSeconds(60)
        Dim nIdle As Integer = 0
        Do While nIdle < 20 AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            If lstWorkers.Exists(Function(w) w IsNot Nothing AndAlso w.IsBusy) Then nIdle = 0 Else nIdle += 1
        Loop
    End Sub

    ''' <summary>The pixels of a picture on the slide, read back through the clipboard as a user's copy does.</summary>
    Public Function PicturePixels(shp As PowerPoint.Shape) As Bitmap
        shp.Copy()
        Return New Bitmap(CType(Clipboard.GetData("PNG"), IO.Stream))
    End Function

    ''' <summary>Adds a picture made by the test to the slide and selects it.</summary>
    Public Function AddPicture(host As AddinHost, bmp As Bitmap) As PowerPoint.Shape
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "FormDriverPicture.png")
        bmp.Save(sFile, Imaging.ImageFormat.Png)
        Dim shp = host.App.ActiveWindow.View.Slide.Shapes.AddPicture(sFile, Microsoft.Office.Core.MsoTriState.msoFalse, Microsoft.Office.Core.MsoTriState.msoTrue, 10, 10)
        shp.Select()
        Return shp
    End Function

End Module

Public Class SimilarColorTests

    ''' <summary>Red left half, blue right half, 40x20.</summary>
    Private Shared Function TwoColours() As Bitmap
        Dim bmp As New Bitmap(40, 20)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Red)
            g.FillRectangle(Brushes.Blue, 20, 0, 20, 20)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub ManualPickMakesALayerAndInsertsIt()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        Dim nBefore As Integer = host.App.ActiveWindow.View.Slide.Shapes.Count
        host.ClickAndCheckForm("btnImgFilterSimilarColor", "frmImageFilterSimilarColor",
                          Sub(frm)
                              Drag(Ctl(frm, "pbxSource"), New Point(2, 2), New Point(10, 10))
                              WaitWorkers(frm)
                              Assert.Equal(1, CType(Ctl(frm, "dgvLayer"), DataGridView).Rows.Count)
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim shapes = host.App.ActiveWindow.View.Slide.Shapes
        Assert.Equal(nBefore + 1, shapes.Count)
        Dim bmp As Bitmap = PicturePixels(shapes(shapes.Count))
        Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

End Class
