' Builds the contour overlay image for the adjustment tab, keeps the three transparency check
' boxes in step, and inserts the picture of the selected tab into the active slide.
' CreateContourApplyedImage runs a filter, a two-colour step, a transparency step and white
' keying, then draws the result over a copy of the base picture. DisplayAlllParamApplyedImage
' feeds that function from the three adjustment sliders and swaps the result into pbxAdjustment.
' Each insert button picks a picture box by the selected tab and passes it to ImageInsertToSlide,
' which flattens the image onto white, hands it to cShapeUtil.InsertToSlide and selects the new
' shape; the insert-and-exit buttons then close the form.
Imports System.Drawing
Imports evnobex.evnobexBitmap

Partial Public Class frmCartoon
    Inherits System.Windows.Forms.Form

    '''<summary>複数色相のイメージデータを保持する</summary>
    Private Class cCartoon
        ''' <summary>
        ''' The gray key is fixed by the constructor and exposed read-only, while clColor can be
        ''' replaced at any time.
        ''' </summary>
        Private m_clGray As Color
        Private m_clColor As Color
        Private m_lstColor As List(Of Color)
        Private m_lstCount As List(Of Integer)

        '''<summary>濃淡情報色</summary>
        Public ReadOnly Property clGray() As Color
            Get
                Return m_clGray
            End Get
        End Property

        '''<summary>色情報</summary>
        Public Property clColor() As Color
            Get
                Return m_clColor
            End Get
            Set(ByVal value As Color)
                m_clColor = value
            End Set
        End Property

        '''<summary>一つの色相に含まれる色情報</summary>
        Public ReadOnly Property lstColor() As List(Of Color)
            Get
                Return m_lstColor
            End Get
        End Property

        '''<summary>一つの色相に含まれる画素数</summary>
        Public ReadOnly Property lstCount() As List(Of Integer)
            Get
                Return m_lstCount
            End Get
        End Property

        '''<summary>一つの色相を指定して初期化</summary>
        Public Sub New(ByVal _clGray As Color)
            m_clGray = _clGray
            ' Both lists are created here and only handed out by reference, so callers fill them
            ' in place and never see Nothing.
            m_lstColor = New List(Of Color)
            m_lstCount = New List(Of Integer)
        End Sub
    End Class

#Region "Private"

#Region "Functions"

    ''' <summary>
    ''' 輪郭強調設定別の画像データを生成し返す
    ''' </summary>
    ''' <param name="bmpRetouchBase">人物画像</param>
    ''' <param name="bmpContourBase">輪郭強調イメージ</param>
    ''' <param name="nContour">輪郭強調のスライドバー値(0～99)</param>
    ''' <param name="nThreshold">輪郭強調画像の2値化スライドバー値(0～255)</param>
    ''' <param name="nTransparency">輪郭強調画像の透過度スライドバー値(0～99)</param>
    ''' <returns>輪郭強調設定別の画像データ</returns>
    Private Function CreateContourApplyedImage(ByVal bmpRetouchBase As Bitmap, _
                                               ByVal bmpContourBase As Bitmap, _
                                               ByVal nContour As Double, _
                                               ByVal nThreshold As Integer, _
                                               ByVal nTransparency As Integer) As Bitmap
        Dim bmpWork As Bitmap
        Dim bmpBinaryWork As Bitmap
        Dim bmpTransparentWork As Bitmap
        Dim bmpReturn As Bitmap
        Dim g As Graphics

        ' The slider value is mapped to a negative coefficient: nContour 0 gives -8, 50 gives -8.5
        ' and 99 gives -8.99.
        bmpWork = ApplyLaplacianFilter(bmpContourBase, -1 * (800 + nContour) / 100)
        ' nThreshold is passed on unchanged with White and Black as the two output colours, and
        ' each intermediate bitmap is disposed as soon as the next one exists.
        bmpBinaryWork = Create2ColorImageGrayscale(bmpWork, nThreshold, Color.White, Color.Black)
        bmpWork.Dispose()
        ' Opacity is the inverse of the slider: nTransparency 30 gives 0.7, 0 gives 1.0 and 99
        ' gives 0.01.
        bmpTransparentWork = CreateTransparencyImage(bmpBinaryWork, CSng(1 - (nTransparency / 100)))
        bmpBinaryWork.Dispose()
        ' Pixels that are exactly white become transparent, so they do not cover the base picture
        ' when the overlay is drawn.
        bmpTransparentWork.MakeTransparent(Color.White)
        ' The base bitmap is copied, so the caller's image is never drawn on; the overlay is drawn
        ' at the origin without scaling, so both inputs need the same size for the edges to line
        ' up.
        bmpReturn = New Bitmap(bmpRetouchBase)
        g = Graphics.FromImage(bmpReturn)
        g.DrawImage(bmpTransparentWork, 0, 0)
        g.Dispose()
        bmpTransparentWork.Dispose()
        Return bmpReturn
    End Function
#End Region

#Region "Methods"

    '''<summary>全克明で画像操作した後を表示する</summary>
    Private Sub DisplayAlllParamApplyedImage()
        Dim bmpAfter As Bitmap

        ' The casts require both stored images to be Bitmaps; the new image is fully built before
        ' the old one is disposed and replaced.
        bmpAfter = CreateContourApplyedImage(CType(m_imgAdjustmentOrigin, Bitmap), _
                                             CType(m_imgContourSrc, Bitmap), _
                                             trbContourAfter.Value, _
                                             trbContourBinaryThresholdAfter.Value, _
                                             trbContourTransparencyAfter.Value)
        If Not pbxAdjustment.Image Is Nothing Then
            pbxAdjustment.Image.Dispose()
        End If
        pbxAdjustment.Image = bmpAfter
    End Sub

