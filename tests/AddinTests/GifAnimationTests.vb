Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Microsoft.Office.Core

''' <summary>
''' The animated GIF pane: frames taken from selected shapes through the clipboard,
''' written by evnobexGifAnimation, and the pane's own checks.
''' </summary>
Public Class GifAnimationTests

    ''' <summary>
    ''' Each test gets a fresh host, since xUnit builds a new instance of the class for every test;
    ''' the tests read and clear its Messages list.
    ''' </summary>
    Private ReadOnly m_host As New AddinHost()

    Private Function AddRectangle(nRGB As Integer) As PowerPoint.Shape
        ' Every rectangle is 60 x 40 pt at the same place on slide 1, so a later one covers an
        ' earlier one.
        Dim shp As PowerPoint.Shape = m_host.App.ActivePresentation.Slides(1).Shapes.AddShape(MsoAutoShapeType.msoShapeRectangle, 10, 10, 60, 40)
        shp.Fill.ForeColor.RGB = nRGB
        Return shp
    End Function

    ''' <summary>Runs the message loop (the pane's timer reads the clipboard frame by frame) until a message shows.</summary>
    Private Sub WaitForMessage()
        ' Gives up after 30 s without failing, and the assertion on Messages that follows then
        ' reports the missing message; the sleep keeps the loop from spinning while the timers
        ' tick.
        Dim dtEnd As Date = Now.AddSeconds(30)
        Do While m_host.Messages.Count = 0 AndAlso Now < dtEnd
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
    End Sub

    Private Shared Function Grid(uc As Control) As DataGridView
        ' Searches all nested controls; indexing with (0) throws when the pane has no control of
        ' that name.
        Return uc.Controls.Find("dgvCut", True)(0)
    End Function

    ''' <summary>The delays (1/100 s) in the GIF's Graphic Control Extensions, frame by frame.</summary>
    Private Shared Function FrameDelays(sFile As String) As List(Of Integer)
        Dim b As Byte() = IO.File.ReadAllBytes(sFile)
        Dim lst As New List(Of Integer)
        ' Skips the 6-byte header and the 7-byte logical screen descriptor. When bit 7 of its
        ' packed byte is set, a global colour table of 3 x 2^(n+1) bytes follows, where n is the
        ' low three bits; for example, n = 7 gives 3 x (2 << 7) = 768 bytes.
        Dim i As Integer = 13 + If((b(10) And &H80) <> 0, 3 * (2 << (b(10) And 7)), 0)
        ' Walks the blocks until the trailer byte 3Bh; 21h starts an extension, and any other byte
        ' is taken as an image descriptor.
        Do While b(i) <> &H3B
            If b(i) = &H21 Then
                ' In a Graphic Control Extension the delay is the little-endian word after the
                ' introducer, label, block size and packed byte, at offset 4; moving on two bytes
                ' leaves i on the first sub-block's size byte.
                If b(i + 1) = &HF9 Then lst.Add(BitConverter.ToUInt16(b, i + 4))
                i += 2
            Else
                'Image descriptor, local colour table and LZW code size
                i += 11 + If((b(i + 9) And &H80) <> 0, 3 * (2 << (b(i + 9) And 7)), 0)
            End If
            ' Skips each data sub-block by its size byte, then the zero terminator, so i lands on
            ' the first byte of the next block.
            Do While b(i) <> 0
                i += b(i) + 1
            Loop
            i += 1
        Loop
        Return lst
    End Function

    <Fact>
    Public Sub TwoShapesMakeAGifFileWithTwoFramesAndTheirDelays()
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "GifAnimationTests.gif")
        ' Deleting first means the checks below can pass only on a file written by this run.
        IO.File.Delete(sFile)
        Dim shpRed As PowerPoint.Shape = AddRectangle(RGB(255, 0, 0))
        Dim shpBlue As PowerPoint.Shape = AddRectangle(RGB(0, 0, 255))
        Dim uc As UserControl = OpenPane("btnGifAnimationFree")
        shpRed.Select()
        ' The red rectangle goes in through pbxInjecter and the blue one through pbxImportFrames,
        ' two frames in all.
        Press(uc, "pbxInjecter")
        shpBlue.Select(MsoTriState.msoFalse)
        Press(uc, "pbxImportFrames")
        Assert.Equal(2, Grid(uc).Rows.Count)
        ' Column 1 holds the display time and row 1 is the second frame, so its delay becomes 25,
        ' while the first frame keeps its default, asserted below as 10.
        Grid(uc).Item(1, 1).Value = 25

        ' The save form is filled from a timer because it comes up while Press(uc, "btnOK") is
        ' still running; the handler stops the timer on the first visible save form, so OK is
        ' pressed only once.
        Dim tmr As New Timer With {.Interval = 100}
        AddHandler tmr.Tick, Sub()
                                 For Each frm As Form In Application.OpenForms
                                     If TypeOf frm Is PowerPointAddinRenroRen.frmGifAnimationSave AndAlso frm.Visible Then
                                         tmr.Stop()
                                         frm.Controls.Find("txbFileName", True)(0).Text = sFile
                                         ' A width of 30 px from 60 x 40 pt shapes gives the 30 x
                                         ' 20 size asserted below.
                                         CType(frm.Controls.Find("nudAfterWidth", True)(0), NumericUpDown).Value = 30
                                         Press(frm, "btnOK")
                                         Exit For
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Press(uc, "btnOK")
        WaitForMessage()
        tmr.Stop()
        Assert.Equal({"アニメーションGIF作成: 作成完了" & vbCrLf & vbCrLf & "スライドに挿入しますか？"}, m_host.Messages)

        Assert.Equal({10, 25}, FrameDelays(sFile))
        Using img As Image = Image.FromFile(sFile)
            Assert.Equal(New Size(30, 20), img.Size)
            Assert.Equal(2, img.GetFrameCount(Imaging.FrameDimension.Time))
            ' Frame 0 is expected to be transparent at the centre and frame 1 opaque blue; blue is
            ' checked within bounds, as GIF colours come from a palette.
            Assert.Equal(0, CType(img, Bitmap).GetPixel(15, 10).A)
            img.SelectActiveFrame(Imaging.FrameDimension.Time, 1)
            Dim cl As Color = CType(img, Bitmap).GetPixel(15, 10)
            Assert.True(cl.A = 255 AndAlso cl.B > 200 AndAlso cl.R < 50, cl.ToString())
        End Using
    End Sub

    <Fact>
    Public Sub PaneRefusesNoFramesAndADisplayTimeThatIsNotANumber()
        Dim uc As UserControl = OpenPane("btnGifAnimation")
        Press(uc, "btnPreview")
        WaitForMessage()
        Assert.Equal({"アニメーションGIF作成: 図形又はスライドを選択し、取り込んで下さい。"}, m_host.Messages)

        ' Cleared so that the next assertion sees only the message from the second preview.
        m_host.Messages.Clear()
        AddRectangle(RGB(0, 200, 0)).Select()
        Press(uc, "pbxImportFrames")
        ' Row 0 is the only frame, and its non-numeric time is reported with the 1-based frame
        ' number, コマ番号:1.
        Grid(uc).Item(1, 0).Value = "1秒"
        Press(uc, "btnPreview")
        WaitForMessage()
        Assert.Equal({"アニメーションGIF作成: 表示時間が数値ではありません。コマ番号:1"}, m_host.Messages)
    End Sub

End Class
