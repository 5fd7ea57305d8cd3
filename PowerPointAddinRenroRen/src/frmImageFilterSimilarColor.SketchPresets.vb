Option Explicit On


Imports System


Imports PowerPointAddinRenroRen.CommonModule

Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the chosen style's preset into the finishing adjustments and shows that style's
    ''' explanation. Every branch writes the same block of finishing trackbars, so switching style
    ''' always discards the user's current finishing values. Controls a branch does not touch keep
    ''' whatever the previously chosen style left in them. For example, the sketch, oil, crayon,
    ''' colour-pencil, doodle and line-art branches never set the shadow spinners or the mount-image
    ''' radio buttons.
    ''' </summary>
    Private Sub cbxSketchKind_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cbxSketchKind.SelectedIndexChanged
        ' The zero assigned here is never read. SelectedIndex overwrites it before the Select
        ' Case, so a missing selection does not fall back to the index-0 standard sketch preset.
        Dim index As Integer = 0

        ' This is set before the branch test, so it is True after any selection change, including
        ' one whose index matches no Case.
        m_bApplyEffectFirst = True

        ' SelectedIndex is -1 when the list has no selection. No Case matches then, so the notice
        ' text and every control keep their previous values.
        index = cbxSketchKind.SelectedIndex
        ' Each Case label is an ENUM_SKETCH_KIND value compared with the list position. The combo
        ' box items must therefore stay in the enum's numeric order. Inserting or reordering an
        ' item moves every later style onto the wrong preset.
        Select Case index

            '--------------------------------------------------------
            'ScetchKindGeneless
            'index = 0
            '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindGeneless
                ' Only the sketch notices mention the source gamma. This one recommends 2.0, while
                ' the very-high, high and medium sketch notices state it is fixed at 2.0.
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & _
                        vbCrLf & "パラメーターは全て標準値です。" & _
                        vbCrLf & "元画像のガンマー補正値を変えると画調が変わります。" & _
                        vbCrLf & "推奨値は2.0です。" & _
                        vbCrLf & "作成した画像を濃くするためには" & _
                        "仕上のガンマー補正値を小さくします。"

                ' This is True only in the five sketch branches. Every other style turns the
                ' contour pass off while still writing the contour trackbars below.
                m_bUseContour = True
                ' Each trackbar is written before its text box, so the box shows the value the bar
                ' actually holds. Assigning TrackBar.Value raises ValueChanged and throws
                ' ArgumentOutOfRangeException outside Minimum..Maximum. Every preset in this
                ' method must lie inside the range set on its control, including 255 for reduce
                ' colour, 254 for the threshold and 20 for gamma.
                trbBrightnessAfter.Value = 0
                ' The box is filled from the bar's Value rather than from the literal, so changing
                ' a preset number touches only the trackbar line. CStr on an Integer gives plain
                ' digits, so 0, 220 and 255 appear as "0", "220" and "255" with no separators.
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                ' Contrast is 0 in all twenty-two branches, like brightness and the contour-after
                ' bar, so none of the three varies with style or level.
                trbContrastAfter.Value = 0
                ' The bar is assigned before its box. If the assignment is rejected, the exception
                ' stops the branch before the text changes, so the box never shows a number the
                ' bar does not hold. Controls already written earlier in the branch keep their new
                ' values.
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' The gamma trackbar holds tenths, so 10 shows as "1", 6 as "0.6" and 20 as "2".
                ' The division yields a Double, and CStr formats it with the current culture, so
                ' the decimal separator can be a comma on some systems.
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                ' The contour-after bar starts at 0 in every branch, even in the five sketch
                ' branches that switch the contour pass on.
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                ' The value 220 is the threshold for every style except colour pencil, which uses
                ' 254.
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                ' Transparency 40 is shared by every style except colour pencil, doodle and line
                ' art.
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' The value 255 is used for the very-high and high levels and for every ungraded
                ' style; medium and low use 48.
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' Assigning Checked = True to a radio button whose AutoCheck is on clears the
                ' other buttons in the same parent container. The other contour-source choice is
                ' therefore deselected without an explicit False.
                rbtnContourSourceSrc.Checked = True

                ' VB Select Case never falls through, so this exit only matters for code placed
                ' after End Select.
                Exit Sub

                '--------------------------------------------------------
                'ScetchKindFinaVeryHigh
                'index = 1
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindFinaVeryHigh
                ' Choosing this entry gives contour on, gamma bar 6 shown as "0.6", threshold 220,
                ' transparency 40, reduce colour 255 and contour source Src. Compared with the
                ' standard sketch at the first Case, only the notice and the gamma value differ.
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & _
                        vbCrLf & "絵画度は最強です。" & _
                        vbCrLf & "元画像のガンマー補正値を2.0(固定)で作成します。" & _
                        vbCrLf & "作成した画像を濃くするためには" & _
                        "仕上のガンマー補正値を小さくします。"

                ' Every branch assigns this flag, either True or False. It therefore always
                ' reflects the style picked last, unlike the shadow spinners and mount-image
                ' buttons, which only some branches write.
                m_bUseContour = True
                ' Resetting brightness to 0 here means any brightness the user had dialled in
                ' before switching to this level is dropped.
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' The graded levels drop finishing gamma to 6 (shown as 0.6). Only the standard
                ' sketch and the manga, drama-comic and caricature very-high levels keep 10, and
                ' the sketch very-high level uses 6.
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                ' The threshold and the transparency below are identical across all four sketch
                ' levels, so the strength of a sketch level is carried only by gamma, reduce
                ' colour and the contour source.
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' The very-high level keeps reduce colour at the full 255. The step down to 48
                ' first appears at the medium level.
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' The very-high level takes the Src contour source, which begins the Src, Alt,
                ' Src, Alt pattern that every graded style follows from very high to low.
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindFinaHigh
                'index = 2
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindFinaHigh
                ' The last two fragments are joined without vbCrLf, so that sentence stays on one
                ' line of the notice box. The same join ends every sketch notice.
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & _
                        vbCrLf & "絵画度は強です。" & _
                        vbCrLf & "元画像のガンマー補正値を2.0(固定)で作成します。" & _
                        vbCrLf & "作成した画像を濃くするためには" & _
                        "仕上のガンマー補正値を小さくします。"

                ' Against the very-high level, the high level changes only the notice wording and
                ' the contour-source button. Gamma stays at 6 and reduce colour at 255.
                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Gamma 6 gives the text 6 / 10 = 0.6, the value shared by every high, medium and
                ' low level of every graded style.
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' Reduce colour is still 255 at this level, so the very-high and high sketch
                ' presets write identical trackbar values.
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' The contour source alternates by level. Very high and medium use
                ' rbtnContourSourceSrc; high and low use rbtnContourSourceAlt.
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindFinaNomal
                'index = 3
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindFinaNomal
                ' Choosing the medium level yields gamma "0.6", reduce colour 48 and contour
                ' source Src. Against the high level, reduce colour and the contour source are the
                ' two settings that change.
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & _
                        vbCrLf & "絵画度は中です。" & _
                        vbCrLf & "元画像のガンマー補正値を2.0(固定)で作成します。" & _
                        vbCrLf & "作成した画像を濃くするためには" & _
                        "仕上のガンマー補正値を小さくします。"

                ' The contour pass stays on for all four graded sketch levels, matching the
                ' standard sketch.
                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' Medium and low levels cut the reduce-colour value from 255 to 48. Within one
                ' style, gamma, reduce colour and the radio-button choices are the only values
                ' that change between levels.
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' Medium returns to Src, so the contour source alternates even though reduce
                ' colour drops at this level.
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindFinaLow
                'index = 4
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindFinaLow
                ' The low-level notice has three lines, one fewer than the very-high, high and
                ' medium sketch notices, because it omits the source-gamma sentence.
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & _
                        vbCrLf & "絵画度は弱です。" & _
                        vbCrLf & "作成した画像を濃くするためには" & _
                        "仕上のガンマー補正値を小さくします。"

                ' Choosing the low level yields gamma "0.6", reduce colour 48 and contour source
                ' Alt. It differs from medium only in the contour-source button and the notice.
                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' Reduce colour 48 here matches the medium level. Within the sketch style, the low
                ' level is the only one that pairs 48 with the Alt source.
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindMangaVeryHigh
                'index = 5
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindMangaVeryHigh
                ' The manga notices carry no gamma hint. They compare the result with the sketch
                ' style instead.
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & _
                        vbCrLf & "絵画度は最強です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                ' The manga, drama-comic and caricature branches also set the shadow spinners and
                ' the mount-image choice, which the sketch branches leave alone.
                m_bUseContour = False
                ' Choosing the manga very-high level yields gamma "1", threshold 220, transparency
                ' 40, reduce colour 255, shadow area 60, shadow brightness 128, mount Alt and
                ' source Src. The trackbar values equal the standard sketch's, with the contour
                ' flag off.
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' NumericUpDown.Value also throws ArgumentOutOfRangeException outside the
                ' control's Minimum..Maximum. The values 60 and 128 are the same for all twelve
                ' manga, drama-comic and caricature levels.
                nudAnimaShadowArea.Value = 60
                ' NumericUpDown.Value is a Decimal, so the Integer literal widens implicitly and
                ' 128 is stored exactly.
                nudAnimaShadowBrightness.Value = 128
                ' Manga and caricature mount the alternate image, while the Cartoon branches mount
                ' the source image. Apart from that, the three styles set the same values level
                ' for level.
                rbtnMountImageAlt.Checked = True
                ' The mount-image buttons and the contour-source buttons need separate parent
                ' containers. If all four shared one parent, auto-check would let this assignment
                ' clear the mount-image choice made on the previous line.
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindMangaHigh
                'index = 6
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindMangaHigh
                ' From very high to high, the manga style lowers gamma from 10 to 6 and switches
                ' the contour source to Alt. Reduce colour stays 255.
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & _
                        vbCrLf & "絵画度は強です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' The text box reads "0.6" after this line. The division by 10 is the only
                ' conversion between bar and box in this method.
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' The shadow spinners are written again at each manga level, even though their
                ' values never change. Selecting any manga level therefore restores 60 and 128
                ' after the user has edited them.
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindMangaMedium
                'index = 7
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindMangaMedium
                ' Choosing the manga medium level yields gamma "0.6", reduce colour 48, mount Alt
                ' and source Src.
                txbSketchKindNotice.Text = "マンガ調の画像を作成します。" & _
                        vbCrLf & "絵画度は中です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' Medium is where manga drops reduce colour to 48, the same step the sketch levels
                ' take.
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' TrackBar and NumericUpDown raise ValueChanged only when the new value differs
                ' from the current one. Re-selecting a style whose numbers are already in place
                ' fires no change events for those controls.
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindMangaLow
                'index = 8
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindMangaLow
                ' Choosing the manga low level yields gamma "0.6", reduce colour 48, mount Alt and
                ' source Alt. This is the only manga level with both radio pairs on Alt.
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & _
                        vbCrLf & "絵画度は弱です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                ' Alt for the low level completes the Src, Alt, Src, Alt contour-source sequence
                ' across the four manga levels.
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCartoonVeryHigh
                'index = 9
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCartoonVeryHigh
                ' The drama-comic notices compare the result with the manga style, whereas the
                ' manga and caricature notices compare it with the sketch style.
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & _
                        vbCrLf & "絵画度は最強です。" & _
                        vbCrLf & "マンガ調に比べて色が薄く、影が濃くなります。"

                ' Choosing the drama-comic very-high level yields gamma "1", reduce colour 255,
                ' shadow 60 and 128, mount Src and source Src.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' The shadow area and brightness here match every manga and caricature level, so
                ' they give the drama-comic style no separate tuning.
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                ' The only difference from the manga level of the same strength is the mount-image
                ' choice.
                rbtnMountImageSrc.Checked = True
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCartoonHigh
                'index = 10
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCartoonHigh
                ' Choosing the drama-comic high level yields gamma "0.6", reduce colour 255, mount
                ' Src and source Alt.
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & _
                        vbCrLf & "絵画度は強です。" & _
                        vbCrLf & "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                ' Mount Src is written at all four drama-comic levels. Moving from any drama-comic
                ' level to a manga or caricature level flips this pair to Alt.
                rbtnMountImageSrc.Checked = True
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCartoonMedium
                'index = 11
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCartoonMedium
                ' Choosing the drama-comic medium level yields gamma "0.6", reduce colour 48,
                ' mount Src and source Src.
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & _
                        vbCrLf & "絵画度は中です。" & _
                        vbCrLf & "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageSrc.Checked = True
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCartoonLow
                'index = 12
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCartoonLow
                ' Choosing the drama-comic low level yields gamma "0.6", reduce colour 48, mount
                ' Src and source Alt.
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & _
                        vbCrLf & "絵画度は弱です。" & _
                        vbCrLf & "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageSrc.Checked = True
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCaricatureVeryHigh
                'index = 13
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCaricatureVeryHigh
                ' The caricature notices repeat the manga comparison line, so only their first
                ' line names a different style.
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & _
                        vbCrLf & "絵画度は最強です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                ' The values match the manga level of the same strength exactly; only the notice
                ' text differs.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Gamma 10 makes caricature very high one of the three graded very-high levels
                ' that keep the neutral "1". Every other graded level uses 6.
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCaricatureHigh
                'index = 14
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCaricatureHigh
                ' Choosing the caricature high level yields gamma "0.6", reduce colour 255, mount
                ' Alt and source Alt, the same as the manga high level.
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & _
                        vbCrLf & "絵画度は強です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCaricatureMedium
                'index = 15
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCaricatureMedium
                ' Choosing the caricature medium level yields gamma "0.6", reduce colour 48, mount
                ' Alt and source Src.
                txbSketchKindNotice.Text = "似顔絵調の画像を作成します。" & _
                        vbCrLf & "絵画度は中です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCaricatureLow
                'index = 16
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCaricatureLow
                ' Caricature low is the last graded entry. The five ungraded styles after it write
                ' neither the shadow spinners nor the mount-image buttons.
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & _
                        vbCrLf & "絵画度は弱です。" & _
                        vbCrLf & "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                nudAnimaShadowArea.Value = 60
                nudAnimaShadowBrightness.Value = 128
                rbtnMountImageAlt.Checked = True
                rbtnContourSourceAlt.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindOil
                'index = 17
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindOil

                ' The notice says no adjustment is possible after creation, but the finishing
                ' trackbars are reset here all the same.
                txbSketchKindNotice.Text = "油絵調の画像を作成します。" & _
                        vbCrLf & "作成後の調整はできません。"

                ' Choosing oil yields contour off, gamma "1", threshold 220, transparency 40,
                ' reduce colour 255 and source Src. These are the standard sketch's trackbar
                ' values with the contour flag turned off.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                ' Only the contour-source pair is set here. After a drama-comic low level, for
                ' example, choosing oil leaves mount Src and shadow 60 and 128 in place while the
                ' source becomes Src.
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindCrayon
                'index = 18
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindCrayon

                ' The crayon notice shares its second line with oil, colour pencil, doodle and
                ' line art.
                txbSketchKindNotice.Text = "クレヨン調の画像を作成します。" & _
                        vbCrLf & "作成後の調整はできません。"

                ' Apart from the notice, crayon differs from oil only in finishing gamma.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Crayon is the only style with finishing gamma 20 (shown as 2).
                trbGammerAfter.Value = 20
                ' 20 / 10 gives 2.0, and CStr shows it as "2". This is the largest gamma any
                ' branch writes.
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindColorPencil
                'index = 19
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindColorPencil

                ' Choosing colour pencil yields gamma "1", threshold 254, transparency 0, reduce
                ' colour 255 and source Src, with contour off.
                txbSketchKindNotice.Text = "色鉛筆風調の画像を作成します。" & _
                        vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                ' The value 254 is colour pencil's threshold, against 220 for every other style.
                trbContourBinaryThresholdAfter.Value = 254
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                ' Contour transparency is 0 for colour pencil, doodle and line art, and 40 for
                ' every other style.
                trbContourTransparencyAfter.Value = 0
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindDoodle
                'index = 20
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindDoodle

                ' Choosing doodle yields gamma "1", threshold 220, transparency 0, reduce colour
                ' 255 and source Src. It differs from colour pencil only in the threshold and the
                ' notice.
                txbSketchKindNotice.Text = "塗り絵原画を作成します。" & _
                        vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                ' Transparency 0 here and in line art is the only value that separates these two
                ' branches from oil's trackbar preset.
                trbContourTransparencyAfter.Value = 0
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                rbtnContourSourceSrc.Checked = True

                Exit Sub

                '--------------------------------------------------------
                'ScetchKindLineArt
                'index = 21
                '--------------------------------------------------------
            Case ENUM_SKETCH_KIND.ScetchKindLineArt
                ' The notice text and the values match the doodle branch exactly, so in this
                ' dialog the two entries differ only in their enum value.
                txbSketchKindNotice.Text = "塗り絵原画を作成します。" & _
                        vbCrLf & "作成後の調整はできません。"

                ' As in every ungraded branch, the contour flag is False. Of all the ungraded
                ' styles, only the standard sketch at the top turns the contour pass on.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10)
                trbContourAfter.Value = 0
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 0
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)
                rbtnContourSourceSrc.Checked = True

                ' An index equal to none of the listed enum values runs past End Select without
                ' touching any control. Only the apply-effect flag set before the Select changes
                ' in that case.
                Exit Sub

        End Select

    End Sub

End Class