#End Region

#End Region

#Region "EventHandler"

    '''<summary>色        選択子フォームの表示状態反転</summary>
    Private Sub btnSelectWindowStatushange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectWindowStatushange.Click
        ' The same child form is hidden and shown again rather than recreated; before showing it
        ' is moved to its stored ptPosition, and the caption names the next action.
        If m_frmColorChange.Visible Then
            'フォーム非表示
            m_frmColorChange.Hide()
            btnSelectWindowStatushange.Text = "表示"
        Else
            'フォーム表示
            m_frmColorChange.Left = m_frmColorChange.ptPosition.X  '表示開始位置を設定
            m_frmColorChange.Top = m_frmColorChange.ptPosition.Y
            m_frmColorChange.Show()
            btnSelectWindowStatushange.Text = "非表示"
        End If
    End Sub

    ''' <summary>
    ''' The three transparency boxes mirror each other. Setting another box raises its handler,
    ''' which finds the values equal and stops. For example, checking this box sets the animize box,
    ''' whose handler sets the adjustment box; back here the second test is already false.
    ''' </summary>
    Private Sub ckbxBaseCartoonTransparent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxBaseCartoonTransparent.CheckedChanged
        If ckbxBaseCartoonTransparent.Checked <> ckbxAnimizeTransparent.Checked Then
            ckbxAnimizeTransparent.Checked = ckbxBaseCartoonTransparent.Checked
        End If
        If ckbxBaseCartoonTransparent.Checked <> ckbxAdjustmentTransparent.Checked Then
            ckbxAdjustmentTransparent.Checked = ckbxBaseCartoonTransparent.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring as the base-cartoon handler, with this box as the source.
    ''' </summary>
    Private Sub ckbxAnimizeTransparent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxAnimizeTransparent.CheckedChanged
        If ckbxAnimizeTransparent.Checked <> ckbxBaseCartoonTransparent.Checked Then
            ckbxBaseCartoonTransparent.Checked = ckbxAnimizeTransparent.Checked
        End If
        If ckbxAnimizeTransparent.Checked <> ckbxAdjustmentTransparent.Checked Then
            ckbxAdjustmentTransparent.Checked = ckbxAnimizeTransparent.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same mirroring again, with the adjustment box as the source.
    ''' </summary>
    Private Sub ckbxAdjustmentTransparent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbxAdjustmentTransparent.CheckedChanged
        If ckbxAdjustmentTransparent.Checked <> ckbxBaseCartoonTransparent.Checked Then
            ckbxBaseCartoonTransparent.Checked = ckbxAdjustmentTransparent.Checked
        End If
        If ckbxAdjustmentTransparent.Checked <> ckbxAnimizeTransparent.Checked Then
            ckbxAnimizeTransparent.Checked = ckbxAdjustmentTransparent.Checked
        End If
    End Sub

    '''<summary>スライドに挿入</summary>
    Private Sub pbxBinaryInsertToSlide_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxBinaryInsertToSlide.Click, _
                                                pbxAdjustmentInsertToSlide.Click, _
                                                pbxBaseInsertToSlide.Click
        ' Select Case True runs the first Case whose test is true, so the tab picks both the
        ' picture box and its transparency setting. The base-cartoon tab has no readiness check;
        ' the other two warn and stop when an image is missing, and no matching tab does nothing.
        Select Case True
            Case tbcOperation.SelectedTab Is tbpBaseCartoon
                ImageInsertToSlide(pbxBaseCartoon, ckbxBaseCartoonTransparent.Checked)

            Case tbcOperation.SelectedTab Is tbpAnimize
                If m_imgCartoon Is Nothing OrElse pbxSource.Image Is Nothing Then
                    MsgBox("画像が完成していません。", MsgBoxStyle.Exclamation, "アニメ調")
                    Exit Sub
                End If

                ImageInsertToSlide(pbxSource, ckbxAnimizeTransparent.Checked)

            Case tbcOperation.SelectedTab Is tbpAdjustment
                If pbxAdjustment.Image Is Nothing OrElse pbxSource.Image Is Nothing Then
                    MsgBox("画像がコピーされていません。", MsgBoxStyle.Exclamation, "アニメ調")
                    Exit Sub
                End If

                ImageInsertToSlide(pbxAdjustment, ckbxAdjustmentTransparent.Checked)

        End Select
    End Sub

    '''<summary>閉じるイベントハンドラ</summary>
    Private Sub pbxExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxBinaryExit.Click, _
                                                                                            pbxBaseExit.Click, _
                                                                                            pbxAdjustmentExit.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Same routing and checks as the insert handler. A failed check exits before Close, so the
    ''' form stays open; every other path, including no matching tab, closes it.
    ''' </summary>
    Private Sub pbxBinaryInsertToSlideExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxBinaryInsertToSlideExit.Click, _
                                                                                                                 pbxBaseInsertToSlideExit.Click, _
                                                                                                                 pbxAdjustmentInsertToSlideExit.Click

        Select Case True
            Case tbcOperation.SelectedTab Is tbpBaseCartoon
                ImageInsertToSlide(pbxBaseCartoon, ckbxBaseCartoonTransparent.Checked)
            Case tbcOperation.SelectedTab Is tbpAnimize
                If m_imgCartoon Is Nothing OrElse pbxSource.Image Is Nothing Then
                    MsgBox("画像が完成していません。", MsgBoxStyle.Exclamation, "アニメ調")
                    Exit Sub
                End If

                ImageInsertToSlide(pbxSource, ckbxAnimizeTransparent.Checked)

            Case tbcOperation.SelectedTab Is tbpAdjustment
                If pbxAdjustment.Image Is Nothing OrElse pbxSource.Image Is Nothing Then
                    MsgBox("画像がコピーされていません。", MsgBoxStyle.Exclamation, "アニメ調")
                    Exit Sub
                End If

                ImageInsertToSlide(pbxAdjustment, ckbxAdjustmentTransparent.Checked)

        End Select

        Me.Close()
    End Sub

