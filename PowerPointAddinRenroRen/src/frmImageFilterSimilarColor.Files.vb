' Implements the file and slide side of a similar-colour extraction form: it builds colour lists
' from bitmaps, inserts the result into PowerPoint, fills white gaps in the working image, and
' handles image, quick-file and project load and save. Loads reset shared state in a fixed order:
' layers are cleared first, the source and effect wrappers are reset, m_imgAtom gets a fresh copy,
' and the working bitmaps are dropped. Project files are XML holding base64 PNG images, so save
' and load must keep the element names Picture, Property, Effect, Layer and Color in step.
' m_imgBinary and pbxBinary.Image often refer to the same bitmap instance.
Option Explicit On

Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    Private m_sTempFile As String
    Private m_sQuickFile As String

    ''' <summary>
    ''' Holds the loaded original picture; the project save writes this image, not the
    ''' effect-applied one.
    ''' </summary>
    Private m_imgAtom As Bitmap
    Private m_imgBinary As Bitmap
    ''' <summary>
    ''' Copy of m_imgBinary taken whenever a new working image is set, so later edits can be
    ''' reverted to it.
    ''' </summary>
    Private m_imgBinaryBackup As Bitmap

    ''' <summary>
    ''' Set False by the plain exit button and True after insert-and-exit, recording how the form
    ''' was closed.
    ''' </summary>
    Private m_bExitFree As Boolean

    ''' <summary>
    ''' Returns non-white colours picked by frequency and thresholds. Pixels are grouped using
    ''' RGBCompaire equality, each group is counted, and the groups are sorted by count in
    ''' descending order. Dark colours and rare colours are always kept. Colours more frequent than
    ''' the area threshold are kept only at even sorted ranks. An all-white image gives an empty
    ''' list.
    ''' </summary>
    Private Function CreateMajorColorList(ByVal bmpSrc As Bitmap) As List(Of Color)
        Dim bmpDraw As Bitmap = evnobex.evnobexBitmap.GifImage(bmpSrc)
        Dim bmp As New evnobex.BitmapPlus(bmpDraw)

        bmp.BeginAccess()

        Dim nClr As Color
        Dim lstColors As New List(Of Color)
        Dim lstCounts As New List(Of Integer)
        Dim bExist As Boolean
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                nClr = bmp.GetPixel(x, y)
                ' White is excluded here and never counted, although white pixels still count in
                ' the image area used for nAvg below.
                If evnobex.evnobexBitmap.RGBCompaire(Color.White, nClr) Then
                    Continue For
                End If
                bExist = False
                For i As Integer = 0 To lstColors.Count - 1
                    If evnobex.evnobexBitmap.RGBCompaire(nClr, lstColors.Item(i)) Then
                        bExist = True
                        lstCounts(i) += 1
                        Exit For
                    End If
                Next
                If Not bExist Then
                    lstColors.Add(nClr)
                    ' A colour's first occurrence is stored as 0, so each count is occurrences
                    ' minus one. The threshold comparison below works on that value.
                    lstCounts.Add(0)
                End If
            Next
        Next

        bmp.EndAccess()
        bmpDraw.Dispose()

        '   Sort
        Dim lstIndex As New List(Of Integer)
        For i As Integer = 0 To lstCounts.Count - 1
            lstIndex.Add(i)
        Next
        Dim nCount As Integer
        ' Bubble sort on lstCounts, moving lstIndex in step with it. Afterwards lstCounts(i)
        ' belongs to lstColors(lstIndex(i)), and lstColors itself keeps its first-seen order.
        ' Because the swap uses a strict >, colours with equal counts stay in first-seen order.
        For j As Integer = 0 To lstCounts.Count - 2
            For k As Integer = lstCounts.Count - 1 To 0 Step -1
                If k <= j Then
                    Exit For
                End If
                If lstCounts(k) > lstCounts(k - 1) Then
                    nCount = lstCounts(k)
                    lstCounts(k) = lstCounts(k - 1)
                    lstCounts(k - 1) = nCount
                    nCount = lstIndex(k)
                    lstIndex(k) = lstIndex(k - 1)
                    lstIndex(k - 1) = nCount
                End If
            Next
        Next

        '   Check STP3
        Dim lstColorsS3 As New List(Of Color)
        ' A value of -1 turns off the black check. Otherwise a colour is kept when R, G and B are
        ' all at or below the threshold. With threshold 30, (10,20,5) passes once j reaches 20,
        ' while (40,0,0) never passes and the loop ends at j=31.
        If nudThresholdBlack.Value > -1 Then
            For i As Integer = 0 To lstColors.Count - 1
                nClr = lstColors(lstIndex(i))
                Dim n As Decimal = nudThresholdBlack.Value
                Dim j As Decimal = 0
                While (j <= n)
                    If nClr.R <= j AndAlso nClr.G <= j AndAlso nClr.B <= j Then
                        If ExistColor(lstColorsS3, nClr) Then
                            Exit While
                        End If
                        lstColorsS3.Add(nClr)
                        Exit While
                    End If
                    j += 1
                End While
            Next
        End If

        ' Average pixel area per distinct colour. For example, 100x100 pixels with 50 colours
        ' gives 200. CInt rounds the Double quotient to the nearest even integer on ties.
        Dim nAvg As Integer = If(lstColors.Count = 0, 0, CInt(CLng(bmpSrc.Width) * CLng(bmpSrc.Height) / CLng(lstColors.Count)))
        Dim nT As Integer
        ' An area threshold of 0 makes nT unbounded, so every colour falls into the rare branch
        ' and is kept.
        If nudThresholdArea.Value = 0 Then
            nT = Integer.MaxValue
        Else
            ' For example, with nAvg 200 and an area factor of 1.5, nT is 300, so colours with a
            ' stored count up to 300 are always kept.
            nT = CInt(nAvg * CDbl(nudThresholdArea.Value))
        End If

        '   Convert color
        For i As Integer = 0 To lstColors.Count - 1
            nClr = lstColors(lstIndex(i))
            ' i is the sorted rank, so lstCounts(i) pairs with lstColors(lstIndex(i)) here.
            If lstCounts(i) <= nT Then '  stp3
                If Not ExistColor(lstColorsS3, nClr) Then
                    lstColorsS3.Add(nClr)
                End If
            Else ' STP2
                ' Frequent colours are thinned by rank: ranks 0, 2, 4 and so on are kept, and odd
                ' ranks are dropped.
                If i Mod 2 = 0 Then
                    If Not ExistColor(lstColorsS3, nClr) Then
                        lstColorsS3.Add(nClr)
                    End If
                End If
            End If
        Next

        Return lstColorsS3
    End Function

    ''' <summary>
    ''' Linear scan using RGBCompaire, the same equality the counting loops use, so duplicates are
    ''' judged consistently.
    ''' </summary>
    Private Function ExistColor(ByVal lstCl As List(Of Color), ByVal clSrc As Color) As Boolean
        For i As Integer = 0 To lstCl.Count - 1
            If evnobex.evnobexBitmap.RGBCompaire(lstCl(i), clSrc) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Counts every colour, white included, with the same grouping and stable descending sort as
    ''' CreateMajorColorList. It returns all distinct colours ordered from most to least frequent,
    ''' with no filtering.
    ''' </summary>
    Private Function CreateMajorColorListB1(ByVal bmpSrc As Bitmap, ByVal nThreshold As Integer) As List(Of Color)
        Dim bmpDraw As Bitmap = evnobex.evnobexBitmap.GifImage(bmpSrc)
        Dim bmp As New evnobex.BitmapPlus(bmpDraw)
        bmp.BeginAccess()

        Dim nClr As Color
        Dim lstColors As New List(Of Color)
        Dim lstCounts As New List(Of Integer)
        Dim bExist As Boolean
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                nClr = bmp.GetPixel(x, y)
                bExist = False
                For i As Integer = 0 To lstColors.Count - 1
                    If evnobex.evnobexBitmap.RGBCompaire(nClr, lstColors.Item(i)) Then
                        bExist = True
                        lstCounts(i) += 1
                        Exit For
                    End If
                Next
                If Not bExist Then
                    lstColors.Add(nClr)
                    lstCounts.Add(0)
                End If
            Next
        Next

        bmp.EndAccess()
        bmpDraw.Dispose()

        '   Sort
        Dim lstIndex As New List(Of Integer)
        For i As Integer = 0 To lstCounts.Count - 1
            lstIndex.Add(i)
        Next
        Dim nCount As Integer
        For j As Integer = 0 To lstCounts.Count - 2
            For k As Integer = lstCounts.Count - 1 To 0 Step -1
                If k <= j Then
                    Exit For
                End If
                If lstCounts(k) > lstCounts(k - 1) Then
                    nCount = lstCounts(k)
                    lstCounts(k) = lstCounts(k - 1)
                    lstCounts(k - 1) = nCount
                    nCount = lstIndex(k)
                    lstIndex(k) = lstIndex(k - 1)
                    lstIndex(k - 1) = nCount
                End If
            Next
        Next

        '   Convert color
        Dim lstColorsS3 As New List(Of Color)
        For i As Integer = 0 To lstIndex.Count - 1
            nClr = lstColors(lstIndex(i))
            lstColorsS3.Add(nClr)
        Next
        Return lstColorsS3
    End Function

    ''' <summary>
    ''' In no-layer mode an effect image is required; otherwise at least one layer row is required
    ''' before inserting.
    ''' </summary>
    Private Sub pbxBinaryInsertToSlide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxBinaryInsertToSlide.Click
        If Me.m_bNoLayer Then
            If Me.p_bmpAlt.bmpAppliedEffect Is Nothing Then MsgBox("挿入する画像がありません。", vbExclamation, "疑似色抽出") : Exit Sub
        Else
            If Me.dgvLayer.Rows.Count <= 0 Then MsgBox("挿入する画像がありません。", vbExclamation, "疑似色抽出") : Exit Sub
        End If

        Me.ImageInsertToSlide()

    End Sub

    Private Sub pbxExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxExit.Click
        Me.m_bExitFree = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the same checks as the insert button, then marks the close as following an insert.
    ''' </summary>
    Private Sub pbxBinaryInsertToSlideExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxBinaryInsertToSlideExit.Click
        If Me.m_bNoLayer Then
            If Me.p_bmpAlt.bmpAppliedEffect Is Nothing Then MsgBox("挿入する画像がありません。", vbExclamation, "疑似色抽出") : Exit Sub
        Else
            If Me.dgvLayer.Rows.Count <= 0 Then MsgBox("挿入する画像がありません。", vbExclamation, "疑似色抽出") : Exit Sub
        End If

        Me.ImageInsertToSlide()
        Me.m_bExitFree = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Inserts either one flattened image or one picture per layer into the active slide. The layer
    ''' pictures are grouped when more than one ends up selected.
    ''' </summary>
    Private Sub ImageInsertToSlide()
        If Me.ckbxInsertDisplayImage.Checked OrElse Me.m_bNoLayer Then
            ' Checked again here because callers in layer mode only check that rows exist, yet the
            ' display-image checkbox still uses the effect image.
            If Me.p_bmpAlt.bmpAppliedEffect Is Nothing Then MsgBox("加工画像が表示されていません。", vbExclamation, "スライドへ挿入") : Exit Sub
            Dim img As Bitmap = evnobex.evnobexBitmap.WhiteTranslucentToComplete(Me.p_bmpAlt.bmpAppliedEffect)
            Dim g As Graphics = Graphics.FromImage(img)
            ' Paints white under the effect image so the inserted picture has an opaque white
            ' background behind any transparent areas.
            g.FillRectangle(Brushes.White, New RectangleF(0, 0, img.Width, img.Height))
            g.DrawImage(Me.p_bmpAlt.bmpAppliedEffect, 0, 0)
            g.Dispose()
            Dim shpW As Microsoft.Office.Interop.PowerPoint.Shape = _
                cShapeUtil.InsertToSlide(img, True, Color.White, Me.m_sTempFile)
            img.Dispose()
            shpW.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Exit Sub
        End If

        Dim shpEff As Microsoft.Office.Interop.PowerPoint.Shape
        For idx As Integer = 0 To Me.dgvLayer.Rows.Count - 1
            Dim img As Bitmap = evnobex.evnobexBitmap.WhiteTranslucentToComplete(evnobex.evnobexBitmap.AddedBackColorBmp(DirectCast(Me.dgvLayer.Rows(idx).Tag, cLayer).bmp, Color.White))
            shpEff = cShapeUtil.InsertToSlide(img, True, Color.White, Me.m_sTempFile)
            img.Dispose()
            ' msoTrue replaces the current selection with the first layer, and msoFalse adds each
            ' later layer, so the selection ends up holding exactly the shapes inserted here.
            If idx = 0 Then
                shpEff.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
            Else
                shpEff.Select(Microsoft.Office.Core.MsoTriState.msoFalse)
            End If
        Next
        Dim selection As Microsoft.Office.Interop.PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        ' With a single layer there is nothing to group, and that shape stays selected as it is.
        If selection.ShapeRange.Count > 1 Then
            shpEff = selection.ShapeRange.Group
            shpEff.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
        End If
    End Sub
    ''' <summary>
    ''' Fills white pixels from horizontal neighbours: the left neighbour is tried first, then the
    ''' right. The scan reads the bitmap it writes, so a filled pixel feeds the next one and white
    ''' runs after a colour fill completely. The row [Red, W, W, Blue] becomes [Red, Red, Red,
    ''' Blue]. A leading run such as [W, W, Blue] only fills its last pixel, giving [W, Blue, Blue].
    ''' </summary>
    Private Sub NonWhite()
        Dim nClr As Color
        Dim nClrNew As Color
        Dim bmpNew As Bitmap
        bmpNew = New Bitmap(Me.m_imgBinary)
        Dim bmp As New evnobex.BitmapPlus(bmpNew)
        bmp.BeginAccess()
        For y As Integer = 0 To bmpNew.Height - 1
            For x As Integer = 0 To bmpNew.Width - 1
                nClr = bmp.GetPixel(x, y)
                If evnobex.evnobexBitmap.RGBCompaire(nClr, Color.White) Then
                    Select Case x
                        Case 0
                            nClrNew = bmp.GetPixel(x + 1, y)
                            If Not evnobex.evnobexBitmap.RGBCompaire(nClrNew, Color.White) Then
                                bmp.SetPixel(x, y, nClrNew)
                            End If
                        Case bmpNew.Width - 1
                            nClrNew = bmp.GetPixel(x - 1, y)
                            If Not evnobex.evnobexBitmap.RGBCompaire(nClrNew, Color.White) Then
                                bmp.SetPixel(x, y, nClrNew)
                            End If
                        Case Else
                            nClrNew = bmp.GetPixel(x - 1, y)
                            If Not evnobex.evnobexBitmap.RGBCompaire(nClrNew, Color.White) Then
                                bmp.SetPixel(x, y, nClrNew)
                            Else
                                nClrNew = bmp.GetPixel(x + 1, y)
                                If Not evnobex.evnobexBitmap.RGBCompaire(nClrNew, Color.White) Then
                                    bmp.SetPixel(x, y, nClrNew)
                                End If
                            End If
                    End Select
                End If
            Next
        Next
        bmp.EndAccess()
        ' m_imgBinary and pbxBinary.Image become the same instance, while the backup is a separate
        ' copy.
        Me.m_imgBinary = bmpNew
        If Me.m_imgBinaryBackup IsNot Nothing Then Me.m_imgBinaryBackup.Dispose()
        Me.m_imgBinaryBackup = New Bitmap(Me.m_imgBinary)
        If Me.pbxBinary.Image IsNot Nothing Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpNew
    End Sub

    Private Sub pbxImageLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxImageLoad.Click
        ' Asks for confirmation only when layers exist, because loading a new original removes
        ' them all.
        If Me.dgvLayer.Rows.Count > 0 AndAlso _
            MsgBox("原画が変更されるため全レイヤーを削除します。" & vbCrLf & vbCrLf & _
            "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "自動描画") = MsgBoxResult.No Then
            Exit Sub
        End If

        Dim ofd As New OpenFileDialog()
        ofd.Filter = "画像ファイル(*.jpg;*.png;*.gif;*.bmp)|*.jpg;*.png;*.gif;*.bmp"
        ofd.Title = "ファイルを選択してください"
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        ' Layers are cleared only after the dialog succeeds, so cancelling keeps the current work.
        Me.RemoveLayerAll()

        Dim bmpOriginal As New Bitmap(ofd.FileName)
        Me.p_bmpSrc.ResetBmps(bmpOriginal)
        Me.p_bmpAlt.ResetBmps(New Bitmap(bmpOriginal))
        ' Expects m_imgAtom to already hold a bitmap at this point, since Dispose is called
        ' without a Nothing check.
        Me.m_imgAtom.Dispose()
        Me.m_imgAtom = New Bitmap(bmpOriginal)

        ' The working images belong to the previous original, so they are released and left empty
        ' until regenerated.
        If Me.m_imgBinary IsNot Nothing Then Me.m_imgBinary.Dispose()
        Me.m_imgBinary = Nothing
        If Me.m_imgBinaryBackup IsNot Nothing Then Me.m_imgBinaryBackup.Dispose()
        Me.m_imgBinaryBackup = Nothing

        If Me.pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()
        ' Picture boxes get their own copies, so disposing them on the next load does not touch
        ' p_bmpSrc.bmpOrigin.
        Me.pbxSource.Image = New Bitmap(Me.p_bmpSrc.bmpOrigin)
        If Me.pbxSourceThumbnail.Image IsNot Nothing Then Me.pbxSourceThumbnail.Image.Dispose()
        Me.pbxSourceThumbnail.Image = New Bitmap(Me.p_bmpSrc.bmpOrigin)

        If Me.pbxBinary.Image IsNot Nothing Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = Nothing
    End Sub

    Private Sub pbxImageSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxImageSave.Click
        Dim sfd As New SaveFileDialog
        sfd.Filter = "jpg(*.jpg)|*.jpg|png(*.png)|*.png|gif(*.gif)|*.gif|bmp(*.bmp)|*.bmp"
        sfd.Title = "ファイル名を入力して下さい"
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim fmt As System.Drawing.Imaging.ImageFormat = Imaging.ImageFormat.Jpeg
        ' The default format is only a starting value, because any extension not listed exits with
        ' a message.
        Select Case System.IO.Path.GetExtension(sfd.FileName).ToLower
            Case ".jpg"
                fmt = System.Drawing.Imaging.ImageFormat.Jpeg
            Case ".png"
                fmt = System.Drawing.Imaging.ImageFormat.Png
            Case ".gif"
                fmt = System.Drawing.Imaging.ImageFormat.Gif
            Case ".bmp"
                fmt = System.Drawing.Imaging.ImageFormat.Bmp
            Case Else
                MsgBox("対応していない画像フォーマットです。", vbExclamation, "画像保存")
                Exit Sub
        End Select
        Try
            ' If no working image exists, the resulting exception is caught and shown like any
            ' other save error.
            Me.pbxBinary.Image.Save(sfd.FileName, fmt)
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "画像保存")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the PNG written by the quick save as a new original, with the same reset steps as
    ''' pbxImageLoad_Click.
    ''' </summary>
    Private Sub pbxImageLoadQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxImageLoadQuick.Click
        If Not System.IO.File.Exists(Me.m_sQuickFile) Then MsgBox("クイックファイルが保存されていません。", vbExclamation, "クイック読込") : Exit Sub

        If Me.dgvLayer.Rows.Count > 0 AndAlso _
            MsgBox("原画が変更されるため全レイヤーを削除します。" & vbCrLf & vbCrLf & _
            "よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "自動描画") = MsgBoxResult.No Then
            Exit Sub
        End If

        Me.RemoveLayerAll()

        Dim _fsSrc As New System.IO.FileStream(Me.m_sQuickFile, IO.FileMode.Open, IO.FileAccess.Read)
        Dim _imgTmp As Image = Bitmap.FromStream(_fsSrc)
        ' Copying into a new Bitmap before closing the stream matters, because GDI+ needs the
        ' source stream open for the lifetime of an image read from it.
        Dim bmpOriginal As New Bitmap(_imgTmp)
        _imgTmp.Dispose()
        _fsSrc.Close()

        Me.p_bmpSrc.ResetBmps(bmpOriginal)
        Me.p_bmpAlt.ResetBmps(New Bitmap(bmpOriginal))
        Me.m_imgAtom.Dispose()
        Me.m_imgAtom = New Bitmap(bmpOriginal)

        If Me.m_imgBinary IsNot Nothing Then Me.m_imgBinary.Dispose()
        Me.m_imgBinary = Nothing
        If Me.m_imgBinaryBackup IsNot Nothing Then Me.m_imgBinaryBackup.Dispose()
        Me.m_imgBinaryBackup = Nothing

        If Me.pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()
        Me.pbxSource.Image = New Bitmap(Me.p_bmpSrc.bmpOrigin)
        If Me.pbxSourceThumbnail.Image IsNot Nothing Then Me.pbxSourceThumbnail.Image.Dispose()
        Me.pbxSourceThumbnail.Image = New Bitmap(Me.p_bmpSrc.bmpOrigin)

        If Me.pbxBinary.Image IsNot Nothing Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = Nothing
    End Sub

    Private Sub pbxImageSaveQuick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxImageSaveQuick.Click
        Try
            ' Saves a copy of the displayed working image. If none is shown, the copy throws and
            ' the catch reports it.
            Dim bmp As New Bitmap(Me.pbxBinary.Image)
            ' Through a FileStream, which maps the backslash path under Mono (MONO_IOMAP).
            Using fs As New IO.FileStream(Me.m_sQuickFile, IO.FileMode.Create)
                bmp.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
            End Using
            bmp.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation, "クイック保存")
            ' Exit Sub keeps the success message from appearing after a failure.
            Exit Sub
        End Try
        MsgBox("クイック保存しました。", vbInformation, "クイック保存")
    End Sub

    ''' <summary>
    ''' Writes a project: the original image, the pre-filter contrast and brightness, and for each
    ''' layer its bitmap plus its colour list with enable flags. All images are stored as base64
    ''' PNG.
    ''' </summary>
    Private Sub pbxProjectSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxProjectSave.Click
        Dim sfd As New SaveFileDialog
        sfd.Filter = "wpicファイル(*.wpic)|*.wpic"
        sfd.Title = "ファイル名を入力して下さい"
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim xml As New evnobex.evnobexXml
        xml.DefaultFileName = sfd.FileName
        xml.CreateElement(xml.ElementRoot, "Picture")
        Dim xmlElmPicture As System.Xml.XmlElement = xml.xmlElmFocus

        Dim strPicture As String = Me.ImageToBase64(Me.m_imgAtom)
        ' AddAttribute is applied to the element just created, which CreateElement leaves in
        ' xmlElmFocus. Each attribute call must therefore follow its own CreateElement.
        xml.AddAttribute("image", strPicture)

        xml.CreateElement(xmlElmPicture, "Property")
        Dim xmlElmProperty As System.Xml.XmlElement = xml.xmlElmFocus

        xml.CreateElement(xmlElmProperty, "Effect")
        xml.AddAttribute("contrast", Me.trbContrastBefore.Value)
        xml.AddAttribute("brightness", Me.trbBrightnessBefore.Value)

        Dim xmlElmWork As System.Xml.XmlElement

        Dim cLyr As cLayer
        Dim nR, nG, nB As Integer
        For idx As Integer = 0 To Me.dgvLayer.Rows.Count - 1
            cLyr = DirectCast(Me.dgvLayer.Rows(idx).Tag, cLayer)
            xml.CreateElement(xmlElmProperty, "Layer")
            strPicture = Me.ImageToBase64(cLyr.bmp)
            xml.AddAttribute("image", strPicture)
            xmlElmWork = xml.xmlElmFocus
            For nLyrClr As Integer = 0 To cLyr.lstColors.Count - 1
                xml.CreateElement(xmlElmWork, "Color")
                nR = cLyr.lstColors(nLyrClr).R
                nG = cLyr.lstColors(nLyrClr).G
                nB = cLyr.lstColors(nLyrClr).B
                xml.AddAttribute("R", nR)
                xml.AddAttribute("G", nG)
                xml.AddAttribute("B", nB)
                ' lstEnable is read by the same index as lstColors, so the two lists must stay
                ' parallel.
                xml.AddAttribute("enable", IIf(cLyr.lstEnable.Item(nLyrClr), "True", "False"))
            Next
        Next
        xml.Save()
    End Sub

    ''' <summary>
    ''' PNG is lossless, so images saved this way reload pixel for pixel.
    ''' </summary>
    Public Function ImageToBase64(ByVal bmp As Bitmap) As String
        Dim msSrc As New System.IO.MemoryStream
        bmp.Save(msSrc, System.Drawing.Imaging.ImageFormat.Png)
        Return System.Convert.ToBase64String(msSrc.ToArray())
    End Function

    ''' <summary>
    ''' Rebuilds a project saved by pbxProjectSave_Click. Unlike the image loaders it asks no
    ''' confirmation before removing all layers.
    ''' </summary>
    Private Sub pbxProjectLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxProjectLoad.Click
        Dim ofd As New OpenFileDialog()
        ofd.Filter = "wpicファイル(*.wpic)|*.wpic"
        ofd.Title = "ファイルを選択してください"
        ofd.RestoreDirectory = True
        If ofd.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        Me.RemoveLayerAll()
        Dim xml As New evnobex.evnobexXml
        xml.Load(ofd.FileName)
        Dim xmlElmPicture As System.Xml.XmlElement = DirectCast(xml.ElementRoot.SelectSingleNode("Picture[1]"), System.Xml.XmlElement)
        ' Base64ToImage returns Nothing for missing or undecodable data.
        Dim bmpOriginal As Bitmap = Me.Base64ToImage(xmlElmPicture)

        Me.p_bmpSrc.ResetBmps(bmpOriginal)
        If Me.m_imgAtom IsNot Nothing Then Me.m_imgAtom.Dispose()
        Me.m_imgAtom = New Bitmap(bmpOriginal)
        If Me.pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()
        ' Both picture boxes share the p_bmpSrc.bmpAppliedEffect instance instead of receiving
        ' copies as in the image loaders.
        Me.pbxSource.Image = Me.p_bmpSrc.bmpAppliedEffect

        Me.pbxSourceThumbnail.Image = Me.p_bmpSrc.bmpAppliedEffect

        ' A 1x1 placeholder stands in for the working image until the first layer's bitmap
        ' replaces it below.
        bmpOriginal = New Bitmap(1, 1)
        Me.m_imgBinary = bmpOriginal
        If Me.pbxBinary.Image IsNot Nothing Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpOriginal

        Dim xmlElmProperty As System.Xml.XmlElement = DirectCast(xmlElmPicture.SelectSingleNode("Property"), System.Xml.XmlElement)
        Dim xmlElmWork As System.Xml.XmlElement
        xmlElmWork = DirectCast(xmlElmProperty.SelectSingleNode("Effect[1]"), Xml.XmlElement)
        ' TrackBar.Value throws if the stored number is outside the bar's range. The filter is
        ' re-applied only after both values are set.
        Me.trbContrastBefore.Value = CInt(xmlElmWork.GetAttribute("contrast"))
        Me.trbBrightnessBefore.Value = CInt(xmlElmWork.GetAttribute("brightness"))
        Me.txbContrastBefore.Text = Me.trbContrastBefore.Value
        Me.txbBrightnessBefore.Text = Me.trbBrightnessBefore.Value
        ApplyFilterAllBefore()

        Dim lstXmlElmLayer As Xml.XmlNodeList = xmlElmProperty.SelectNodes("Layer")
        Dim xmlElmLayer As System.Xml.XmlElement

        Dim bmpLayer As Bitmap
        Dim nR, nG, nB As Integer
        Dim cl As Color
        Dim bEnable As Boolean
        Dim lstColorSub As List(Of Color)
        Dim lstEnableSub As List(Of Boolean)
        Dim cLyr As cLayer
        For idx As Integer = 0 To lstXmlElmLayer.Count - 1
            xmlElmLayer = DirectCast(lstXmlElmLayer(idx), Xml.XmlElement)
            bmpLayer = Me.Base64ToImage(xmlElmLayer)
            ' The first layer becomes the working image, and its backup is taken from it.
            If idx = 0 Then
                Me.m_imgBinary = bmpLayer
                If Me.m_imgBinaryBackup IsNot Nothing Then Me.m_imgBinaryBackup.Dispose()
                Me.m_imgBinaryBackup = New Bitmap(Me.m_imgBinary)
            End If

            Dim xmlElmColor As Xml.XmlNodeList = xmlElmLayer.SelectNodes("Color")
            lstColorSub = New List(Of Color)
            lstEnableSub = New List(Of Boolean)
            For Each cSub As Xml.XmlElement In xmlElmColor
                nR = CInt(cSub.GetAttribute("R"))
                nG = CInt(cSub.GetAttribute("G"))
                nB = CInt(cSub.GetAttribute("B"))
                cl = Color.FromArgb(nR, nG, nB)
                bEnable = IIf(cSub.GetAttribute("enable") = "True", True, False)
                lstColorSub.Add(cl)
                lstEnableSub.Add(bEnable)
            Next
            ' Enable flags are written by index after construction, which relies on the cLayer
            ' constructor giving lstEnable one entry per colour.
            cLyr = New cLayer(bmpLayer, lstColorSub)
            For idxC As Integer = 0 To lstEnableSub.Count - 1
                cLyr.lstEnable(idxC) = lstEnableSub(idxC)
            Next
            Dim dgvRow As New DataGridViewRow
            dgvRow.Height = 32
            dgvRow.CreateCells(Me.dgvLayer)
            dgvRow.Cells.Item(0).Value = Me.MakeThumbnail(cLyr.bmp)
            ' Layer names are numbered from 1 in file order, because the count is read before the
            ' row is added.
            dgvRow.Cells.Item(1).Value = "レイヤー" & Me.dgvLayer.Rows.Count + 1
            dgvRow.Tag = cLyr
            Me.dgvLayer.Rows.Add(dgvRow)
            Me.dgvLayer.CurrentCell = Me.dgvLayer.Rows(Me.dgvLayer.Rows.Count - 1).Cells(0)
        Next
        Me.pbxProjectSave.Enabled = True
        ' After all layers are added the first one is selected again, and then the combined image
        ' is displayed.
        Me.dgvLayer.CurrentCell = Me.dgvLayer.Rows(0).Cells(0)
        Me.DisplayCombinedImage()
    End Sub

    ''' <summary>
    ''' Decodes the image attribute of an element into a bitmap. Any decoding or image-format
    ''' exception yields Nothing instead of propagating.
    ''' </summary>
    Private Function Base64ToImage(ByVal xmlElmPicture As System.Xml.XmlElement) As Bitmap
        Dim strBase64 As String = xmlElmPicture.GetAttribute("image")
        Dim bmpReturn As Image
        Try
            Dim bytes As Byte() = Convert.FromBase64String(strBase64)
            ' The MemoryStream is not closed, since GDI+ needs it for as long as the returned
            ' image lives.
            Dim ms As New System.IO.MemoryStream(bytes)
            bmpReturn = Bitmap.FromStream(ms, True)
        Catch ex As Exception
            bmpReturn = Nothing
        End Try
        Return DirectCast(bmpReturn, Bitmap)
    End Function

    Private Sub lblSketchKind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSketchKind.Click
        ' Opens the sketch-kind menu anchored at the label's top-left corner.
        Me.cmsSketchKind.Show(Me.lblSketchKind, New Point(0, 0))
    End Sub

    Private Sub TestButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Shows a contour image of the effect-applied picture, brightening contour pixels by 32.
        Me.pbxBinary.Image = Me.CreateColorContour(Me.p_bmpSrc.bmpAppliedEffect, Me.trbContourBinaryThresholdAfter.Value, 32)
    End Sub

    ''' <summary>
    ''' Runs a Laplacian filter, thresholds the result into a white and black image, then recolours
    ''' each black pixel. The new colour is the source pixel at that position shifted by
    ''' nColorIncrece on every channel and clamped to 0..255. With increase 32, the source colour
    ''' (240,100,10) becomes (255,132,42). A negative increase darkens instead. The returned bitmap
    ''' is new and belongs to the caller.
    ''' </summary>
    Private Function CreateColorContour(ByVal bmpSrc As Bitmap, ByVal nThreshold As Integer, ByVal nColorIncrece As Integer) As Bitmap
        Dim bmpSrcLaplacian As Bitmap = evnobex.evnobexBitmap.ApplyLaplacianFilter(bmpSrc, -8)
        Dim bmpColorBinary As Bitmap = evnobex.evnobexBitmap.Create2ColorImageGrayscale _
            (bmpSrcLaplacian, nThreshold, Color.White, Color.Black)
        bmpSrcLaplacian.Dispose()

        ' Source and binary images are read at the same coordinates, so the filter output must
        ' match bmpSrc in size.
        Dim bmpS As New evnobex.BitmapPlus(bmpSrc)
        Dim bmpT As New evnobex.BitmapPlus(bmpColorBinary)
        bmpS.BeginAccess()
        bmpT.BeginAccess()
        Dim nC, nCs As Color
        Dim nR, nG, nB As Integer
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                nC = bmpT.GetPixel(x, y)
                nCs = bmpS.GetPixel(x, y)
                If evnobex.evnobexBitmap.RGBCompaire(nC, Color.Black) Then
                    ' Each channel is clamped on both ends so that Color.FromArgb never receives a
                    ' value outside 0..255, for positive or negative increases.
                    nR = nCs.R + nColorIncrece
                    If nR > 255 Then nR = 255
                    If nR < 0 Then nR = 0
                    nG = nCs.G + nColorIncrece
                    If nG > 255 Then nG = 255
                    If nG < 0 Then nG = 0
                    nB = nCs.B + nColorIncrece
                    If nB > 255 Then nB = 255
                    If nB < 0 Then nB = 0
                    bmpT.SetPixel(x, y, Color.FromArgb(nR, nG, nB))
                End If
            Next
        Next
        bmpS.EndAccess()
        bmpT.EndAccess()

        Return bmpColorBinary
    End Function
End Class
