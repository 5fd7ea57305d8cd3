Imports PowerPoint = Microsoft.Office.Interop.PowerPoint

''' <summary>The similar-colour filter (近似色フィルター), each job from its ribbon button on a picture.</summary>
Public Class SimilarColorTests

    ''' <summary>
    ''' Name of the form that the ribbon button btnImgFilterSimilarColor opens; every test passes
    ''' both to ClickAndCheckForm and drives the form inside the callback.
    ''' </summary>
    Private Const FORM_NAME As String = "frmImageFilterSimilarColor"
    ''' <summary>Asked when the form closes with layers in it; answered, it closes.</summary>
    Private Const CLOSE_PROMPT As String = "近似色フィルター: 近似色フィルターを終了しますか？"
    ' Colours are picked through a GIF copy of the picture; these two come through libgdiplus's GIF palette unchanged.
    Private Shared ReadOnly s_clRed As Color = Color.FromArgb(248, 0, 0)
    Private Shared ReadOnly s_clNavy As Color = Color.FromArgb(0, 0, 128)

    ''' <summary>Red on the left 24 columns, navy on the right 16, 40x20.</summary>
    Private Shared Function TwoColours() As Bitmap
        ' The rectangle starts at x 24 and is 16 wide, so columns 0 to 23 are red and 24 to 39 are
        ' navy: 480 red pixels against 320 navy, which makes red the more frequent colour; tests
        ' probe (5, 10) for red and (35, 10) for navy.
        Dim bmp As New Bitmap(40, 20)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(s_clRed)
            g.FillRectangle(New SolidBrush(s_clNavy), 24, 0, 16, 20)
        End Using
        Return bmp
    End Function

    ''' <summary>The quick file the ribbon hands the form (%APPDATA%\WeOfficeAddin\PowerPoint\QuickFile.png).</summary>
    Private Shared Function QuickFile() As String
        ' Built from the per-user application data folder, so it outlives a single form; the
        ' quick-save tests delete it first so their opening quick load finds nothing.
        Return IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "WeOfficeAddin", "PowerPoint", "QuickFile.png")
    End Function

    Private Shared Function Layers(frm As Form) As DataGridView
        ' Each row of this grid is one layer; cell 1 of a row holds the layer's name.
        Return CType(Ctl(frm, "dgvLayer"), DataGridView)
    End Function

    Private Shared Function Shown(frm As Form) As Bitmap
        ' Reads whatever image the result box holds at the moment of the call, so a test sees each
        ' redraw by calling it again rather than keeping an older bitmap.
        Return CType(CType(Ctl(frm, "pbxBinary"), PictureBox).Image, Bitmap)
    End Function

    ''' <summary>Automatic major-colour layers, one layer a colour.</summary>
    Private Shared Sub MajorColourLayers(frm As Form)
        ' Unchecked before the automatic start; on TwoColours this yields two layers, red then
        ' navy, as MajorColoursBecomeOneLayerEachInsertedAsAGroup asserts.
        CType(Ctl(frm, "ckbxLayerSingleGeneral"), CheckBox).Checked = False
        ClickCtl(frm, "pbxAutoStart")
        Settle(frm)
    End Sub

    <Fact>
    Public Sub ManualPickMakesALayerAndInsertsIt()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        ' Counted first so the test can show that exactly one shape is added.
        Dim nBefore As Integer = host.App.ActiveWindow.View.Slide.Shapes.Count
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ' Clicked while the form has no layer: it is refused with the
                              ' message asserted at the end, and no shape is added.
                              ClickCtl(frm, "pbxBinaryInsertToSlide")
                              ' The dragged square from (2, 2) to (10, 10) lies wholly in the red
                              ' columns, so the one layer it makes holds red only.
                              Drag(Ctl(frm, "pbxSource"), New Point(2, 2), New Point(10, 10))
                              Settle(frm)
                              Assert.Equal(1, Layers(frm).Rows.Count)
                              ' Insert-and-exit closes the form without the close prompt, which is
                              ' why the refusal is the only message.
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Equal({"疑似色抽出: 挿入する画像がありません。"}, host.Messages)
        Assert.Equal(nBefore + 1, host.App.ActiveWindow.View.Slide.Shapes.Count)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' The inserted layer keeps red where red was and is fully transparent over the navy half.
        Assert.Equal(s_clRed.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub MajorColoursBecomeOneLayerEachInsertedAsAGroup()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              MajorColourLayers(frm)
                              Assert.Equal(2, Layers(frm).Rows.Count)
                              ' With the display image off, each layer is inserted as its own
                              ' picture, and the pictures come back selected as one group of two.
                              CType(Ctl(frm, "ckbxInsertDisplayImage"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        ' Insertion leaves the new group selected, so the first item of the selection is read as
        ' the group.
        Dim grp As PowerPoint.Shape = host.App.ActiveWindow.Selection.ShapeRange(1)
        Assert.Equal(Microsoft.Office.Core.MsoShapeType.msoGroup, grp.Type)
        Assert.Equal(2, grp.GroupItems.Count)
        ' The most frequent colour comes first; each layer holds its colour only.
        Dim bmpFirst As Bitmap = PicturePixels(grp.GroupItems(1))
        ' Red, the 480-pixel colour, is item 1 and is clear over the navy columns; item 2 is the
        ' reverse.
        Assert.Equal(s_clRed.ToArgb(), bmpFirst.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmpFirst.GetPixel(35, 10).A)
        Dim bmpSecond As Bitmap = PicturePixels(grp.GroupItems(2))
        Assert.Equal(0, bmpSecond.GetPixel(5, 10).A)
        Assert.Equal(s_clNavy.ToArgb(), bmpSecond.GetPixel(35, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub ColourComponentsSwitchOffAndAnAreaIsRecoloured()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ' Dragging the full extent from (0, 0) to (39, 19) picks both
                              ' colours into one layer, which the colour grid then lists as two
                              ' rows: red in row 0 and navy in row 1.
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(39, 19))
                              Settle(frm)
                              CType(Ctl(frm, "tbcOperation"), TabControl).SelectedTab = Ctl(frm, "tbpColorComponent")
                              ' Column 0 of each row is that colour's on/off switch.
                              Dim dgvColours As DataGridView = Ctl(frm, "dgvColorComponent")
                              Assert.Equal(2, dgvColours.Rows.Count)
                              ' Navy off: the layer is drawn again without it.
                              dgvColours(0, 1).Value = False
                              Settle(frm)
                              Assert.Equal(s_clRed.ToArgb(), Shown(frm).GetPixel(5, 10).ToArgb())
                              ' Only a change away from navy is asserted at the switched-off
                              ' colour, not what replaces it.
                              Assert.NotEqual(s_clNavy.ToArgb(), Shown(frm).GetPixel(35, 10).ToArgb())
                              ' Red to navy inside the dragged area only.
                              AddinHost.WhenShown("frmImageFilterSimilarColorChange",
                                        Sub(dlg)
                                            Dim dgvSrc As DataGridView = Ctl(dlg, "dgvColorComponentSrc")
                                            Dim dgvAlt As DataGridView = Ctl(dlg, "dgvColorComponentAlt")
                                            ' Source row 0 is red and alternative row 1 is navy,
                                            ' so the recolour turns red into navy.
                                            dgvSrc.CurrentCell = dgvSrc(0, 0)
                                            dgvAlt.CurrentCell = dgvAlt(0, 1)
                                            CType(Ctl(dlg, "btnOK"), Button).PerformClick()
                                        End Sub)
                              ' The drag covers columns 0 to 9 only: (5, 10) falls inside and
                              ' turns navy, while (15, 10) lies outside and stays red.
                              Drag(Ctl(frm, "pbxBinary"), New Point(0, 0), New Point(9, 19))
                              Assert.Equal(s_clNavy.ToArgb(), Shown(frm).GetPixel(5, 10).ToArgb())
                              Assert.Equal(s_clRed.ToArgb(), Shown(frm).GetPixel(15, 10).ToArgb())
                          End Sub)
        ' No exit button was clicked, so the form closes with its layer still in it and raises the
        ' close prompt, the only message.
        Assert.Equal({CLOSE_PROMPT}, host.Messages)
    End Sub

    <Theory>
    <InlineData("pbxColorSimple")>
    <InlineData("pbxEmboss")>
    Public Sub BandAndEmbossAddASpecialLayer(sButton As String)
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ' Either button adds a layer without any drag, and its name in the
                              ' grid ends in an asterisk.
                              ClickCtl(frm, sButton)
                              Settle(frm)
                              Assert.Equal("レイヤー1*", Layers(frm).Rows(0).Cells(1).Value)
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' The result keeps the 40 by 20 size of TwoColours, and its two halves still come out
        ' different.
        Assert.Equal(New Size(40, 20), bmp.Size)
        Assert.NotEqual(bmp.GetPixel(5, 10), bmp.GetPixel(35, 10))
    End Sub

    <Fact>
    Public Sub StylesComeFromTheMenuAndTheComboBoxAndTheFinishingSlidersRedraw()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ' Menu items are not controls in the form's control tree, so they
                              ' are reached through Member; choosing this one sets the style label
                              ' and the private m_nExecProc to 20.
                              CType(Member(frm, "tsmiSketchKindPortraitDarkVeryRough"), ToolStripMenuItem).PerformClick()
                              Assert.Equal("似顔絵調濃(粗い・黒枠)人", Ctl(frm, "lblSketchKind").Text)
                              Assert.Equal(20, Member(frm, "m_nExecProc"))
                              ClickCtl(frm, "pbxSketch")
                              ' Taken after the sketch has run and before the slider moves, as the
                              ' baseline for the brightness check.
                              Dim clBefore As Color = Shown(frm).GetPixel(35, 10)
                              ' Moving the brightness slider to 100 redraws the result without
                              ' another click on pbxSketch, and the navy pixel comes out brighter.
                              Slide(frm, "trbBrightnessAfter", 100)
                              Assert.True(Shown(frm).GetPixel(35, 10).GetBrightness() > clBefore.GetBrightness())
                              ' The older chooser fills the finishing values of its style.
                              CType(Ctl(frm, "cbxSketchKind"), ComboBox).SelectedIndex = PowerPointAddinRenroRen.ENUM_SKETCH_KIND.ScetchKindCrayon
                              Assert.Equal(20, CType(Ctl(frm, "trbGammerAfter"), TrackBar).Value)
                              ' The colouring book's Laplacian keeps the picture's size.
                              CType(Member(frm, "tsmiSketchKindColoringBookFine"), ToolStripMenuItem).PerformClick()
                              ClickCtl(frm, "pbxSketch")
                              Assert.Equal(New Size(40, 20), Shown(frm).Size)
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Assert.Empty(host.Messages)
        ' The inserted picture is 40 by 20 as well.
        Assert.Equal(New Size(40, 20), PicturePixels(LastShape(host)).Size)
    End Sub

    <Fact>
    Public Sub ProfilesRefuseBlankAndReservedNamesAndKeepANewOne()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Dim cbx As ComboBox = Ctl(frm, "cbxProfile")
                              ' Whitespace alone counts as blank: the add is refused with the
                              ' first asserted message, and no item is added.
                              cbx.Text = "  "
                              ClickCtl(frm, "pbxProfileAdd")
                              ' Index 1 is a built-in profile; removing it is refused with the
                              ' second message.
                              cbx.SelectedIndex = 1
                              ClickCtl(frm, "pbxProfileRemove")
                              cbx.Text = "試験"
                              ' Set before adding, so the new profile stores this value.
                              CType(Ctl(frm, "nudColorUseNumber"), NumericUpDown).Value = 7
                              ClickCtl(frm, "pbxProfileAdd")
                              ' One add gives four items, so three profiles were there to begin
                              ' with, and neither refusal changed the count.
                              Assert.Equal(4, cbx.Items.Count)
                          End Sub)
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Dim cbx As ComboBox = Ctl(frm, "cbxProfile")
                              ' Going to 0 first makes the move to 3 a real change, so
                              ' SelectedIndexChanged fires and the stored profile is loaded into
                              ' the controls.
                              cbx.SelectedIndex = 0
                              cbx.SelectedIndex = 3
                              ' The value stored by the first form comes back in this new form, so
                              ' profiles outlive the form that made them.
                              Assert.Equal(7, CType(Ctl(frm, "nudColorUseNumber"), NumericUpDown).Value)
                              ClickCtl(frm, "pbxProfileRemove")
                              ' Removing the added profile returns the list to the three it
                              ' started with and raises no message.
                              Assert.Equal(3, cbx.Items.Count)
                          End Sub)
        Assert.Equal({"プロファイル追加: プロファイル名を入力してください。", "プロファイル更新: 画用紙(色鉛筆)は削除できません。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub QuickSaveAndQuickLoad()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        ' Deleted first so the opening quick load has nothing to read.
        IO.File.Delete(QuickFile())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ' Refused with the first asserted message, since no quick file
                              ' exists yet.
                              ClickCtl(frm, "pbxImageLoadQuick")
                              ClickCtl(frm, "pbxSketch")
                              ClickCtl(frm, "pbxImageSaveQuick")
                              ' Copied so the comparison uses the pixels as they were at the save.
                              Dim bmpSaved As New Bitmap(Shown(frm))
                              ' The second quick load puts the saved result into the source box,
                              ' so the source pixel at (35, 10) matches the saved one.
                              ClickCtl(frm, "pbxImageLoadQuick")
                              Dim bmpSource As Bitmap = CType(Ctl(frm, "pbxSource"), PictureBox).Image
                              Assert.Equal(bmpSaved.GetPixel(35, 10).ToArgb(), bmpSource.GetPixel(35, 10).ToArgb())
                          End Sub)
        Assert.Equal({"クイック読込: クイックファイルが保存されていません。", "クイック保存: クイック保存しました。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub ImageSaveRefusesAnUnknownExtensionAndSavedImagesLoadBack()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "SimilarColorTests")
        ' Created here so the dialog answers point into a folder that exists; the GUID file name
        ' keeps runs apart.
        IO.Directory.CreateDirectory(sDir)
        Dim sFile As String = IO.Path.Combine(sDir, Guid.NewGuid().ToString("N") & ".png")
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              ClickCtl(frm, "pbxSketch")
                              ' A .txt answer is refused as an unknown format, which gives the
                              ' test's only message.
                              AnswerFileDialog(IO.Path.Combine(sDir, "result.txt"))
                              ClickCtl(frm, "pbxImageSave")
                              AnswerFileDialog(sFile)
                              ClickCtl(frm, "pbxImageSave")
                              Assert.True(IO.File.Exists(sFile))
                              Dim clSaved As Color = Shown(frm).GetPixel(35, 10)
                              ' The same path is answered for the load, which brings the saved
                              ' picture into the source box.
                              AnswerFileDialog(sFile)
                              ClickCtl(frm, "pbxImageLoad")
                              Dim bmpSource As Bitmap = CType(Ctl(frm, "pbxSource"), PictureBox).Image
                              Assert.Equal(clSaved.ToArgb(), bmpSource.GetPixel(35, 10).ToArgb())
                          End Sub)
        Assert.Equal({"画像保存: 対応していない画像フォーマットです。"}, host.Messages)
    End Sub

    <Fact>
    Public Sub ProjectFileKeepsThePictureLayersAndColourSwitches()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        ' A GUID name under the temp folder, so each run writes a fresh project file.
        Dim sFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".wpic")
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(39, 19))
                              Settle(frm)
                              CType(Ctl(frm, "tbcOperation"), TabControl).SelectedTab = Ctl(frm, "tbpColorComponent")
                              ' Navy, colour row 1, is switched off before the save, so the
                              ' project has to keep that switch.
                              CType(Ctl(frm, "dgvColorComponent"), DataGridView)(0, 1).Value = False
                              Settle(frm)
                              AnswerFileDialog(sFile)
                              ClickCtl(frm, "pbxProjectSave")
                          End Sub)
        ' With nothing selected, the second form's picture and layers have to come from the
        ' project file.
        host.App.ActiveWindow.Selection.Unselect()
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              AnswerFileDialog(sFile)
                              ClickCtl(frm, "pbxProjectLoad")
                              Assert.Equal(1, Layers(frm).Rows.Count)
                              Dim bmpSource As Bitmap = CType(Ctl(frm, "pbxSource"), PictureBox).Image
                              ' The source is the original picture with navy intact, even though
                              ' the saved view had navy switched off.
                              Assert.Equal(s_clNavy.ToArgb(), bmpSource.GetPixel(35, 10).ToArgb())
                              CType(Ctl(frm, "tbcOperation"), TabControl).SelectedTab = Ctl(frm, "tbpColorComponent")
                              Dim dgvColours As DataGridView = Ctl(frm, "dgvColorComponent")
                              ' The switches come back as red on and navy off, and the view is
                              ' drawn with them.
                              Assert.Equal({True, False}, dgvColours.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells(0).Value)))
                              Assert.Equal(s_clRed.ToArgb(), Shown(frm).GetPixel(5, 10).ToArgb())
                              Assert.NotEqual(s_clNavy.ToArgb(), Shown(frm).GetPixel(35, 10).ToArgb())
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        ' The first form closed with its layer and gave this prompt; the second left through
        ' insert-and-exit and gave none.
        Assert.Equal({CLOSE_PROMPT}, host.Messages)
    End Sub

    <Fact>
    Public Sub WholePreviewRefusesAnUnknownExtensionQuickSavesAndInsertsTheResult()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        ' Deleted so the quick file read at the end can only be the one the preview saved.
        IO.File.Delete(QuickFile())
        Dim nBefore As Integer = host.App.ActiveWindow.View.Slide.Shapes.Count
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              MajorColourLayers(frm)
                              ' Registered before pbxPreviewWholeImage opens the whole-preview
                              ' dialog; the steps inside produce the first three asserted
                              ' messages, in order.
                              AddinHost.WhenShown("frmImageFilterPreviewWhole",
                                        Sub(dlg)
                                            AnswerFileDialog(IO.Path.Combine(IO.Path.GetTempPath(), "preview.txt"))
                                            ClickCtl(dlg, "pbxImageSave")
                                            ClickCtl(dlg, "pbxImageSaveQuick")
                                            ClickCtl(dlg, "pbxBinaryInsertToSlide")
                                            Raise(Ctl(dlg, "pbxSource"), "OnMouseUp", New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))
                                        End Sub)
                              ClickCtl(frm, "pbxPreviewWholeImage")
                          End Sub)
        ' The close prompt comes last, from the main form, which still holds its two layers.
        Assert.Equal({"画像保存: 対応していない画像フォーマットです。", "クイック保存: クイック保存しました。", "スライドへ挿入: スライドへ挿入しました。", CLOSE_PROMPT}, host.Messages)
        Using bmpQuick As New Bitmap(QuickFile())
            ' The preview's quick save holds both layers combined, so navy is at (35, 10).
            Assert.Equal(s_clNavy.ToArgb(), bmpQuick.GetPixel(35, 10).ToArgb())
        End Using
        Assert.Equal(nBefore + 1, host.App.ActiveWindow.View.Slide.Shapes.Count)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        ' The inserted preview shows both colours in one picture, red on the left and navy on the
        ' right.
        Assert.Equal(s_clRed.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(s_clNavy.ToArgb(), bmp.GetPixel(35, 10).ToArgb())
    End Sub

    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub MergedLayersHoldBothColours(bWholeRows As Boolean)
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              MajorColourLayers(frm)
                              Dim dgv As DataGridView = Layers(frm)
                              ' Cleared first so only the cells picked below are selected.
                              dgv.ClearSelection()
                              ' Whole rows also select the name cells.
                              If bWholeRows Then dgv.Rows(0).Selected = True : dgv.Rows(1).Selected = True
                              ' Column 0 cells of rows 0 and 1, the two layers to merge, are
                              ' picked in both cases.
                              dgv(0, 0).Selected = True
                              dgv(0, 1).Selected = True
                              CType(Member(frm, "tsmiLayerMerge"), ToolStripMenuItem).PerformClick()
                              ' Either way the two layers become one, and the merged view keeps
                              ' red on the left and navy on the right.
                              Assert.Equal(1, dgv.Rows.Count)
                              Assert.Equal(s_clRed.ToArgb(), Shown(frm).GetPixel(5, 10).ToArgb())
                              Assert.Equal(s_clNavy.ToArgb(), Shown(frm).GetPixel(35, 10).ToArgb())
                          End Sub)
        Assert.Equal({CLOSE_PROMPT}, host.Messages)
    End Sub

    <Fact>
    Public Sub ALayerInsertedOnItsOwnKeepsItsClearBackground()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Drag(Ctl(frm, "pbxSource"), New Point(2, 2), New Point(10, 10))
                              Settle(frm)
                              ' Display image off with a single layer; the last shape is still a
                              ' picture whose navy half is clear.
                              CType(Ctl(frm, "ckbxInsertDisplayImage"), CheckBox).Checked = False
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        Dim bmp As Bitmap = PicturePixels(LastShape(host))
        Assert.Equal(s_clRed.ToArgb(), bmp.GetPixel(5, 10).ToArgb())
        Assert.Equal(0, bmp.GetPixel(35, 10).A)
    End Sub

    <Fact>
    Public Sub TheDisplayedImageInsertedAfterARecolourIsTheRecolouredOne()
        Dim host As New AddinHost()
        AddPicture(host, TwoColours())
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(39, 19))
                              Settle(frm)
                              ShowTab(frm, "tbpColorComponent")
                              AddinHost.WhenShown("frmImageFilterSimilarColorChange",
                                        Sub(dlg)
                                            ' Only the alternative is chosen; the source grid's
                                            ' current cell is left as the dialog sets it, which
                                            ' here is red, as the check after the drag shows.
                                            Dim dgvAlt As DataGridView = Ctl(dlg, "dgvColorComponentAlt")
                                            dgvAlt.CurrentCell = dgvAlt(0, 1)
                                            CType(Ctl(dlg, "btnOK"), Button).PerformClick()
                                        End Sub)
                              Drag(Ctl(frm, "pbxBinary"), New Point(0, 0), New Point(9, 19))
                              Assert.Equal(s_clNavy.ToArgb(), Shown(frm).GetPixel(5, 10).ToArgb())
                              ' Inserted with the display-image option at its default, after the
                              ' recolour.
                              ClickCtl(frm, "pbxBinaryInsertToSlideExit")
                          End Sub)
        ' The inserted picture has navy at (5, 10), so it is the recoloured view and not the
        ' original picture.
        Assert.Equal(s_clNavy.ToArgb(), PicturePixels(LastShape(host)).GetPixel(5, 10).ToArgb())
    End Sub

    <Fact>
    Public Sub ComplementFillsAWhiteGapOnEvenRowsWithItsLeftColour()
        Dim host As New AddinHost()
        Dim bmp As Bitmap = TwoColours()
        ' Columns 16 to 23, the last eight red ones, become white, leaving red in 0 to 15, a white
        ' gap, then navy in 24 to 39.
        Graphics.FromImage(bmp).FillRectangle(Brushes.White, 16, 0, 8, 20)
        AddPicture(host, bmp)
        host.ClickAndCheckForm("btnImgFilterSimilarColor", FORM_NAME,
                          Sub(frm)
                              Drag(Ctl(frm, "pbxSource"), New Point(0, 0), New Point(39, 19))
                              Settle(frm)
                              ' Horizontal white complement over the single whole-picture layer.
                              ClickCtl(frm, "pbxComplementWhiteH")
                              ' At x 20 inside the gap, row 10 is even and takes red from the
                              ' left; row 11 is odd and does not.
                              Assert.Equal(s_clRed.ToArgb(), Shown(frm).GetPixel(20, 10).ToArgb())
                              Assert.NotEqual(s_clRed.ToArgb(), Shown(frm).GetPixel(20, 11).ToArgb())
                          End Sub)
        Assert.Equal({CLOSE_PROMPT}, host.Messages)
    End Sub

End Class