#End Region

    Private Sub ImageInsertToSlide(ByVal pbx As PictureBox, ByVal bTransparent As Boolean)
        Dim gSrc As Graphics
        Dim bmpTransparentViewing As Bitmap
        Dim bmpWork As Bitmap
        Dim shpPaste As Microsoft.Office.Interop.PowerPoint.Shape

        ' The canvas takes the picture box's size, not the image's, and is filled white first, so
        ' transparent pixels and any area the image does not reach come out white; the image is
        ' not stretched to the box.
        bmpWork = New Bitmap(pbx.Width, pbx.Height)

        gSrc = Graphics.FromImage(bmpWork)
        gSrc.FillRectangle(Brushes.White, New Rectangle(0, 0, pbx.Width, pbx.Height))
        gSrc.DrawImage(pbx.Image, 0, 0)
        gSrc.Dispose()

        ' Each bitmap is disposed once the next step has consumed it, and the shape returned by
        ' InsertToSlide is then selected on the slide.
        bmpTransparentViewing = WhiteTranslucentToComplete(bmpWork)
        bmpWork.Dispose()

        shpPaste = cShapeUtil.InsertToSlide(bmpTransparentViewing, bTransparent, Color.White, m_sTempFile)
        bmpTransparentViewing.Dispose()

        shpPaste.Select(Microsoft.Office.Core.MsoTriState.msoTrue)
    End Sub

End Class
