
' Builds the preview for the sketch and anime effects: a click on pbxSketch copies the working
' source into p_bmpAlt, runs the effect picked by m_nExecProc on it, and shows the result over a
' check pattern in pbxBinary. The effects read both bmpOrigin and bmpAppliedEffect of p_bmpSrc.
' When the grayscale option is on, p_bmpSrc is swapped for a grayscale object for the length of
' the click and put back from p_bmpSrcBackup at the end. The two shadow builders make several
' temporary cEvnobexBitmap layers, run contour and brightness steps driven by the form's sliders
' on them, composite the layers onto white and hand the result to p_bmpAlt. DisposeEvnobexBmps
' frees both bitmaps of each temporary layer once it has been drawn or copied.
Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Read by the Select Case in pbxSketch_Click: 0-7 and 13-20 run the shadow builders, 8-12 the
    ''' contour variants, 21-25 single filters, and 1000 resets the sliders. Any other value leaves
    ''' the unprocessed copy of the source in the preview.
    ''' </summary>
    Private m_nExecProc As Integer                  '選択されたエフェクトの種類を表すフラグ
    
#Region "近似色フィルター　本体"

    ''' <summary>
    ''' pbxSketch_Click may point this at a grayscale substitute for the length of one click, so
    ''' code running inside that click sees the grayscale images.
    ''' </summary>
    Private p_bmpSrc As evnobex.cEvnobexBitmap '元画像付の作業用Bmpオブジェクト
    ''' <summary>
    ''' Written and read back only inside pbxSketch_Click, where it keeps the colour object while
    ''' p_bmpSrc points at the grayscale one.
    ''' </summary>
    Private p_bmpSrcBackup As evnobex.cEvnobexBitmap '元画像付の作業用Bmpオブジェクトのバックアップ

    ''' <summary>
    ''' Rebuilt from a fresh copy of the source on every click, so effects never stack from one
    ''' click to the next; its bmpAppliedEffect is the image that gets displayed.
    ''' </summary>
    Private p_bmpAlt As evnobex.cEvnobexBitmap '処理後表示用のBMPオブジェクト


#End Region

#Region "pbxSketch_Clickのイベント"

    ''' <summary>
    ''' Set to True only by cases 8-12. m_bApplyEffectFirst is True only while the effect Select
    ''' runs, and m_bNoLayer is set to True on every click.
    ''' </summary>
    Private m_bUseContour As Boolean
    Private m_bApplyEffectFirst As Boolean

    ''' <summary>
    ''' These two hold references to bitmaps owned by p_bmpAlt or p_bmpSrc, not copies. In grayscale
    ''' mode the p_bmpSrc reference points into the grayscale object, not into the colour one
    ''' restored at the end of the click.
    ''' </summary>
    Private m_bmpBaseImage As Bitmap
    Private m_bmpContourImage As Bitmap
    Private m_bNoLayer As Boolean

    ''' <summary>
    ''' Runs the chosen effect from scratch and refreshes the preview; the wait cursor is set here
    ''' and restored at the end.
    ''' </summary>
    Private Sub pbxSketch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxSketch.Click

        ' Without a loaded picture there is nothing to process, so the handler stops before
        ' touching any bitmap.
        If Me.pbxSource.Image Is Nothing Then
            MsgBox("画像が読み込まれていません。", MsgBoxStyle.Exclamation, "近似色フィルター")
            Exit Sub
        End If
        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.WaitCursor

        Dim bmpAlt As Bitmap
        Dim bmpWork As Bitmap

        Dim cEvnobexTmp As evnobex.cEvnobexBitmap

        ' Both the origin and the applied-effect image are converted so that every effect below,
        ' whichever of the two it reads, works in grayscale.
        If Me.rbtnDistinctiveColorGrayscale.Checked Then
            bmpAlt = evnobex.evnobexBitmap.CreateGrayscaleImage(p_bmpSrc.bmpOrigin)
            bmpWork = evnobex.evnobexBitmap.CreateGrayscaleImage(p_bmpSrc.bmpAppliedEffect)
            p_bmpSrcBackup = p_bmpSrc
            p_bmpSrc = New evnobex.cEvnobexBitmap(bmpAlt)
            p_bmpSrc.ReplaceBmpAppliedEffect(bmpWork)
        End If


        ' A New Bitmap copy is handed over, so effects that change p_bmpAlt never alter the
        ' source's applied-effect image.
        p_bmpAlt.ResetBmps(New Bitmap(p_bmpSrc.bmpAppliedEffect))

        m_bApplyEffectFirst = True
        m_bNoLayer = True

        Select Case m_nExecProc

            ' Cases 0 through 7 run identical code, so the output depends only on the sliders and
            ' radio buttons, not on which of these numbers is set.
            Case 0      'アニメ 1
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 1      'アニメ 2
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 2      'アニメ 3
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 3      'アニメ 4
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 4      'アニメ 5
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 5      'アニメ 6
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 6      'アニメ 7
                m_bUseContour = False
                ApplyAnimaShadow()
            Case 7      'アニメ 8
                m_bUseContour = False
                ApplyAnimaShadow()
            ' The gamma step runs on a throwaway copy; its result is copied again before
            ' DisposeEvnobexBmps frees the temporary, so the bitmap given to p_bmpAlt outlives it.
            Case 8      'アニメ 9
                m_bUseContour = True
                cEvnobexTmp = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
                cEvnobexTmp.ApplyGammer(20)
                p_bmpAlt.ResetBmps(New Bitmap(cEvnobexTmp.bmpAppliedEffect))
                DisposeEvnobexBmps(cEvnobexTmp)

                ' A Select on a Boolean: True means the contour comes from the source origin;
                ' False checks the Alt button, and if neither button is checked no contour is
                ' drawn, although m_bUseContour is still True.
                Select Case Me.rbtnContourSourceSrc.Checked
                    Case True

                        m_bmpBaseImage = p_bmpAlt.bmpOrigin
                        m_bmpContourImage = p_bmpSrc.bmpOrigin

                        p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpSrc.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)

                    Case False
                        If Me.rbtnContourSourceAlt.Checked Then
                            m_bmpBaseImage = p_bmpAlt.bmpOrigin
                            m_bmpContourImage = p_bmpAlt.bmpOrigin
                            p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpAlt.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                        End If
                End Select


                ' The user's brightness, contrast and gamma sliders are applied last, on top of
                ' the contour.
                p_bmpAlt.ApplyBasicEffectAfter(Me.trbBrightnessAfter.Value, Me.trbContrastAfter.Value, Me.trbGammerAfter.Value)
            ' Cases 9 to 11 repeat case 8 step for step.
            Case 9      'アニメ 10
                m_bUseContour = True
                cEvnobexTmp = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
                cEvnobexTmp.ApplyGammer(20)
                p_bmpAlt.ResetBmps(New Bitmap(cEvnobexTmp.bmpAppliedEffect))
                DisposeEvnobexBmps(cEvnobexTmp)

                Select Case Me.rbtnContourSourceSrc.Checked
                    Case True

                        m_bmpBaseImage = p_bmpAlt.bmpOrigin
                        m_bmpContourImage = p_bmpSrc.bmpOrigin

                        p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpSrc.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                    Case False
                        If Me.rbtnContourSourceAlt.Checked Then

                            m_bmpBaseImage = p_bmpAlt.bmpOrigin
                            m_bmpContourImage = p_bmpAlt.bmpOrigin

                            p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpAlt.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)

                        End If
                End Select

                p_bmpAlt.ApplyBasicEffectAfter(Me.trbBrightnessAfter.Value, Me.trbContrastAfter.Value, Me.trbGammerAfter.Value)

            Case 10     'アニメ 11
                m_bUseContour = True
                cEvnobexTmp = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
                cEvnobexTmp.ApplyGammer(20)
                p_bmpAlt.ResetBmps(New Bitmap(cEvnobexTmp.bmpAppliedEffect))
                DisposeEvnobexBmps(cEvnobexTmp)

                Select Case Me.rbtnContourSourceSrc.Checked
                    Case True

                        m_bmpBaseImage = p_bmpAlt.bmpOrigin
                        m_bmpContourImage = p_bmpSrc.bmpOrigin

                        p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpSrc.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                    Case False
                        If Me.rbtnContourSourceAlt.Checked Then

                            m_bmpBaseImage = p_bmpAlt.bmpOrigin
                            m_bmpContourImage = p_bmpAlt.bmpOrigin

                            p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpAlt.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)

                        End If
                End Select

                p_bmpAlt.ApplyBasicEffectAfter(Me.trbBrightnessAfter.Value, Me.trbContrastAfter.Value, Me.trbGammerAfter.Value)
            Case 11     'アニメ 12
                m_bUseContour = True
                cEvnobexTmp = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
                cEvnobexTmp.ApplyGammer(20)
                p_bmpAlt.ResetBmps(New Bitmap(cEvnobexTmp.bmpAppliedEffect))
                DisposeEvnobexBmps(cEvnobexTmp)

                Select Case Me.rbtnContourSourceSrc.Checked
                    Case True

                        m_bmpBaseImage = p_bmpAlt.bmpOrigin
                        m_bmpContourImage = p_bmpSrc.bmpOrigin

                        p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpSrc.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                    Case False
                        If Me.rbtnContourSourceAlt.Checked Then

                            ' In this branch the two fields are assigned after ApplyConture, so
                            ' they take p_bmpAlt.bmpOrigin as it stands after that call.
                            p_bmpAlt.ApplyConture(p_bmpAlt.bmpOrigin, p_bmpAlt.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)

                            m_bmpBaseImage = p_bmpAlt.bmpOrigin
                            m_bmpContourImage = p_bmpAlt.bmpOrigin

                        End If
                End Select

                p_bmpAlt.ApplyBasicEffectAfter(Me.trbBrightnessAfter.Value, Me.trbContrastAfter.Value, Me.trbGammerAfter.Value)
            ' Unlike 8-11, there is no gamma pre-step and no final brightness, contrast or gamma
            ' pass, and the base image is the source origin, not p_bmpAlt's.
            Case 12     'アニメ 13
                m_bUseContour = True

                Select Case Me.rbtnContourSourceSrc.Checked
                    Case True

                        m_bmpBaseImage = p_bmpSrc.bmpOrigin
                        m_bmpContourImage = p_bmpSrc.bmpOrigin

                        p_bmpAlt.ApplyConture(p_bmpSrc.bmpOrigin, p_bmpSrc.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                    Case False
                        If Me.rbtnContourSourceAlt.Checked Then

                            m_bmpBaseImage = p_bmpSrc.bmpOrigin
                            m_bmpContourImage = p_bmpAlt.bmpOrigin

                            p_bmpAlt.ApplyConture(p_bmpSrc.bmpOrigin, p_bmpAlt.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                        End If
                End Select

            ' Cases 13 through 20 run identical code, building the two-shadow variant.
            Case 13      'アニメ影付 1

                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 14      'アニメ影付 2
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 15      'アニメ影付 3
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 16      'アニメ影付 4
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 17      'アニメ影付 5
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 18      'アニメ影付 6
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 19      'アニメ影付 7
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 20      'アニメ影付 8
                m_bUseContour = False
                ApplyAnimaShadow2()
            Case 21     'ポスタリゼーション
                m_bUseContour = False


                ' A 5-pixel median first flattens small colour variation into patches, and the
                ' sharpen then crisps the patch edges.
                bmpWork = evnobex.evnobexBitmap.MedianFilter(p_bmpSrc.bmpAppliedEffect, 5)
                bmpAlt = evnobex.evnobexBitmap.ConvolutionFilter(bmpWork, evnobex.evnobexBitmap.Matrix.Sharpen3x3, 1, 0)
                bmpWork.Dispose()
                p_bmpAlt.ResetBmps(bmpAlt)
            Case 22 'センシティブ

                m_bUseContour = False

                ' The same two filters in reverse order: sharpening first lets the median keep
                ' more fine detail, and gamma 20 is then applied to the result.
                bmpWork = evnobex.evnobexBitmap.ConvolutionFilter(p_bmpSrc.bmpAppliedEffect, evnobex.evnobexBitmap.Matrix.Sharpen3x3, 1, 0)
                bmpAlt = evnobex.evnobexBitmap.MedianFilter(bmpWork, 5)
                bmpWork.Dispose()

                p_bmpAlt.ResetBmps(bmpAlt)
                p_bmpAlt.ApplyGammer(20)

            Case 23 'カラー輪郭
                m_bUseContour = False

                ' The contour is taken from the source origin using the binary-threshold slider;
                ' only p_bmpAlt's applied-effect bitmap is replaced, not both.
                bmpAlt = CreateColorContour(p_bmpSrc.bmpOrigin, Me.trbContourBinaryThresholdAfter.Value, 0)
                p_bmpAlt.ReplaceBmpAppliedEffect(bmpAlt)
            Case 24     'ラプラシアン
                m_bUseContour = False
                ' Reads p_bmpAlt.bmpOrigin, which comes from the copy made at the start of the
                ' click.
                bmpAlt = evnobex.evnobexBitmap.ApplyLaplacianFilter(p_bmpAlt.bmpOrigin, -8)
                p_bmpAlt.ReplaceBmpAppliedEffect(bmpAlt)
            Case 25     'ラプラシアン2
                bmpWork = evnobex.evnobexBitmap.ApplyLaplacianFilter(p_bmpAlt.bmpOrigin, -8)
                ' The Laplacian result is turned into a white and black image with a cut at 220,
                ' the same figure the reset case gives the threshold slider.
                bmpAlt = evnobex.evnobexBitmap.Create2ColorImageGrayscale(bmpWork, 220, Color.White, Color.Black)
                p_bmpAlt.ReplaceBmpAppliedEffect(bmpAlt)
                bmpWork.Dispose()
            ' Sliders go back to their defaults and each text box mirrors its slider. Gamma is
            ' stored times ten, so the value 10 is shown as 1.0.
            Case 1000    'リセット
                m_bUseContour = False

                Me.trbBrightnessAfter.Value = 0
                Me.txbBrightnessAfter.Text = Me.trbBrightnessAfter.Value
                Me.trbContrastAfter.Value = 0
                Me.txbContrastAfer.Text = Me.trbContrastAfter.Value
                Me.trbGammerAfter.Value = 10
                Me.txbGammerAfter.Text = Me.trbGammerAfter.Value / 10

                '輪郭抽出を0に
                Me.trbContourAfter.Value = 0
                Me.txbContourAfter.Text = Me.trbContourAfter.Value
                Me.trbContourBinaryThresholdAfter.Value = 220
                Me.txbContourBinaryThresholdAfter.Text = Me.trbContourBinaryThresholdAfter.Value
                Me.trbContourTransparencyAfter.Value = 40
                Me.txbContourTransparencyAfter.Text = Me.trbContourTransparencyAfter.Value

                ' The reset preview is the source lightly blurred with a 3x3 Gaussian, not the
                ' untouched copy.
                bmpAlt = evnobex.evnobexBitmap.ConvolutionFilter(p_bmpSrc.bmpAppliedEffect, evnobex.evnobexBitmap.Matrix.Gaussian3x3, 1, 0)


                p_bmpAlt.ResetBmps(bmpAlt)

        End Select
        m_bApplyEffectFirst = False


        ' A new bitmap of the result's size is filled with the check pattern and the result is
        ' drawn over it, so transparent pixels show as checks.
        bmpAlt = New Bitmap(p_bmpAlt.bmpAppliedEffect.Width, p_bmpAlt.bmpAppliedEffect.Height)
        Dim g As Graphics

        Me.DrawCheckPattern(bmpAlt) 'パターンを描く

        g = Graphics.FromImage(bmpAlt)
        g.DrawImage(p_bmpAlt.bmpAppliedEffect, 0, 0)
        g.Dispose()

        ' The old preview bitmap is disposed before being replaced so its GDI resources are freed;
        ' the new one is then owned by the picture box.
        If Not (Me.pbxBinary.Image Is Nothing) Then Me.pbxBinary.Image.Dispose()
        Me.pbxBinary.Image = bmpAlt

        ' Puts the colour object back so later code sees the original source.
        If Me.rbtnDistinctiveColorGrayscale.Checked Then
            p_bmpSrc = p_bmpSrcBackup
        End If

        Windows.Forms.Cursor.Current = Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Builds a shaded drawing in two layers from p_bmpSrc: a contoured shape layer and a darkened
    ''' shadow layer whose white pixels are made transparent, drawn onto white. The result replaces
    ''' both bitmaps of p_bmpAlt.
    ''' </summary>
    Private Sub ApplyAnimaShadow()
        Dim bmpResult As Bitmap


        Dim cEvnobexShape As evnobex.cEvnobexBitmap
        Dim cEvnobexShapeBefore As evnobex.cEvnobexBitmap
        Dim bmpMountImage As Bitmap

        ' The first working layer starts from a copy of the source's applied-effect image with
        ' fixed values 50, 0 and 20.
        cEvnobexShapeBefore = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
        cEvnobexShapeBefore.ApplyBasicEffectBefore(50, 0, 20)
        cEvnobexShape = New evnobex.cEvnobexBitmap(cEvnobexShapeBefore.bmpAppliedEffect)


        ' The mount image is what the contour is drawn onto: either the source origin or this
        ' layer's own origin, chosen by radio button.
        If Me.rbtnMountImageSrc.Checked Then
            bmpMountImage = p_bmpSrc.bmpOrigin
        Else
            bmpMountImage = cEvnobexShape.bmpOrigin
        End If


        ' The same two-way choice as in the click handler; if neither contour radio button is
        ' checked, this layer gets no contour.
        Select Case Me.rbtnContourSourceSrc.Checked
            Case True
                cEvnobexShape.ApplyConture(bmpMountImage, cEvnobexShapeBefore.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
            Case False
                If Me.rbtnContourSourceAlt.Checked Then
                    cEvnobexShape.ApplyConture(bmpMountImage, cEvnobexShape.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                End If
        End Select

        ' Only the user's gamma slider is applied to the shape layer; its brightness and contrast
        ' slots are 0.
        cEvnobexShape.ApplyBasicEffectAfter(0, 0, Me.trbGammerAfter.Value)

        '二度目取得
        cEvnobexShapeBefore.ApplyBasicEffectBefore(0, 0, 20)
        Dim cEvnobexOffSet As evnobex.cEvnobexBitmap
        ' The second pass reruns the base step on cEvnobexShapeBefore with 0 in place of 50 and
        ' copies the result, so the shadow layer starts from a different tone than the shape
        ' layer.
        cEvnobexOffSet = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexShapeBefore.bmpAppliedEffect))

        If Me.rbtnMountImageSrc.Checked Then
            bmpMountImage = p_bmpSrc.bmpOrigin
        Else
            bmpMountImage = cEvnobexOffSet.bmpOrigin
        End If


        Select Case Me.rbtnContourSourceSrc.Checked
            Case True
                cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexShapeBefore.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
            Case False
                If Me.rbtnContourSourceAlt.Checked Then
                    cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexOffSet.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                End If
        End Select

        ' The shadow-area value goes into the first slot, the one the click handler fills from the
        ' brightness slider; 10 in the gamma slot is the same value the reset shows as 1.0.
        cEvnobexOffSet.ApplyBasicEffectAfter(Me.nudAnimaShadowArea.Value, 0, 10)

        Dim cEvnobexShadow As evnobex.cEvnobexBitmap
        cEvnobexShadow = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexOffSet.bmpAppliedEffect))
        ' Darkens the shadow copy by the brightness setting minus 255: a setting of 100 gives -155
        ' and a setting of 255 gives 0.
        cEvnobexShadow.ApplyBasicEffectAfter(Me.nudAnimaShadowBrightness.Value - 255, 0, 10)

        bmpResult = New Bitmap(p_bmpAlt.bmpOrigin.Width, p_bmpAlt.bmpOrigin.Height)
        ' White pixels of the shadow become transparent, so only its darker parts cover the shape
        ' layer.
        cEvnobexShadow.bmpAppliedEffect.MakeTransparent(Color.White)

        Dim g As Graphics

        g = Graphics.FromImage(bmpResult)

        ' A white fill first, so any transparent areas left in either layer come out white rather
        ' than clear.
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpResult.Width, bmpResult.Height))

        g.DrawImage(cEvnobexShape.bmpAppliedEffect, 0, 0)
        g.DrawImage(cEvnobexShadow.bmpAppliedEffect, 0, 0)

        g.Dispose()
        ' Every temporary layer is freed once drawn; only bmpResult survives and is handed to
        ' p_bmpAlt.
        DisposeEvnobexBmps(cEvnobexShapeBefore)
        DisposeEvnobexBmps(cEvnobexShape)
        DisposeEvnobexBmps(cEvnobexOffSet)
        DisposeEvnobexBmps(cEvnobexShadow)

        p_bmpAlt.ResetBmps(bmpResult)


    End Sub
    ''' <summary>
    ''' Like ApplyAnimaShadow, but with two shadow layers of different depth composited over the
    ''' shape layer, which gives a graded shadow.
    ''' </summary>
    Private Sub ApplyAnimaShadow2()
        Dim bmpResult As Bitmap


        Dim cEvnobexShape As evnobex.cEvnobexBitmap
        Dim cEvnobexShapeBefore As evnobex.cEvnobexBitmap
        Dim bmpMountImage As Bitmap

        cEvnobexShapeBefore = New evnobex.cEvnobexBitmap(New Bitmap(p_bmpSrc.bmpAppliedEffect))
        cEvnobexShapeBefore.ApplyBasicEffectBefore(50, 0, 20)
        cEvnobexShape = New evnobex.cEvnobexBitmap(cEvnobexShapeBefore.bmpAppliedEffect)


        If Me.rbtnMountImageSrc.Checked Then
            bmpMountImage = p_bmpSrc.bmpOrigin
        Else
            bmpMountImage = cEvnobexShape.bmpOrigin
        End If


        Select Case Me.rbtnContourSourceSrc.Checked
            Case True
                cEvnobexShape.ApplyConture(bmpMountImage, cEvnobexShapeBefore.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
            Case False
                If Me.rbtnContourSourceAlt.Checked Then
                    cEvnobexShape.ApplyConture(bmpMountImage, cEvnobexShape.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                End If
        End Select

        cEvnobexShape.ApplyBasicEffectAfter(0, 0, Me.trbGammerAfter.Value)

        '二度目取得
        cEvnobexShapeBefore.ApplyBasicEffectBefore(0, 0, 20)
        Dim cEvnobexOffSet As evnobex.cEvnobexBitmap
        cEvnobexOffSet = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexShapeBefore.bmpAppliedEffect))

        If Me.rbtnMountImageSrc.Checked Then
            bmpMountImage = p_bmpSrc.bmpOrigin
        Else
            bmpMountImage = cEvnobexOffSet.bmpOrigin
        End If


        Select Case Me.rbtnContourSourceSrc.Checked
            Case True
                cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexShapeBefore.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
            Case False
                If Me.rbtnContourSourceAlt.Checked Then
                    cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexOffSet.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                End If
        End Select

        cEvnobexOffSet.ApplyBasicEffectAfter(Me.nudAnimaShadowArea.Value, 0, 10)

        Dim cEvnobexShadow As evnobex.cEvnobexBitmap
        cEvnobexShadow = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexOffSet.bmpAppliedEffect))
        ' The first shadow is darkened by only half the offset: a setting of 55 gives (55 - 255) /
        ' 2 = -100, while the second shadow below uses the full -200.
        cEvnobexShadow.ApplyBasicEffectAfter((Me.nudAnimaShadowBrightness.Value - 255) / 2, 0, 10)

        ' The third pass uses 25 instead of 20 in the last slot, so the second shadow's outline
        ' differs from the first.
        cEvnobexShapeBefore.ApplyBasicEffectBefore(0, 0, 25)
        Dim cEvnobexShadow2 As evnobex.cEvnobexBitmap
        ' cEvnobexOffSet is reused here. The first shadow already holds its own New Bitmap copy, so
        ' replacing cEvnobexOffSet does not change cEvnobexShadow.
        DisposeEvnobexBmps(cEvnobexOffSet)
        cEvnobexOffSet = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexShapeBefore.bmpAppliedEffect))

        If Me.rbtnMountImageSrc.Checked Then
            bmpMountImage = p_bmpSrc.bmpOrigin
        Else
            bmpMountImage = cEvnobexOffSet.bmpOrigin
        End If


        Select Case Me.rbtnContourSourceSrc.Checked
            Case True
                cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexShapeBefore.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
            Case False
                If Me.rbtnContourSourceAlt.Checked Then
                    cEvnobexOffSet.ApplyConture(bmpMountImage, cEvnobexOffSet.bmpOrigin, Me.trbContourAfter.Value, Me.trbContourBinaryThresholdAfter.Value, Me.trbContourTransparencyAfter.Value, Me.trbContourReduceColorAfter.Value)
                End If
        End Select

        cEvnobexOffSet.ApplyBasicEffectAfter(Me.nudAnimaShadowArea.Value, 0, 10)

        cEvnobexShadow2 = New evnobex.cEvnobexBitmap(New Bitmap(cEvnobexOffSet.bmpAppliedEffect))
        ' The second shadow takes the full brightness offset, so it is the darker of the two.
        cEvnobexShadow2.ApplyBasicEffectAfter(Me.nudAnimaShadowBrightness.Value - 255, 0, 10)

        bmpResult = New Bitmap(p_bmpAlt.bmpOrigin.Width, p_bmpAlt.bmpOrigin.Height)
        cEvnobexShadow.bmpAppliedEffect.MakeTransparent(Color.White)
        cEvnobexShadow2.bmpAppliedEffect.MakeTransparent(Color.White)
        Dim g As Graphics

        g = Graphics.FromImage(bmpResult)

        g.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpResult.Width, bmpResult.Height))

        ' Drawing order sets stacking: shape at the bottom, then the lighter shadow, then the
        ' darker one, with the white parts of both shadows left transparent.
        g.DrawImage(cEvnobexShape.bmpAppliedEffect, 0, 0)
        g.DrawImage(cEvnobexShadow.bmpAppliedEffect, 0, 0)
        g.DrawImage(cEvnobexShadow2.bmpAppliedEffect, 0, 0)

        g.Dispose()
        DisposeEvnobexBmps(cEvnobexShapeBefore)
        DisposeEvnobexBmps(cEvnobexShape)
        DisposeEvnobexBmps(cEvnobexOffSet)
        DisposeEvnobexBmps(cEvnobexShadow)
        DisposeEvnobexBmps(cEvnobexShadow2)

        p_bmpAlt.ResetBmps(bmpResult)


    End Sub

    ''' <summary>
    ''' Frees both bitmaps held by the wrapper. The wrapper object itself stays reachable, so
    ''' callers must not read its bitmaps afterwards; any result they need must be copied first, as
    ''' the New Bitmap copies above are.
    ''' </summary>
    Private Sub DisposeEvnobexBmps(ByVal c As evnobex.cEvnobexBitmap)
        c.bmpOrigin.Dispose()
        c.bmpAppliedEffect.Dispose()
    End Sub

#End Region

End Class
