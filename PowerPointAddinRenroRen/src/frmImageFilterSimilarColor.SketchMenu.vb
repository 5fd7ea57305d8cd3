' Applies drawing-style presets from the sketch-kind menu to the filter form's controls and
' form-level state. One click handler receives every preset menu item and identifies the clicked
' item by reference. For that item it writes a preset number, a caption, a notice, a contour flag
' and a fixed set of finishing-slider, shadow-control and radio-button values. Each slider value
' is copied into its paired text box straight away, so the displayed numbers match the sliders.
' The handler only stages settings in fields and controls and touches no bitmap itself.
Imports System.Windows.Forms
Imports System.IO.Path

Imports System.Xml.XPath

Imports System.Drawing
Imports System.Drawing.Imaging


Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

#Region "新：作画メニュー クリックイベント"

    ''' <summary>
    ''' One handler serves all 26 preset items in this Handles list, not only the item in its name.
    ''' A new preset needs both an entry in the Handles list and a Case below. If the Handles entry
    ''' is left out, its clicks never reach this method. If the Case is left out, the click arrives,
    ''' matches nothing and changes nothing.
    ''' </summary>
    Private Sub tsmiSketchKindMangaFine_Click(sender As Object, e As EventArgs) Handles tsmiSketchKindSketchFine.Click, tsmiSketchKindSketchNormal.Click,
        tsmiSketchKindSketchRough.Click, tsmiSketchKindSketchVeryRough.Click, tsmiSketchKindSketchBasic.Click,
        tsmiSketchKindMangaFine.Click, tsmiSketchKindMangaNormal.Click, tsmiSketchKindMangaRough.Click,
        tsmiSketchKindMangaVeryRough.Click, tsmiSketchKindGekigaFine.Click, tsmiSketchKindGekigaNormal.Click,
        tsmiSketchKindGekigaRough.Click, tsmiSketchKindGekigaVeryRough.Click, tsmiSketchKindPortraitFine.Click,
        tsmiSketchKindPortraitNormal.Click, tsmiSketchKindPortraitRough.Click, tsmiSketchKindPortraitVeryRough.Click,
        tsmiSketchKindPortraitDarkFine.Click, tsmiSketchKindPortraitDarkNormal.Click, tsmiSketchKindPortraitDarkRough.Click,
        tsmiSketchKindPortraitDarkVeryRough.Click,
        tsmiSketchKindOilPaint.Click, tsmiSketchKindCrayon.Click, tsmiSketchKindColorPencil.Click,
        tsmiSketchKindColoringBookFine.Click, tsmiSketchKindColoringBook.Click
        ' Select Case True runs the first Case whose expression is True. Each Case uses Is, so it
        ' compares object references and matches only the exact menu item instance passed as
        ' sender. The Case order differs from the Handles order, but the preset numbers assigned
        ' below run 0 to 25 in Case order.
        Select Case True
            Case sender Is tsmiSketchKindMangaFine
                ' Preset numbers are assigned in consecutive groups: manga 0-3, gekiga 4-7, sketch
                ' 8-12, light portrait 13-16, dark portrait 17-20, oil 21, crayon 22, colour
                ' pencil 23 and colouring book 24-25. A new preset can take 26 without changing
                ' any existing number.
                m_nExecProc = 0
                ' The bracketed caption gives fineness and frame kind, and the frame kind matches
                ' the 色枠減色度 value set further down. Captions with 色枠 get 48, and captions with 黒枠
                ' get 255.
                lblSketchKind.Text = "マンガ調(綺麗・色枠)人"
                ' Notice lines are joined with vbCrLf, the line break a multiline Windows text box
                ' displays. The whole text is assigned at once, so any earlier preset's notice is
                ' replaced rather than appended to.
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & vbCrLf &
                "絵画度は弱です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                ' The contour flag is False for every preset except the five sketch presets
                ' (numbers 8 to 12), which set it to True.
                m_bUseContour = False
                ' Brightness, contrast and contour sharpness are set to 0 in every one of the 26
                ' cases. Picking any preset therefore discards hand-tuned values on those three
                ' sliders.
                trbBrightnessAfter.Value = 0
                ' Each TrackBar value is copied into its text box right after it is set, so the
                ' box shows the new number without relying on any slider event. A TrackBar throws
                ' ArgumentOutOfRangeException when Value lies outside Minimum..Maximum, so every
                ' slider's range must cover the preset values used here.
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                ' The contrast value goes to txbContrastAfer, spelled as it stands. Renaming that
                ' control means editing this line in all 26 cases.
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' The gamma slider stores tenths of the gamma value, so 6 here means 0.6. Across
                ' the presets only 6, 10 and 20 appear, meaning 0.6, 1.0 and 2.0.
                trbGammerAfter.Value = 6
                ' Dividing the Integer by 10.0 gives a Double. For example, 6 / 10.0 = 0.6 and
                ' CStr shows "0.6", while 10 gives 1.0, which CStr shows as "1". CStr formats with
                ' the current culture, so a comma can appear as the decimal separator.
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                ' Threshold 220 is used by every preset except colour pencil, which sets 254.
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                ' Transparency 40 is used by every preset except colour pencil and the two
                ' colouring-book presets, which set 0.
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' Colour reduction is 48 only for the fine and normal styles of the manga, gekiga,
                ' sketch, light portrait and dark portrait groups. Every rough, very rough, basic,
                ' painting and colouring-book preset sets 255.
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                ' The value lands in txbContourReduceColor, whose name lacks the After suffix of
                ' the trackbar. Both names must be kept in step across all 26 cases when either
                ' control is renamed.
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                ' The shadow area and shadow brightness controls are written only by the manga,
                ' gekiga, light portrait and dark portrait presets, and always as 60 and 128.
                ' NumericUpDown throws ArgumentOutOfRangeException for values outside
                ' Minimum..Maximum, so both controls must allow these numbers.
                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                ' Manga and light portrait presets pick the Alt mount image, while gekiga and dark
                ' portrait presets pick Src. Checking a RadioButton clears the other radio buttons
                ' in its container, so only the True assignment is written.
                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                ' A contour-source button is checked in every preset. Within each figure group it
                ' usually alternates by fineness: Alt for fine and somewhat rough, Src for normal
                ' and very rough. Very rough manga is the one exception and stays on Alt.
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Manga normal differs from manga fine only in preset number, caption, one notice line
            ' and the contour source (Src instead of Alt). Every slider, shadow value and mount
            ' choice is the same as in case 0.
            Case sender Is tsmiSketchKindMangaNormal
                m_nExecProc = 1
                lblSketchKind.Text = "マンガ調(普通・色枠)人"
                txbSketchKindNotice.Text = "マンガ調の画像を作成します。" & vbCrLf &
                "絵画度は中です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                ' If the two contour-source buttons share a container, checking Src here clears
                ' the Alt selection left by a previous preset.
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Rough manga keeps gamma 0.6, the 60/128 shadow values and the Alt mount image of the
            ' finer styles. It raises colour reduction from 48 to 255, matching its 黒枠 caption.
            Case sender Is tsmiSketchKindMangaRough
                m_nExecProc = 2
                lblSketchKind.Text = "マンガ調(やや粗い・黒枠)人"
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                ' 255 is the value shared by every 黒枠 preset and by the painting and
                ' colouring-book presets. The colour-reduction slider's Maximum must therefore be
                ' at least 255, or this line throws.
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Very rough manga repeats the rough-manga settings exactly, including gamma 0.6 and
            ' the Alt contour source. Even its notice text matches number 2, so only the preset
            ' number and the caption (粗い instead of やや粗い) set it apart.
            Case sender Is tsmiSketchKindMangaVeryRough
                m_nExecProc = 3
                lblSketchKind.Text = "マンガ調(粗い・黒枠)人"
                txbSketchKindNotice.Text = "マンガ調画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Gekiga presets 4 to 7 form the second group. Their notices compare against the manga
            ' style instead of the sketch style.
            Case sender Is tsmiSketchKindGekigaFine
                m_nExecProc = 4
                lblSketchKind.Text = "劇画調(綺麗・色枠)人"
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & vbCrLf &
                "絵画度は弱です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                ' The Src mount image is the only control value that separates gekiga fine from
                ' manga fine. The sliders, the 60/128 shadow values and the Alt contour source are
                ' identical to case 0.
                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindGekigaNormal
                m_nExecProc = 5
                lblSketchKind.Text = "劇画調(普通・色枠)人"
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & vbCrLf &
                "絵画度は中です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindGekigaRough
                m_nExecProc = 6
                lblSketchKind.Text = "劇画調(やや粗い・黒枠)人"
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Very rough gekiga differs from very rough manga in three control values: gamma 10
            ' instead of 6, the Src mount image and the Src contour source. Its notice also raises
            ' the painting degree to 最強.
            Case sender Is tsmiSketchKindGekigaVeryRough
                m_nExecProc = 7
                lblSketchKind.Text = "劇画調(粗い・黒枠)人"
                txbSketchKindNotice.Text = "劇画調画像を作成します。" & vbCrLf &
                "絵画度は最強です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Here the slider holds 10, so the text box below shows "1" for gamma 1.0.
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Sketch presets 8 to 12 turn the contour flag on. They assign neither the shadow
            ' controls nor the mount-image buttons, so those keep whatever a previous preset or
            ' the user left in them.
            Case sender Is tsmiSketchKindSketchFine
                m_nExecProc = 8
                lblSketchKind.Text = "スケッチ調(綺麗・色枠)風景・物"
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & vbCrLf &
                "絵画度は弱です。" & vbCrLf &
                "作成した画像を濃くするためには仕上のガンマー補正値を小さくします。"

                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                ' Fine sketch takes the Alt contour source, the same choice as the fine style of
                ' every figure group.
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Normal sketch differs from fine sketch in preset number, caption, an added notice
            ' line about a fixed source gamma of 2.0, and the Src contour source. All slider
            ' values match case 8.
            Case sender Is tsmiSketchKindSketchNormal
                m_nExecProc = 9
                lblSketchKind.Text = "スケッチ調(普通・色枠)風景・物"
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & vbCrLf &
                "絵画度は中です。" & vbCrLf &
                "元画像のガンマー補正値を2.0(固定)で作成します。" & vbCrLf &
                "作成した画像を濃くするためには仕上のガンマー補正値を小さくします。"

                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Rough sketch raises colour reduction to 255 and returns to the Alt contour source,
            ' following the same fineness pattern as the figure groups.
            Case sender Is tsmiSketchKindSketchRough
                m_nExecProc = 10
                lblSketchKind.Text = "スケッチ調(やや粗い・黒枠)風景・物"
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "元画像のガンマー補正値を2.0(固定)で作成します。" & vbCrLf &
                "作成した画像を濃くするためには仕上のガンマー補正値を小さくします。"

                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Very rough sketch keeps gamma 6 (0.6), unlike very rough gekiga and very rough
            ' portrait, which use 10. Apart from number, caption and notice, it differs from
            ' normal sketch only in colour reduction: 255 against 48.
            Case sender Is tsmiSketchKindSketchVeryRough
                m_nExecProc = 11
                lblSketchKind.Text = "スケッチ調(粗い・黒枠)風景・物"
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & vbCrLf &
                "絵画度は最強です。" & vbCrLf &
                "元画像のガンマー補正値を2.0(固定)で作成します。" & vbCrLf &
                "作成した画像を濃くするためには仕上のガンマー補正値を小さくします。"

                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Basic sketch is the only sketch preset with gamma 10 (1.0). The source-image gamma
            ' of 2.0 that its notice recommends is not assigned anywhere in this handler.
            Case sender Is tsmiSketchKindSketchBasic
                m_nExecProc = 12
                lblSketchKind.Text = "スケッチ調(基本)"
                txbSketchKindNotice.Text = "スケッチ調画像を作成します。" & vbCrLf &
                "パラメーターは全て標準値です。" & vbCrLf &
                "元画像のガンマー補正値を変えると画調が変わります。" & vbCrLf &
                "推奨値は2.0です。" & vbCrLf &
                "作成した画像を濃くするためには仕上のガンマー補正値を小さくします。"

                m_bUseContour = True
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                ' With Src here, normal, very rough and basic sketch share one contour source,
                ' while fine and rough sketch use Alt.
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Light portrait presets 13 to 16 reuse the manga values: Alt mount image, 60/128
            ' shadows, gamma 0.6 for the first three, and colour reduction 48 then 255. Their
            ' contour source alternates strictly, so very rough ends on Src.
            Case sender Is tsmiSketchKindPortraitFine
                m_nExecProc = 13
                lblSketchKind.Text = "似顔絵調薄(綺麗・色枠)人"
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & vbCrLf &
                "絵画度は弱です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindPortraitNormal
                m_nExecProc = 14
                lblSketchKind.Text = "似顔絵調薄(普通・色枠)人"
                txbSketchKindNotice.Text = "似顔絵調の画像を作成します。" & vbCrLf &
                "絵画度は中です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                ' Normal light portrait uses Src, so it differs from case 13 only in number,
                ' caption, notice wording and this button.
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindPortraitRough
                m_nExecProc = 15
                lblSketchKind.Text = "似顔絵調薄(やや粗い・黒枠)人"
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Very rough light portrait raises gamma to 10 (1.0) and keeps the Alt mount image.
            ' Very rough manga, by contrast, stays at gamma 0.6.
            Case sender Is tsmiSketchKindPortraitVeryRough
                m_nExecProc = 16
                lblSketchKind.Text = "似顔絵調薄(粗い・黒枠)人"
                txbSketchKindNotice.Text = "似顔絵調画像を作成します。" & vbCrLf &
                "絵画度は最強です。" & vbCrLf &
                "スケッチ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageAlt.Checked = True                    ' 台紙画像
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Dark portrait presets 17 to 20 match the light portrait values case for case, except
            ' that they pick the Src mount image as the gekiga group does. Their notices compare
            ' against the manga style.
            Case sender Is tsmiSketchKindPortraitDarkFine
                m_nExecProc = 17
                lblSketchKind.Text = "似顔絵調濃(綺麗・色枠)人"
                txbSketchKindNotice.Text = "似顔絵画像を作成します。" & vbCrLf &
                "絵画度は弱です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                ' Src mount is the only control value changed from light portrait fine (case 13).
                ' The caption and notice wording change as well.
                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindPortraitDarkNormal
                m_nExecProc = 18
                lblSketchKind.Text = "似顔絵調濃(普通・色枠)人"
                txbSketchKindNotice.Text = "似顔絵画像を作成します。" & vbCrLf &
                "絵画度は中です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 48               ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindPortraitDarkRough
                m_nExecProc = 19
                lblSketchKind.Text = "似顔絵調濃(やや粗い・黒枠)人"
                txbSketchKindNotice.Text = "似顔絵画像を作成します。" & vbCrLf &
                "絵画度は強です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 6
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceAlt.Checked = True                 ' 輪郭用加工基画像

            ' Very rough dark portrait assigns exactly the same flag, slider, shadow and radio
            ' values as very rough gekiga (case 7). These are gamma 10, colour reduction 255, the
            ' Src mount image and the Src contour source.
            Case sender Is tsmiSketchKindPortraitDarkVeryRough
                m_nExecProc = 20
                lblSketchKind.Text = "似顔絵調濃(粗い・黒枠)人"
                txbSketchKindNotice.Text = "似顔絵画像を作成します。" & vbCrLf &
                "絵画度は最強です。" & vbCrLf &
                "マンガ調に比べて色が薄く、影が濃くなります。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                nudAnimaShadowArea.Value = 60                       ' アニメ影を落とす面積（輝度 196 以下のピクセル数）
                nudAnimaShadowBrightness.Value = 128                ' アニメ影しきい輝度値

                rbtnMountImageSrc.Checked = True                    ' 台紙画像
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' The last five presets (21 to 25) touch neither the shadow controls nor the
            ' mount-image buttons, and each picks the Src contour source. Each of their notices
            ' states that no adjustment is possible after creation.
            Case sender Is tsmiSketchKindOilPaint
                m_nExecProc = 21
                lblSketchKind.Text = "油絵調"
                ' The notice is two lines. The finishing sliders and their text boxes are still
                ' reset below, so they show this preset's numbers even though the notice rules out
                ' later adjustment.
                txbSketchKindNotice.Text = "油絵調の画像を作成します。" & vbCrLf & "作成後の調整はできません。"

                ' Painting presets turn the contour flag off, as the figure groups do. Only the
                ' sketch group sets it True.
                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Oil paint uses gamma 10 (1.0) together with the common contour values: threshold
                ' 220, transparency 40 and colour reduction 255.
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                ' Because oil paint picks Src, switching to it from a fine preset moves the
                ' contour-source selection off Alt.
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            Case sender Is tsmiSketchKindCrayon
                m_nExecProc = 22
                lblSketchKind.Text = "クレヨン調"
                txbSketchKindNotice.Text = "クレヨン調の画像を作成します。" & vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                ' Crayon is the only preset with gamma 20. The text box shows "2", because CStr(20
                ' / 10.0) formats the Double 2.0 without a trailing zero.
                trbGammerAfter.Value = 20
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 40              ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Colour pencil is the one preset that changes the common threshold. It sets threshold
            ' 254 and transparency 0 instead of 220 and 40.
            Case sender Is tsmiSketchKindColorPencil
                m_nExecProc = 23
                lblSketchKind.Text = "色鉛筆調"
                txbSketchKindNotice.Text = "色鉛筆風調の画像を作成します。" & vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 254          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 0               ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Both colouring-book presets set transparency 0 but keep threshold 220, and both use
            ' gamma 1.0 and colour reduction 255.
            Case sender Is tsmiSketchKindColoringBookFine
                m_nExecProc = 24
                lblSketchKind.Text = "塗り絵"
                txbSketchKindNotice.Text = "塗り絵原画を作成します。" & vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                ' Transparency 0 is shared only by this preset, the next one and colour pencil.
                trbContourTransparencyAfter.Value = 0               ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像

            ' Every control value and the notice text here equal those of case 24. Within this
            ' handler, only preset number 25 and the caption 塗り絵(粗) set it apart.
            Case sender Is tsmiSketchKindColoringBook
                m_nExecProc = 25
                lblSketchKind.Text = "塗り絵(粗)"
                txbSketchKindNotice.Text = "塗り絵原画を作成します。" & vbCrLf & "作成後の調整はできません。"

                m_bUseContour = False
                trbBrightnessAfter.Value = 0
                txbBrightnessAfter.Text = CStr(trbBrightnessAfter.Value)
                trbContrastAfter.Value = 0
                txbContrastAfer.Text = CStr(trbContrastAfter.Value)
                trbGammerAfter.Value = 10
                txbGammerAfter.Text = CStr(trbGammerAfter.Value / 10.0)

                trbContourAfter.Value = 0                           ' 輪郭鮮明度
                txbContourAfter.Text = CStr(trbContourAfter.Value)
                trbContourBinaryThresholdAfter.Value = 220          ' 白黒反転輝度しきい値
                txbContourBinaryThresholdAfter.Text = CStr(trbContourBinaryThresholdAfter.Value)
                trbContourTransparencyAfter.Value = 0               ' 白黒反転透明度
                txbContourTransparencyAfter.Text = CStr(trbContourTransparencyAfter.Value)
                trbContourReduceColorAfter.Value = 255              ' 色枠減色度
                txbContourReduceColor.Text = CStr(trbContourReduceColorAfter.Value)

                ' Last case. A sender that matches no Case leaves every field and control
                ' untouched, because the Select Case has no Case Else.
                rbtnContourSourceSrc.Checked = True                 ' 輪郭用加工基画像


        End Select
    End Sub

#End Region

End Class
