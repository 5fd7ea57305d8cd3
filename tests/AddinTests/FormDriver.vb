Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>Drives a form the ribbon opened as a user does: raises its controls' events, answers its dialogs and waits for its workers.</summary>
Friend Module FormDriver

    ''' <summary>The control of this Name on the form.</summary>
    Public Function Ctl(frm As Form, sName As String) As Control
        Return frm.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>A member of the form or pane that is no control on it (a menu item, a field), found by its name.</summary>
    Public Function Member(obj As Object, sName As String) As Object
        Dim flags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance
        Dim pi = obj.GetType().GetProperty(sName, flags)
        If pi IsNot Nothing Then Return pi.GetValue(obj)
        Return obj.GetType().GetField(sName, flags).GetValue(obj)
    End Function

    ''' <summary>Raises a control's event through its protected On… method, as a click or drag does.</summary>
    Public Sub Raise(ctrl As Object, sOnMethod As String, e As EventArgs)
        Dim mi = ctrl.GetType().GetMethod(sOnMethod, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance)
        mi.Invoke(ctrl, New Object() {e})
    End Sub

    ''' <summary>Brings the tab page of this Name to the front of the form's operation tabs.</summary>
    Public Sub ShowTab(frm As Form, sTab As String)
        CType(Ctl(frm, "tbcOperation"), TabControl).SelectedTab = CType(Ctl(frm, sTab), TabPage)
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

    ''' <summary>Moves a track bar as a user's drag does, then lets the form's timers apply it.</summary>
    Public Sub Slide(frm As Form, sName As String, nValue As Integer)
        Dim trb As TrackBar = Ctl(frm, sName)
        trb.Value = nValue
        Raise(trb, "OnScroll", EventArgs.Empty)
        Settle(frm)
    End Sub

    ''' <summary>Pumps messages for a while.</summary>
    Public Sub Pump(nMilliseconds As Integer)
        Dim dtEnd As Date = Now.AddMilliseconds(nMilliseconds)
        Do While Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    ''' <summary>Pumps messages until the form's background workers and timers have all finished and their results are handled.</summary>
    Public Sub Settle(frm As Form)
        Dim lstBusy As New List(Of Func(Of Boolean))
        For Each fi In frm.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim obj As Object = fi.GetValue(frm)
            If TypeOf obj Is ComponentModel.BackgroundWorker Then lstBusy.Add(Function() CType(obj, ComponentModel.BackgroundWorker).IsBusy)
            If TypeOf obj Is Timer Then lstBusy.Add(Function() CType(obj, Timer).Enabled)
        Next
        Dim dtEnd As Date = Now.AddSeconds(60)
        Dim nIdle As Integer = 0
        Do While nIdle < 20 AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
            If lstBusy.Exists(Function(f) f()) Then nIdle = 0 Else nIdle += 1
        Loop
    End Sub

    ''' <summary>Answers the next open or save file dialog with this file name, as a user types it and presses OK.</summary>
    Public Sub AnswerFileDialog(sFile As String)
        AddinHost.WhenShown("DialogForm", Sub(dlg)
                                    Dim stk As New Stack(Of Control)({dlg})
                                    Do While stk.Count > 0
                                        Dim c As Control = stk.Pop()
                                        Dim cbx = TryCast(c, ComboBox)
                                        If cbx IsNot Nothing AndAlso cbx.DropDownStyle = ComboBoxStyle.DropDown Then cbx.Text = sFile
                                        For Each cc As Control In c.Controls : stk.Push(cc) : Next
                                    Loop
                                    CType(dlg.AcceptButton, Button).PerformClick()
                                End Sub)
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

    ''' <summary>The newest shape on the slide.</summary>
    Public Function LastShape(host As AddinHost) As PowerPoint.Shape
        Dim shapes = host.App.ActiveWindow.View.Slide.Shapes
        Return shapes(shapes.Count)
    End Function

End Module
