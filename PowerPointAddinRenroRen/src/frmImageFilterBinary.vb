' Implements the setup, file handling and teardown of a form that reduces a picture's colours,
' with source, single-threshold, multi-layer and tool tabs. Load takes the picture from the
' clipboard, or a file or the quick file replaces it later; Initialize then rebuilds the working
' copies and the blur cache from m_imgAtom. Load also takes colours from the shapes selected in
' PowerPoint and reads the profile file, whose previous-input entry Closing writes back. Save and
' quick save pick the bitmap to write by the selected tab and all go through SaveImage, which
' returns a result whose Code is 0 on success.
Imports System.IO
Imports evnobex
Imports Microsoft.Office.Interop.PowerPoint

Partial Public Class frmImageFilterBinary
    Inherits System.Windows.Forms.Form

    '2016/09/12--- add start ---
    '画像調整値を保持
    '2016/09/12--- add end ---

    Public WriteOnly Property bProduct() As Boolean
        Set(ByVal value As Boolean)
            ' The setters below only store values; Load reads the profile path and the template,
            ' and the quick-file path is used by the quick load, quick save and SaveImage.
            Me.m_bProduct = value
        End Set
    End Property

    Public WriteOnly Property sProfileXmlFile() As String
        Set(ByVal value As String)
            Me.m_sProfileXmlFile = value
        End Set
    End Property

    Public WriteOnly Property sTempFile() As String
        Set(ByVal value As String)
            Me.m_sTempFile = value
        End Set
    End Property

    Public WriteOnly Property imgTemplate() As Bitmap
        Set(ByVal value As Bitmap)
            m_imgTemplate = value
        End Set
    End Property

    Public WriteOnly Property sQuickFile() As String
        Set(ByVal value As String)
            m_sQuickFile = value
        End Set
    End Property

    ''' <summary>
    ''' Slot 0 of the blur cache is left to SweepArrBlur, which skips it, so m_imgAtom is not
    ''' disposed here.
    ''' </summary>
    Private Sub frmImageFilter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SweepArrBlur()
        If Me.m_imgBinary IsNot Nothing Then
            Me.m_imgBinary.Dispose()
        End If

        'プロファイルの前回入力値を更新
        Me.ProfileUpdateXml(PROFILE_NAME_PREVIOUS)
    End Sub

    ''' <summary>
    ''' Starts at 1 because Initialize puts m_imgAtom itself, not a copy, in slot 0; disposing it
    ''' here would dispose the loaded picture. Each slot is set to Nothing so a later pass never
    ''' disposes it twice.
    ''' </summary>
    Private Sub SweepArrBlur()
        Dim i As Integer
        For i = 1 To Me.m_arrBmpBlur.Length - 1
            If Me.m_arrBmpBlur(i) IsNot Nothing Then
                Me.m_arrBmpBlur(i).Dispose()
            End If
            Me.m_arrBmpBlur(i) = Nothing
        Next
    End Sub

    Private Sub frmImageFilter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pbx As PictureBox
        Dim pbxBack As PictureBox

        ' With no picture on the clipboard the working images are cleared before Initialize, which
        ' then leaves the source boxes empty and shows a size of 0 by 0.
        Me.m_imgAtom = Clipboard.GetImage
        If Me.m_imgAtom Is Nothing Then
            Me.m_imgOrigin = Nothing
            Me.m_imgBinary = Nothing
        End If
        Me.Initialize()

        'パレット作成
        Me.m_lstPbxPalette = New List(Of PictureBox)
        Dim ctlParent As Control = Me.lblPalette.Parent
        ' Builds 8 swatches, each a 20-pixel box centred on a 24-pixel back box whose colour marks
        ' the selection: red for the first swatch, white for the rest.
        For i As Integer = 0 To 7
            pbxBack = New PictureBox
            pbxBack.BackColor = Color.White
            pbx = New PictureBox
            pbx.BackColor = Color.White
            pbx.Tag = pbxBack
            ctlParent.Controls.Add(pbxBack)
            ctlParent.Controls.Add(pbx)
            pbx.BringToFront()
            pbxBack.Width = 24
            pbxBack.Height = 24
            pbx.Width = 20
            pbx.Height = 20
            ' Example: swatch 3 sits at Left 9 + 3*24 = 81, and its inner box at 83.
            pbxBack.Left = 9 + (i * 24)
            pbxBack.Top = Me.lblPalette.Bottom + 2
            pbx.Left = pbxBack.Left + 2
            pbx.Top = pbxBack.Top + 2
            pbx.BorderStyle = BorderStyle.FixedSingle
            pbx.Cursor = Cursors.Hand
            If i = 0 Then
                m_pbxPaletteSelected = pbx
                CType(m_pbxPaletteSelected.Tag, PictureBox).BackColor = Color.Red
            End If
            AddHandler pbx.Click, AddressOf pbxPalette_MouseDown
            m_lstPbxPalette.Add(pbx)
        Next

        InitColorSelecter()

        'Control配列作成（画像減色層）
        Dim iCnt As Integer
        Dim pSel As Selection = Nothing
        Dim iShp As Integer = 0
        iCnt = 2
        iShp = 0
        ' With no window or selection the error is ignored and iShp stays 0, so the colours stay
        ' black and no swatch is filled.
        Try
            pSel = Globals.ThisAddIn.Application.ActiveWindow.Selection
            iShp = pSel.ShapeRange.Count
        Catch ex As Exception

        End Try
        Dim cBln As Color = Color.Black
        ' Without a template, shape 2 gives the starting colour and shapes from 3 on fill the
        ' palette. With a template, shape 2 is skipped: with 3 or more shapes, shape 3 gives the
        ' colour and palette filling starts at shape 4; with exactly 2, the colour stays black.
        If 1 < iShp Then
            If Me.m_imgTemplate IsNot Nothing Then
                If 2 < iShp Then
                    iCnt = 3
                    cBln = ColorTranslator.FromOle(pSel.ShapeRange.Item(3).Fill.ForeColor.RGB)
                End If
            Else
                cBln = ColorTranslator.FromOle(pSel.ShapeRange.Item(2).Fill.ForeColor.RGB)
            End If
        End If
        Me.pbxColorInit.BackColor = cBln
        Me.pbxColorDirect.BackColor = cBln
        Me.pbxColorPaintSingle.BackColor = cBln

        ' Stops after shape 10, which keeps the index in range of the 8 swatches. Example: no
        ' template and 6 shapes gives iCnt 2, so shapes 3 to 6 fill swatches 0 to 3.
        For i As Integer = iCnt + 1 To iShp
            If 10 < i Then Exit For
            cBln = ColorTranslator.FromOle(pSel.ShapeRange.Item(i).Fill.ForeColor.RGB)
            Me.m_lstPbxPalette(i - (iCnt + 1)).BackColor = cBln
        Next

        'プロファイルファイル読込
        p_EvnobexXmlProfile = New evnobexXml
        p_EvnobexXmlProfile.DefaultFileName = Me.m_sProfileXmlFile
        ' A missing profile file is created with default content first, so the Load below always
        ' has a file to read.
        If Not System.IO.File.Exists(Me.m_sProfileXmlFile) Then
            '作成
            Me.InitProfileXML(p_EvnobexXmlProfile)
            p_EvnobexXmlProfile.Save()
            If p_EvnobexXmlProfile.Result.Code <> 0 Then
                MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.Critical, "プロファイルファイル保存")
                ' On a save or read failure Load ends here, so the layers, timers and controls set
                ' below stay as designed.
                Exit Sub
            End If
        End If
        p_EvnobexXmlProfile.Load(Me.m_sProfileXmlFile)
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, MsgBoxStyle.Critical, "プロファイルファイル保存")
            Exit Sub
        End If

        Me.RebuildCbxProfile()

        'レイヤーの構築
        Me.m_arrLayer(0) = New cLayer(Me.pbxLayerColor0, Me.trbLayerThreshold0, Me.txbLayerThreshholdValue0, Me.tmrThreshold0)
        Me.m_arrLayer(1) = New cLayer(Me.pbxLayerColor1, Me.trbLayerThreshold1, Me.txbLayerThreshholdValue1, Me.tmrThreshold1)
        Me.m_arrLayer(2) = New cLayer(Me.pbxLayerColor2, Me.trbLayerThreshold2, Me.txbLayerThreshholdValue2, Me.tmrThreshold2)
        Me.m_arrLayer(3) = New cLayer(Me.pbxLayerColor3, Me.trbLayerThreshold3, Me.txbLayerThreshholdValue3, Me.tmrThreshold3)
        Me.m_arrLayer(4) = New cLayer(Me.pbxLayerColor4, Me.trbLayerThreshold4, Me.txbLayerThreshholdValue4, Me.tmrThreshold4)

        '2016/09/12--- add start ---
        '画像調整用
        m_nBlur = 0
        m_nContrast = 0
        m_nBrightness = 0
        ' Gamma is held as ten times its value, so 10 shows as 1.
        m_nGammer = 10
        m_nBinary = 0
        Me.txbBlue.Text = Me.m_nBlur
        Me.txbBrightnessBefore.Text = Me.m_nBrightness
        Me.txbContrast.Text = Me.m_nContrast
        Me.txbGammerBefore.Text = Me.m_nGammer / 10
        Me.txbThresholdSingle.Text = Me.m_nBinary

        ' Every adjustment timer is set to the same 500 ms interval.
        Me.tmrBlur.Interval = 500
        Me.tmrContrastBefore.Interval = 500
        Me.tmrBrightnessBefore.Interval = 500
        Me.tmrGammerBefore.Interval = 500
        Me.tmrThresholdSingle.Interval = 500


        Me.tmrThreshold0.Interval = 500
        Me.tmrThreshold1.Interval = 500
        Me.tmrThreshold2.Interval = 500
        Me.tmrThreshold3.Interval = 500
        Me.tmrThreshold4.Interval = 500

        '2016/09/12--- add end ---

        '各レイヤーに追加時、スポイトカラー指定を使用不可にする
        Me.PaletteEnable(False)

        '作業用、スライドへ貼り付け／終了ボタン使用不可にする
        Me.pbxBinaryInsertToSlide.Enabled = False
        Me.pbxBinaryInsertToSlideExit.Enabled = False

        Me.ckbxTransparent.Checked = True

        'プロファイル選択
        Me.cbxProfile.SelectedIndex = 0
        Me.rbtnSimilarColor.Checked = True
    End Sub

    ''' <summary>
    ''' Can run again on each new picture, so every image it replaces is disposed first. The source
    ''' box and thumbnail each get their own copy of m_imgOrigin, so disposing one image leaves the
    ''' others intact.
    ''' </summary>
    Private Sub Initialize()
        '初期処理
        If Me.m_imgOrigin IsNot Nothing Then
            Me.m_imgOrigin.Dispose()
        End If
        If Me.m_imgAtom IsNot Nothing Then
            Me.m_imgOrigin = New Bitmap(Me.m_imgAtom)
        End If
        If Me.m_imgBinary IsNot Nothing Then
            Me.m_imgBinary.Dispose()
        End If
        Me.m_imgBinary = Nothing

        If Me.pbxSource.Image IsNot Nothing Then
            Me.pbxSource.Image.Dispose()
        End If
        If Me.m_imgOrigin IsNot Nothing Then
            Me.pbxSource.Image = New Bitmap(Me.m_imgOrigin)
        End If

        If Me.pbxSourceThumbnail.Image IsNot Nothing Then
            Me.pbxSourceThumbnail.Image.Dispose()
        End If
        If Me.m_imgOrigin IsNot Nothing Then
            Me.pbxSourceThumbnail.Image = New Bitmap(Me.m_imgOrigin)
        End If

        Me.m_nExpandRate = 100

        Me.m_bMouseRight = False
        Me.m_bShift = False
        Me.m_bReverseProcessed = False

        If Me.m_imgOrigin IsNot Nothing Then
            Me.txbOriginWidth.Text = Me.m_imgOrigin.Width
            Me.txbOriginHeight.Text = Me.m_imgOrigin.Height
        Else
            Me.txbOriginWidth.Text = 0
            Me.txbOriginHeight.Text = 0
        End If

        ' Slot 0 may still hold the previous m_imgAtom, which the load handlers have already
        ' disposed before calling here.
        For i As Integer = 0 To 5
            If Me.m_arrBmpBlur(i) IsNot Nothing Then
                Me.m_arrBmpBlur(i).Dispose()
            End If
        Next
        ' Only slot 0 is filled, with the unblurred picture; slots 1 to 5 are left empty.
        For i As Integer = 0 To 5
            If i = 0 Then
                Me.m_arrBmpBlur(i) = Me.m_imgAtom
            Else
                Me.m_arrBmpBlur(i) = Nothing
            End If
        Next
    End Sub

    Private Sub pbxImageLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxImageLoad.Click
        Dim ofd As New OpenFileDialog()

        ofd.Filter = "画像ファイル(*.jpg;*.png;*.gif;*.bmp)|*.jpg;*.png;*.gif;*.bmp"
        ofd.Title = "ファイルを選択してください"
        ofd.RestoreDirectory = True

        If ofd.ShowDialog() = DialogResult.OK Then
            If Me.m_imgAtom IsNot Nothing Then
                Me.m_imgAtom.Dispose()
            End If
            ' Initialize must follow, since it copies m_imgAtom into m_imgOrigin and the picture
            ' boxes.
            Me.m_imgAtom = New Bitmap(ofd.FileName)
            Me.Initialize()
            ' Initialize disposed the old result, which the open tab may still show; the tab's
            ' processing runs again on the new picture.
            Me.tbcOperation_SelectedIndexChanged(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub pbxImageSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxImageSave.Click
        Dim sfd As New SaveFileDialog()
        Dim ifmg As System.Drawing.Imaging.ImageFormat
        Dim sExt As String
        Dim bmpTemp As Bitmap

        sfd.Filter = "jpg(*.jpg)|*.jpg|png(*.png)|*.png|gif(*.gif)|*.gif|bmp(*.bmp)|*.bmp"
        sfd.Title = "ファイル名を入力して下さい"
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() = DialogResult.OK Then
            ' Jpeg is only a starting value; each accepted extension sets its own format, and any
            ' other one ends the save with a message.
            ifmg = System.Drawing.Imaging.ImageFormat.Jpeg
            sExt = System.IO.Path.GetExtension(sfd.FileName).ToLower
            Select Case sExt
                Case ".jpg"
                    ifmg = System.Drawing.Imaging.ImageFormat.Jpeg
                Case ".png"
                    ifmg = System.Drawing.Imaging.ImageFormat.Png
                Case ".gif"
                    ifmg = System.Drawing.Imaging.ImageFormat.Gif
                Case ".bmp"
                    ifmg = System.Drawing.Imaging.ImageFormat.Bmp
                Case Else
                    MsgBox("対応していない画像フォーマットです。", MsgBoxStyle.Exclamation, "画像保存")
                    Exit Sub
            End Select

            ' The source and tool tabs make white transparent in a PNG. The multi-layer tab merges its
            ' layers before saving.
            Select Case True
                ' Select Case True runs the first case whose condition is True, so exactly one
                ' tab's image is saved.
                Case Me.tbcOperation.SelectedTab Is Me.tbpSource
                    SaveImage(Me.m_imgBinary, True, Color.White, sfd.FileName, ifmg)
                Case Me.tbcOperation.SelectedTab Is Me.tbpAny
                    bmpTemp = m_arrLayer(0).bmp
                    ' A blank bitmap with layer 0's size and pixel format receives the combined
                    ' layers and is disposed after saving.
                    Dim bmp As New Bitmap(bmpTemp.Width, bmpTemp.Height, bmpTemp.PixelFormat)
                    CombineLayers(bmp)
                    SaveImage(bmp, Me.ckbxTransparent.Checked, Me.pbxSingleTransparentColor.BackColor, sfd.FileName, ifmg)
                    bmp.Dispose()
                Case Me.tbcOperation.SelectedTab Is Me.tbpSingle
                    SaveImage(Me.pbxBinary.Image, Me.ckbxTransparent.Checked, Me.pbxSingleTransparentColor.BackColor, sfd.FileName, ifmg)
                Case Me.tbcOperation.SelectedTab Is Me.tbpTool
                    SaveImage(Me.pbxBinary.Image, True, Color.White, sfd.FileName, ifmg)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Returns a new result whose Code is left as created on success and set to 100 on a failed
    ''' write; the quick-save callers show their message only when Code is 0.
    ''' </summary>
    Private Function SaveImage(ByVal bmpSrc As Bitmap, ByVal bTransparent As Boolean, ByVal clBack As Color, ByVal sFileName As String, ByVal imgfmt As System.Drawing.Imaging.ImageFormat) As evnobexReturns
        Dim bRes As New evnobexReturns
        ' Draws the source onto white in a new bitmap, so transparent pixels become white and
        ' bmpSrc is left unchanged. With bTransparent, a PNG file then gets clBack transparent, as
        ' cShapeUtil.InsertToSlide does on insert. The quick file stays opaque: the quick load
        ' reads its colours back without the alpha channel.
        Dim bmpSave As New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim gr As Graphics = Graphics.FromImage(bmpSave)
        gr.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpSave.Width, bmpSave.Height))
        gr.DrawImage(bmpSrc, 0, 0)
        gr.Dispose()
        ' Compared against the quick-file path as given, so the same file named another way would
        ' still be made transparent.
        If bTransparent AndAlso imgfmt.Equals(Imaging.ImageFormat.Png) AndAlso sFileName <> Me.m_sQuickFile Then bmpSave.MakeTransparent(clBack)
        Try
            ' Through a FileStream, which maps the backslash path of the quick file under Mono
            ' (MONO_IOMAP).
            Using fs As New IO.FileStream(sFileName, IO.FileMode.Create)
                bmpSave.Save(fs, imgfmt)
            End Using
        Catch ex As Exception
            ' The bitmap is disposed on both the failure and the success path.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "画像保存")
            bmpSave.Dispose()
            bRes.Code = 100
            Return bRes
        End Try
        bmpSave.Dispose()
        Return bRes
    End Function

    Private Sub pbxImageLoadQuick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxImageLoadQuick.Click
        ' Without a quick file the current picture is left in place and is not disposed.
        If Not System.IO.File.Exists(Me.m_sQuickFile) Then
            MsgBox("クイックファイルが保存されていません。", MsgBoxStyle.Exclamation, "クイック読込")
            Exit Sub
        End If
        If Me.m_imgAtom IsNot Nothing Then
            Me.m_imgAtom.Dispose()
        End If

        ' Image.FromStream needs its stream for the life of the image, so the picture is copied
        ' into a new Bitmap before the image is disposed and the stream closed.
        Dim fs As New FileStream(Me.m_sQuickFile, FileMode.Open, FileAccess.Read)
        Dim imgQuick As Image = Image.FromStream(fs)
        Me.m_imgAtom = New Bitmap(imgQuick)
        imgQuick.Dispose()
        fs.Close()
        ' As with a file load, Initialize rebuilds the working images and the open tab's
        ' processing runs again on the new picture.
        Me.Initialize()
        Me.tbcOperation_SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Always writes PNG to the quick file. SaveImage never applies transparency to that path, so
    ''' the transparency arguments here make no difference.
    ''' </summary>
    Private Sub pbxImageSaveQuick_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxImageSaveQuick.Click
        Dim bmp As Bitmap

        Select Case True
            Case Me.tbcOperation.SelectedTab Is Me.tbpSource
                If SaveImage(Me.m_imgBinary, True, Color.White, Me.m_sQuickFile, Imaging.ImageFormat.Png).Code = 0 Then
                    MsgBox("クイック保存しました。", MsgBoxStyle.Information, "クイック保存")
                End If
            ' Layers are merged into a temporary bitmap the same way as in a normal save, and it
            ' is disposed after writing.
            Case Me.tbcOperation.SelectedTab Is Me.tbpAny
                bmp = m_arrLayer(0).bmp
                Dim bmpTemp As New Bitmap(bmp.Width, bmp.Height, bmp.PixelFormat)
                CombineLayers(bmpTemp)
                If SaveImage(bmpTemp, Me.ckbxTransparent.Checked, Me.pbxSingleTransparentColor.BackColor, Me.m_sQuickFile, Imaging.ImageFormat.Png).Code = 0 Then
                    MsgBox("クイック保存しました。", MsgBoxStyle.Information, "クイック保存")
                End If
                bmpTemp.Dispose()
            Case Me.tbcOperation.SelectedTab Is Me.tbpSingle
                If SaveImage(Me.pbxBinary.Image, Me.ckbxTransparent.Checked, Me.pbxSingleTransparentColor.BackColor, Me.m_sQuickFile, Imaging.ImageFormat.Png).Code = 0 Then
                    MsgBox("クイック保存しました。", MsgBoxStyle.Information, "クイック保存")
                End If
            Case Me.tbcOperation.SelectedTab Is Me.tbpTool
                If SaveImage(Me.pbxBinary.Image, True, Color.White, Me.m_sQuickFile, Imaging.ImageFormat.Png).Code = 0 Then
                    MsgBox("クイック保存しました。", MsgBoxStyle.Information, "クイック保存")
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs after Load has finished, so every control and layer it relies on is in place.
    ''' </summary>
    Private Sub frmImageFilter_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.tbpSource.Focus()

        '白黒減色
        Me.SetBinaryThreshold()
        'しきい値に127を設定
        Me.trbThresholdSingle.Value = 127
        ' Puts the slider value into the single-threshold text box: 127 is shown as "127".
        Me.txbThresholdSingle.Text = CType(Me.trbThresholdSingle.Value, String)
    End Sub


End Class
