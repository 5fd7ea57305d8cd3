' Builds a color-picking control that applies colors and transparency to the shapes selected in
' the active PowerPoint window. BuildColorMatrix creates three swatch grids at load: a 6x10
' standard grid, a 5x8 classic grid and an empty 6x10 extraction grid. Clicking a swatch marks it
' with a red frame, copies its color into pbxColorSelected and calls DrawColor, which paints the
' fill or the line of every selected shape depending on rbtnSurface/rbtnLine. The extraction grid
' is filled either from the colors of the selected shapes or from an XML palette file. PaletteSave
' writes only the occupied slots, and PaletteLoad reads them back in the same row-major order.
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml
Imports System.Linq

Imports Microsoft.Office.Interop
Imports Microsoft.Office.Core

''' <summary>
''' Each swatch is a 16x16 PictureBox drawn over an 18x18 frame PictureBox, and the frame is reached
''' through the swatch's Tag (a cBackColorLink). The frame color is what shows the current
''' selection.
''' </summary>
Public Class ucColorPaint

    '色配列
    Dim m_arrColor( 6, 10 ) As cExcelColor
    ''' <summary>
    ''' Classic grid, indexed (row, column); BuildColorMatrix fills only rows 0-4 and columns 0-7.
    ''' </summary>
    Dim m_arrClassicColor( 5, 8 ) As cExcelColor
    ''' <summary>
    ''' Extraction grid, indexed (row, column) with rows 0-5 and columns 0-9 in use; its slots are
    ''' written by pbxInjecter_Click and PaletteLoad and read by PaletteSave.
    ''' </summary>
    Dim m_arrColorExtent( 6, 10 ) As cExcelColor
    ''' <summary>
    ''' Swatch whose frame is currently highlighted. ColorLabel_MouseDown needs it to restore the
    ''' old frame before it highlights a new one.
    ''' </summary>
    Dim m_pbxSelectedColor As PictureBox
    ''' <summary>
    ''' Preview box that receives the clicked swatch's color; it is set to pbxColorSelected at load,
    ''' before any click can reach ColorLabel_MouseDown.
    ''' </summary>
    Dim m_pbxSetColor As PictureBox

    '=====================================================================================
    'フォームロード
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub ucPaint_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'デフォルトは面
        rbtnSurface.Checked = True

        'パレットボタンDisable
        pbxPalleteLoad.Enabled = False
        ' The load and save palette buttons work only on the extraction grid, so they start
        ' disabled; tbcColorPalette_SelectedIndexChanged enables them when that tab is shown.
        pbxPalleteSave.Enabled = False
        pbxPalleteLoadQuick.Enabled = False
        pbxPalleteSaveQuick.Enabled = False

        'パレット構築
        m_pbxSetColor = pbxColorSelected
        ' m_pbxSetColor must be assigned before the grids get their handlers, because every swatch
        ' click writes to it.
        Me.BuildColorMatrix()

    End Sub

    '=====================================================================================
    'カラーパレットマトリクス構築
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub BuildColorMatrix()

        ' pb17 is the frame and pb16 the swatch; both are reused across all three grid loops.
        Dim pb17 As PictureBox
        Dim pb16 As PictureBox
        Dim objExcelColor As cExcelColor
        Dim objBackColorLink As cBackColorLink

        '標準色
        For nLeft As Integer = 0 To 9

            ' The outer loop runs over columns and the inner loop over rows, but the arrays are
            ' indexed (row, column).
            For nTop As Integer = 0 To 5

                '背景塗りつぶし用
                pb17 = New PictureBox
                pb17.Width = 18
                pb17.Height = 18
                ' Frame and swatch share a 18-pixel pitch, and the swatch is offset by one pixel
                ' so a 1-pixel border of the frame shows around it; e.g. column 2, row 1 puts the
                ' frame at (39,21) and the swatch at (40,22).
                pb17.Left = nLeft * 18 + 3
                pb17.Top = nTop * 18 + 3
                pb17.BackColor = Color.White
                tpColor.Controls.Add(pb17)

                '色見本
                pb16 = New PictureBox
                pb16.Width = 16
                pb16.Height = 16
                pb16.Left = nLeft * 18 + 4
                pb16.Top = nTop * 18 + 4
                pb16.Cursor = Cursors.Hand
                pb16.BackColor = Color.Black
                tpColor.Controls.Add(pb16)

                '配列管理用にセット
                objExcelColor = New cExcelColor(pb16)
                m_arrColor(nTop, nLeft) = objExcelColor

                '倍率リンク用
                objBackColorLink = New cBackColorLink(pb17, False)
                ' The False flag makes standard swatches always clickable; ColorLabel_MouseDown
                ' exits early only when the link's bNothing is set.
                pb16.Tag = objBackColorLink

                ' The frame and swatch overlap, so the swatch must be in front or the frame would
                ' cover it.
                pb16.BringToFront()
                ' Standard swatches react on MouseDown, while the classic and extraction swatches
                ' below are wired to Click.
                AddHandler pb16.MouseDown, AddressOf ColorLabel_MouseDown

            Next nTop

        Next nLeft

        '標準色セット
        m_arrColor(0, 0).SetColor(255, 255, 255)
        ' Each column of the standard grid is one base color (row 0) followed by five lighter or
        ' darker shades in rows 1-5; column 0 is the gray ramp starting at white.
        m_arrColor(1, 0).SetColor(242, 242, 242)
        m_arrColor(2, 0).SetColor(217, 217, 217)
        m_arrColor(3, 0).SetColor(191, 191, 191)
        m_arrColor(4, 0).SetColor(166, 166, 166)
        m_arrColor(5, 0).SetColor(128, 128, 128)

        m_arrColor(0, 1).SetColor(0, 0, 0)
        m_arrColor(1, 1).SetColor(128, 128, 128)
        m_arrColor(2, 1).SetColor(89, 89, 89)
        m_arrColor(3, 1).SetColor(64, 64, 64)
        m_arrColor(4, 1).SetColor(38, 38, 38)
        m_arrColor(5, 1).SetColor(13, 13, 13)

        m_arrColor(0, 2).SetColor(231, 230, 230)
        m_arrColor(1, 2).SetColor(208, 206, 206)
        m_arrColor(2, 2).SetColor(174, 170, 170)
        m_arrColor(3, 2).SetColor(117, 113, 113)
        m_arrColor(4, 2).SetColor(58, 56, 56)
        m_arrColor(5, 2).SetColor(22, 22, 22)

        m_arrColor(0, 3).SetColor(68, 84, 106)
        m_arrColor(1, 3).SetColor(214, 220, 228)
        m_arrColor(2, 3).SetColor(172, 185, 202)
        m_arrColor(3, 3).SetColor(132, 151, 176)
        m_arrColor(4, 3).SetColor(51, 63, 79)
        m_arrColor(5, 3).SetColor(34, 43, 53)

        m_arrColor(0, 4).SetColor(68, 114, 196)
        m_arrColor(1, 4).SetColor(217, 225, 242)
        m_arrColor(2, 4).SetColor(180, 198, 231)
        m_arrColor(3, 4).SetColor(142, 169, 219)
        m_arrColor(4, 4).SetColor(48, 84, 150)
        m_arrColor(5, 4).SetColor(32, 55, 100)

        m_arrColor(0, 5).SetColor(237, 125, 49)
        m_arrColor(1, 5).SetColor(252, 228, 214)
        m_arrColor(2, 5).SetColor(248, 203, 173)
        m_arrColor(3, 5).SetColor(244, 176, 132)
        m_arrColor(4, 5).SetColor(198, 89, 17)
        m_arrColor(5, 5).SetColor(131, 60, 12)

        m_arrColor(0, 6).SetColor(165, 165, 165)
        m_arrColor(1, 6).SetColor(237, 237, 237)
        m_arrColor(2, 6).SetColor(219, 219, 219)
        m_arrColor(3, 6).SetColor(201, 201, 201)
        m_arrColor(4, 6).SetColor(123, 123, 123)
        m_arrColor(5, 6).SetColor(82, 82, 82)

        m_arrColor(0, 7).SetColor(255, 192, 0)
        m_arrColor(1, 7).SetColor(255, 242, 204)
        m_arrColor(2, 7).SetColor(255, 230, 153)
        m_arrColor(3, 7).SetColor(255, 217, 102)
        m_arrColor(4, 7).SetColor(191, 143, 0)
        m_arrColor(5, 7).SetColor(128, 96, 0)

        m_arrColor(0, 8).SetColor(91, 155, 213)
        m_arrColor(1, 8).SetColor(221, 235, 247)
        m_arrColor(2, 8).SetColor(189, 215, 238)
        m_arrColor(3, 8).SetColor(155, 194, 230)
        m_arrColor(4, 8).SetColor(47, 117, 181)
        m_arrColor(5, 8).SetColor(31, 78, 120)

        m_arrColor(0, 9).SetColor(112, 173, 71)
        m_arrColor(1, 9).SetColor(226, 239, 218)
        m_arrColor(2, 9).SetColor(198, 224, 180)
        m_arrColor(3, 9).SetColor(169, 208, 142)
        m_arrColor(4, 9).SetColor(84, 130, 53)
        m_arrColor(5, 9).SetColor(55, 86, 35)

        '起動時選択色をセット
        m_pbxSelectedColor = m_arrColor(0, 1).pbxColor
        ' The initial selection is m_arrColor(0, 1), the black swatch. Its frame is reached
        ' through the swatch's Tag link.
        objBackColorLink = m_pbxSelectedColor.Tag
        pb16 = objBackColorLink.pbxBack
        ' Red frame marks the selected swatch; only the frame is changed here, and
        ' pbxColorSelected keeps whatever color the designer gave it.
        pb16.BackColor = Color.Red

        'クラッシック色
        For nLeft As Integer = 0 To 7

            ' Classic grid: 8 columns by 5 rows, with the same frame and swatch layout as the
            ' standard grid but on tpClassicColor.
            For nTop As Integer = 0 To 4

                '背景塗りつぶし用
                pb17 = New PictureBox
                pb17.Width = 18
                pb17.Height = 18
                pb17.Left = nLeft * 18 + 3
                pb17.Top = nTop * 18 + 3
                pb17.BackColor = Color.White
                tpClassicColor.Controls.Add(pb17)

                '色見本
                pb16 = New PictureBox
                pb16.Width = 16
                pb16.Height = 16
                pb16.Left = nLeft * 18 + 4
                pb16.Top = nTop * 18 + 4
                pb16.Cursor = Cursors.Hand
                pb16.BackColor = Color.Black
                tpClassicColor.Controls.Add(pb16)

                '配列管理用にセット
                objExcelColor = New cExcelColor(pb16)
                m_arrClassicColor(nTop, nLeft) = objExcelColor

                '倍率リンク用
                objBackColorLink = New cBackColorLink(pb17, False)
                pb16.Tag = objBackColorLink

                pb16.BringToFront()
                AddHandler pb16.Click, AddressOf ColorLabel_MouseDown

            Next nTop

        Next nLeft

        '標準色セット
        m_arrClassicColor(0, 0).SetColor(0, 0, 0)
        ' Classic colors are set column by column, five swatches per column, from dark to light.
        m_arrClassicColor(1, 0).SetColor(128, 0, 0)
        m_arrClassicColor(2, 0).SetColor(255, 0, 0)
        m_arrClassicColor(3, 0).SetColor(255, 0, 255)
        m_arrClassicColor(4, 0).SetColor(255, 153, 204)

        m_arrClassicColor(0, 1).SetColor(153, 51, 0)
        m_arrClassicColor(1, 1).SetColor(255, 102, 0)
        m_arrClassicColor(2, 1).SetColor(255, 153, 0)
        m_arrClassicColor(3, 1).SetColor(255, 204, 0)
        m_arrClassicColor(4, 1).SetColor(255, 204, 153)

        m_arrClassicColor(0, 2).SetColor(51, 51, 0)
        m_arrClassicColor(1, 2).SetColor(128, 128, 0)
        m_arrClassicColor(2, 2).SetColor(153, 204, 0)
        m_arrClassicColor(3, 2).SetColor(255, 255, 0)
        m_arrClassicColor(4, 2).SetColor(255, 255, 153)

        m_arrClassicColor(0, 3).SetColor(0, 51, 0)
        m_arrClassicColor(1, 3).SetColor(0, 128, 0)
        m_arrClassicColor(2, 3).SetColor(51, 153, 102)
        m_arrClassicColor(3, 3).SetColor(0, 255, 0)
        m_arrClassicColor(4, 3).SetColor(204, 255, 204)

        m_arrClassicColor(0, 4).SetColor(0, 51, 102)
        m_arrClassicColor(1, 4).SetColor(0, 128, 128)
        m_arrClassicColor(2, 4).SetColor(51, 204, 204)
        m_arrClassicColor(3, 4).SetColor(0, 255, 255)
        m_arrClassicColor(4, 4).SetColor(204, 255, 255)

        m_arrClassicColor(0, 5).SetColor(0, 0, 128)
        m_arrClassicColor(1, 5).SetColor(0, 0, 255)
        m_arrClassicColor(2, 5).SetColor(51, 102, 255)
        m_arrClassicColor(3, 5).SetColor(0, 204, 255)
        m_arrClassicColor(4, 5).SetColor(153, 204, 255)

        m_arrClassicColor(0, 6).SetColor(51, 51, 153)
        m_arrClassicColor(1, 6).SetColor(102, 102, 153)
        m_arrClassicColor(2, 6).SetColor(128, 0, 128)
        m_arrClassicColor(3, 6).SetColor(153, 51, 102)
        m_arrClassicColor(4, 6).SetColor(204, 153, 255)

        m_arrClassicColor(0, 7).SetColor(51, 51, 51)
        m_arrClassicColor(1, 7).SetColor(128, 128, 128)
        m_arrClassicColor(2, 7).SetColor(150, 150, 150)
        m_arrClassicColor(3, 7).SetColor(192, 192, 192)
        m_arrClassicColor(4, 7).SetColor(255, 255, 255)

        '抽出色
        For nLeft As Integer = 0 To 9

            ' Extraction grid: 10 columns by 6 rows, created empty and filled later by
            ' pbxInjecter_Click or PaletteLoad.
            For nTop As Integer = 0 To 5

                '背景塗りつぶし用
                pb17 = New PictureBox
                pb17.Width = 18
                pb17.Height = 18
                pb17.Left = nLeft * 18 + 3
                pb17.Top = nTop * 18 + 3
                ' Light gray frames and white swatches with the default cursor show an empty slot
                ' until a color is assigned.
                pb17.BackColor = Color.FromArgb(242, 242, 242)
                tpExtraction.Controls.Add(pb17)

                '色見本
                pb16 = New PictureBox
                pb16.Width = 16
                pb16.Height = 16
                pb16.Left = nLeft * 18 + 4
                pb16.Top = nTop * 18 + 4
                pb16.BackColor = Color.White
                tpExtraction.Controls.Add(pb16)

                '配列管理用にセット
                objExcelColor = New cExcelColor(pb16)
                m_arrColorExtent(nTop, nLeft) = objExcelColor

                '倍率リンク用
                objBackColorLink = New cBackColorLink(pb17, True)
                ' Extraction links are built with True, unlike the False used for the other two
                ' grids; a slot becomes clickable once its bNothing is cleared during extraction
                ' or loading.
                pb16.Tag = objBackColorLink

                pb16.BringToFront()
                AddHandler pb16.Click, AddressOf ColorLabel_MouseDown

            Next nTop

        Next nLeft


    End Sub

    '=====================================================================================
    '色クリック時
    '【引数】sender: pictureBox
    '【返値】なし
    '=====================================================================================
    Private Sub ColorLabel_MouseDown( sender As Object, e As MouseEventArgs )
        ' Shared click handler for all three grids; the sender is the swatch PictureBox and its
        ' Tag holds the link to its frame.
        Dim pb16 As PictureBox
        Dim pb17 As PictureBox
        Dim link As cBackColorLink

        '対象でないならば何もしない
        pb16 = CType( sender, PictureBox )
        link = CType( pb16.Tag, cBackColorLink )
        ' Empty extraction slots are ignored, so clicking one neither changes the selection nor
        ' repaints any shape.
        If link.bNothing Then Exit Sub

        '以前の選択色を解除
        If m_pbxSelectedColor IsNot Nothing Then
            ' The old frame is given its swatch's own color, so the border blends into the swatch
            ' and no longer looks highlighted.
            link = CType( m_pbxSelectedColor.Tag, cBackColorLink )
            pb17 = link.pbxBack   'フレームを取得
            pb17.BackColor = m_pbxSelectedColor.BackColor
        End If

        '今の選択色をセット
        link = CType( pb16.Tag, cBackColorLink )
        pb17 = link.pbxBack   'フレームを取得
        ' A red frame would be invisible around a pure red swatch, so that one case uses a white
        ' frame; e.g. the classic (255, 0, 0) swatch gets white and every other color gets red.
        If pb16.BackColor.R = Color.Red.R AndAlso pb16.BackColor.G = Color.Red.G AndAlso pb16.BackColor.B = Color.Red.B Then
            pb17.BackColor = Color.White
        Else
            pb17.BackColor = Color.Red
        End If
        ' The selection is updated even when the same swatch is clicked again; its frame is simply
        ' reset and highlighted once more.
        m_pbxSelectedColor = pb16
        ' DrawColor reads pbxColorSelected, so the preview must be updated before the call below.
        m_pbxSetColor.BackColor = m_pbxSelectedColor.BackColor

        '色塗りつぶし
        DrawColor()

    End Sub

    '=====================================================================================
    '色変更ボタン
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub pbxColorReplace_Click( sender As Object, e As EventArgs ) Handles pbxColorSelected.Click
        '色塗りつぶし
        DrawColor()
    End Sub

    '=====================================================================================
    '追加色作成ボタン押下時
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub btnMakeColor_Click( sender As Object, e As EventArgs ) Handles btnMakeColor.Click
        Dim dlgColor As ColorDialog

        ' The dialog opens only when at least one shape is selected, because its result is applied
        ' straight to the selection.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            'カラーダイアログ生成
            dlgColor = New ColorDialog

            'デフォルト値は現在の選択色
            dlgColor.Color = pbxColorSelected.BackColor

            'ダイアログ設定
            dlgColor.AllowFullOpen = True
            ' The dialog opens with the custom-color section expanded and starts from the current
            ' preview color.
            dlgColor.FullOpen = True
            dlgColor.SolidColorOnly = False

            'ダイアログ表示
            If dlgColor.ShowDialog = DialogResult.OK Then

                '作成されたらセットして図形に反映
                pbxColorSelected.BackColor = dlgColor.Color
                ' The custom color goes only into the preview box; no swatch frame changes and
                ' m_pbxSelectedColor still points to the last clicked swatch.
                DrawColor()

            End If
        End If

    End Sub

    '=====================================================================================
    '色抽出ボタン
    '【引数】なし
    '【返値】なし
    '【備考】対象色の配列にはまだセットしない
    '=====================================================================================
    Private Sub pbxInjecter_Click( sender As Object, e As EventArgs ) Handles pbxInjecter.Click
        Dim lShape As List( Of PowerPoint.Shape )
        Dim shp As PowerPoint.Shape
        Dim colSelected As List( Of Color )
        Dim clr As Color
        Dim nClrOle As Integer
        Dim bableClr As Boolean
        Dim nX As Integer
        Dim nY As Integer

        ' Collects the distinct fill colors (or line colors, in line mode) of the selected shapes
        ' into the extraction grid. Previous extraction contents are cleared first.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            '選択図形を抽出しておく
            lShape = cShapeUtil.SaveSelection()

            '色リンクリセット
            ResetBackColorLink()

            ' Colors already placed in this run, used to skip duplicates with a linear search.
            colSelected = New List( Of Color )

            nX = 0
            nY = 0

            For nLoop As Integer = 0 To lShape.Count - 1

                ' Select Case True picks the first Case whose radio button is checked, so surface
                ' mode reads the fill and line mode reads the outline.
                Dim bFillOrLine As Boolean = True
                Select Case bFillOrLine

                    Case rbtnSurface.Checked
                        '面
                        shp = lShape( nLoop )
                        ' PowerPoint gives the color as an OLE integer, which
                        ' ColorTranslator.FromOle turns into a System.Drawing.Color just after
                        ' this Select.
                        nClrOle = shp.Fill.ForeColor.RGB
                    Case rbtnLine.Checked
                        '線
                        shp = lShape( nLoop )
                        nClrOle = shp.Line.ForeColor.RGB

                End Select

                'ライブラリのColorオブジェクトに変換
                clr = ColorTranslator.FromOle( nClrOle )

                '既に取得している色かチェック
                bableClr = False
                ' Color equality compares the whole value, so two shapes with the same RGB produce
                ' a single swatch.
                For nColorCheck As Integer = 0 To colSelected.Count - 1

                    If clr = colSelected( nColorCheck ) Then
                        '同じ
                        bableClr = True
                        Exit For
                    End If

                Next nColorCheck

                ' nX is the grid row and nY the column, so slots are filled left to right and then
                ' top to bottom.
                If Not bableClr Then
                    '違う

                    'まだセットしていない色なら追加
                    colSelected.Add( clr )

                    'パレットへセット
                    m_arrColorExtent( nX, nY ).SetColor( clr.R, clr.G, clr.B )
                    ' Giving the slot a hand cursor and clearing bNothing makes it clickable in
                    ' ColorLabel_MouseDown and lets PaletteSave write it.
                    m_arrColorExtent( nX, nY ).pbxColor.Cursor = Cursors.Hand
                    Dim bl As cBackColorLink = m_arrColorExtent( nX, nY ).pbxColor.Tag
                    bl.bNothing = False

                    'X移動
                    nY += 1
                    ' After column 9 the column wraps to 0 and the row advances; e.g. 12 distinct
                    ' colors fill all of row 0 and columns 0-1 of row 1.
                    If nY = 10 Then
                        nY = 0

                        'Y移動
                        nX += 1
                        ' When all six rows are full (60 colors), the remaining shapes are not
                        ' read.
                        If nX = 6 Then Exit For

                    End If

                End If

            Next nLoop

            '抽出色タブへ移動
            tbcColorPalette.SelectedTab = tpExtraction

        End If

    End Sub

    '=====================================================================================
    '色リンクリセット
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub ResetBackColorLink()
        ' Returns every extraction slot to its empty look (white swatch, default cursor) and calls
        ' Reset on its link, so stale colors are not kept before a new extraction or load.
        For nX As Integer = 0 To 9
            For nY As Integer = 0 To 5
                m_arrColorExtent( nY, nX ).pbxColor.BackColor = Color.White
                m_arrColorExtent( nY, nX ).pbxColor.Cursor = Cursors.Default
                Dim bl As cBackColorLink = m_arrColorExtent( nY, nX ).pbxColor.Tag
                bl.Reset()
            Next nY
        Next nX
    End Sub

    '=====================================================================================
    '色塗りつぶし
    '【引数】なし
    '【返値】なし
    '【備考】色ごとにどっちをぬるのか
    '=====================================================================================
    Private Sub DrawColor()
        Dim lShape As List( Of PowerPoint.Shape )
        Dim shp As PowerPoint.Shape

        ' Applies pbxColorSelected's color to every selected shape, either as fill or as line
        ' depending on the mode radio buttons; nothing is done when no shape is selected.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            ' The raw selection is kept so haveLine can test the whole ShapeRange, not just the
            ' current shape.
            Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

            '選択図形を抽出
            lShape = cShapeUtil.SaveSelection()

            '色
            Dim clr As Color = pbxColorSelected.BackColor

            '図形ごとにセット
            For nLoop As Integer = 0 To lShape.Count - 1

                ' Same Select Case True pattern as in pbxInjecter_Click: the checked radio button
                ' decides fill versus line.
                Dim bFillOrLine As Boolean = True
                Select Case bFillOrLine

                    Case rbtnSurface.Checked
                        '面
                        shp = lShape( nLoop )

                        ' The check covers the whole selection on every pass, so if it fails on
                        ' the first shape no shape is painted at all.
                        If cShapeUtil.haveLine( sel.ShapeRange ) Then
                            MsgBox( "選択図形に線が含まれています。", MsgBoxStyle.Critical, "塗りつぶし" )
                            Exit Sub
                        End If

                        ' Fill is made visible first; otherwise a shape with no fill would get a
                        ' color it does not show.
                        shp.Fill.Visible = MsoTriState.msoTrue
                        ' VB's RGB packs the channels as R + G*256 + B*65536, the same byte order
                        ' as the OLE value read in pbxInjecter_Click; e.g. (255, 0, 0) gives 255.
                        shp.Fill.ForeColor.RGB = RGB( clr.R, clr.G, clr.B )

                    Case rbtnLine.Checked
                        '枠線
                        shp = lShape( nLoop )
                        ' Line mode has no haveLine check, so it applies to any selected shape.
                        shp.Line.Visible = MsoTriState.msoTrue
                        shp.Line.ForeColor.RGB = RGB( clr.R, clr.G, clr.B )

                End Select

            Next nLoop

        End If

    End Sub

    '=====================================================================================
    '色なしボタン
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub pbxUnavailable_Click( sender As Object, e As EventArgs ) Handles pbxUnavailable.Click
        Dim lShape As List( Of PowerPoint.Shape )
        Dim shp As PowerPoint.Shape

        ' Removes the fill or the line of every selected shape by hiding it; the stored color is
        ' left unchanged.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

            '選択図形を抽出
            lShape = cShapeUtil.SaveSelection()

            '色
            Dim clr As Color = pbxColorSelected.BackColor

            '図形ごとにセット
            For nLoop As Integer = 0 To lShape.Count - 1

                Dim bFillOrLine As Boolean = True
                Select Case bFillOrLine

                    Case rbtnSurface.Checked
                        '面
                        shp = lShape( nLoop )

                        If cShapeUtil.haveLine( sel.ShapeRange ) Then
                            MsgBox( "選択図形に線が含まれています。", MsgBoxStyle.Critical, "塗りつぶしなし" )
                            Exit Sub
                        End If

                        ' Hiding the fill rather than recoloring it means a later DrawColor makes
                        ' it visible again with the new color.
                        shp.Fill.Visible = MsoTriState.msoFalse

                    Case rbtnLine.Checked
                        '枠線
                        shp = lShape( nLoop )
                        ' Line mode turns the outline off for every selected shape with no further
                        ' check.
                        shp.Line.Visible = MsoTriState.msoFalse

                End Select

            Next nLoop

        End If

    End Sub

    '=====================================================================================
    'パレット読込（クリック）
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub pbxPalleteLoad_Click( sender As Object, e As EventArgs ) Handles pbxPalleteLoad.Click
        Dim rfdDialog As OpenFileDialog
        Dim sFileName As String
        Dim rtn As evnobex.evnobexReturns

        'ダイアログ生成
        rfdDialog = New OpenFileDialog

        'ダイアログ設定
        rfdDialog.Filter = "spxファイル(*.spx)|*.spx"
        ' RestoreDirectory puts the working directory back after the dialog closes, so relative
        ' paths used elsewhere are not affected.
        rfdDialog.Title = "パレット保存ファイルを選択してください"
        rfdDialog.RestoreDirectory = True

        'ダイアログ表示
        If rfdDialog.ShowDialog = DialogResult.OK Then

            '選択されたファイル名をセット
            sFileName = rfdDialog.FileName

            '色パレットをセット
            rtn = PaletteLoad( sFileName )
            ' A non-zero Code means PaletteLoad failed, and its message is shown. On a load
            ' failure the extraction grid is left as it was.
            If rtn.Code <> 0 Then
                MsgBox( rtn.ErrorMessage, MsgBoxStyle.Critical, "パレット読込" )
            End If

        End If

    End Sub

    '=====================================================================================
    'パレット保存（クリック）
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub pbxPalleteSave_Click( sender As Object, e As EventArgs ) Handles pbxPalleteSave.Click
        Dim sfdDialog As SaveFileDialog
        Dim sFileName As String
        Dim rtn As evnobex.evnobexReturns

        'ダイアログ生成
        sfdDialog = New SaveFileDialog

        'デフォルトファイルパス取得
        Dim sDefolderPath As String = Environment.GetFolderPath( Environment.SpecialFolder.MyDocuments )

        ' The default folder is used only if it already exists; otherwise the dialog opens at its
        ' own default location.
        sDefolderPath += "\WeOffice\PowerPoint\カラーパレット"

        If Directory.Exists( sDefolderPath ) Then
            sfdDialog.InitialDirectory = sDefolderPath
        End If

        'ダイアログ設定
        sfdDialog.Filter = "spxファイル(*.spx)|*.spx"
        sfdDialog.Title = "ファイル名を入力して下さい"
        sfdDialog.RestoreDirectory = True

        'ダイアログ表示
        If sfdDialog.ShowDialog = DialogResult.OK Then

            '選択されたファイル名をセット
            sFileName = sfdDialog.FileName

            '色パレットを書き込み
            rtn = PaletteSave( sFileName )
            If rtn.Code <> 0 Then
                MsgBox( rtn.ErrorMessage, MsgBoxStyle.Critical, "パレット保存" )
            End If

        End If

    End Sub

    '=====================================================================================
    'パレットクイック読込（クリック）
    '【引数】なし
    '【返値】なし
    '=====================================================================================
    Private Sub pbxPalleteLoadQuick_Click(sender As Object, e As EventArgs) Handles pbxPalleteLoadQuick.Click

        Dim sFileName As String
        Dim rtn As evnobex.evnobexReturns

        'デフォルトファイル名をセット
        sFileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The quick load and quick save handlers build the same fixed path under the roaming
        ' application data folder, so they always share one file.
        sFileName += "\WeOfficeAddin\PowerPoint\PaletteQuick.xml"

        ' If no quick save has been made yet, a notice is shown instead of attempting the load.
        If Not File.Exists(sFileName) Then
            MsgBox("クイック保存されていません。", MsgBoxStyle.Exclamation, "クイック読込")
            Exit Sub
        End If

        '色パレットをセット
        rtn = PaletteLoad(sFileName)
        If rtn.Code <> 0 Then
            MsgBox(rtn.ErrorMessage, MsgBoxStyle.Critical, "パレット読込")
        End If

    End Sub
    
    '=====================================================================================
    'サブルーチン名：パレットクイック保存（クリック）
    'パラメータ： なし
    '返り値      なし
    '=====================================================================================
    Private Sub pbxPalleteSaveQuick_Click(sender As Object, e As EventArgs) Handles pbxPalleteSaveQuick.Click

        Dim sFileName As String
        Dim rtn As evnobex.evnobexReturns

        'デフォルトファイル名をセット
        sFileName = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' Quick save uses no dialog and overwrites the same file that quick load reads.
        sFileName += "\WeOfficeAddin\PowerPoint\PaletteQuick.xml"

        '色パレットをセット
        rtn = PaletteSave(sFileName)
        If rtn.Code <> 0 Then
            MsgBox(rtn.ErrorMessage, MsgBoxStyle.Critical, "パレット保存")
        End If

    End Sub

    '=====================================================================================
    'パレットロード
    '【引数】sFileName： ファイル名称
    '【返値】rtn: 戻り地
    '=====================================================================================
    Private Function PaletteLoad( sFileName As String ) As evnobex.evnobexReturns
        Dim rtn As evnobex.evnobexReturns
        Dim objXml As evnobex.evnobexXml
        Dim elmColor As XmlElement

        Dim nR As Integer
        Dim nG As Integer
        Dim nB As Integer

        rtn = New evnobex.evnobexReturns

        objXml = New evnobex.evnobexXml

        'ファイルセット
        objXml.DefaultFileName = sFileName

        '読込
        objXml.Load( objXml.DefaultFileName )

        ' The load result is checked before ResetBackColorLink, so a file that fails to load
        ' leaves the current extraction grid untouched.
        If objXml.Result.Code <> 0 Then
            PaletteLoad = objXml.Result
            Exit Function
        End If

        '色リンクリセット
        ResetBackColorLink()

        ' Child nodes of the root are mapped to slots row by row: child index = row * 10 + column,
        ' the same order PaletteSave writes.
        For nX As Integer = 0 To 5
            For nY As Integer = 0 To 9

                ' When the children run out, Exit For leaves only the column loop. Every following
                ' row then exits at its first column, so e.g. 23 children fill rows 0 and 1 and
                ' columns 0-2 of row 2. Children beyond the 60th are ignored.
                If ( nX * 10 + nY ) > objXml.ElementRoot.ChildNodes.Count - 1 Then
                    'データが尽きたので終了
                    Exit For
                End If

                ' Each child is expected to be an element carrying R, G and B attributes;
                ' GetAttribute returns strings that are converted to Integer on assignment.
                elmColor = objXml.ElementRoot.ChildNodes( nX * 10 + nY )
                nR = elmColor.GetAttribute( "R" )
                nG = elmColor.GetAttribute( "G" )
                nB = elmColor.GetAttribute( "B" )

                With m_arrColorExtent( nX, nY )

                    'セット
                    .SetColor( nR, nG, nB )
                    .pbxColor.Cursor = Cursors.Hand
                    Dim bl As cBackColorLink = m_arrColorExtent( nX, nY ).pbxColor.Tag
                    bl.bNothing = False

                End With

            Next nY
        Next nX

        ' On success a newly created result object is returned; a load error is returned earlier
        ' as objXml.Result.
        PaletteLoad = rtn

    End Function

    '=====================================================================================
    'パレットに色をセットして保存
    '【引数】sFileName： ファイル名称
    '【返値】rtn: 戻り地
    '=====================================================================================
    Private Function PaletteSave( sFileName As String ) As evnobex.evnobexReturns
        Dim xUtil As evnobex.evnobexXml
        Dim excolor As cExcelColor

        xUtil = New evnobex.evnobexXml

        'ファイルセット
        xUtil.DefaultFileName = sFileName

        ' Occupied slots are written in row-major order, one Color element each. Empty slots are
        ' skipped, so the file holds only real colors. Because PaletteLoad fills from slot 0,
        ' positions are kept only when the occupied slots form a leading run, which extraction and
        ' loading both produce.
        For nX As Integer = 0 To 5
            For nY As Integer = 0 To 9
                ' The R, G and B attributes are added right after CreateElement and before the
                ' next element is created.
                If Not CType( m_arrColorExtent( nX, nY ).pbxColor.Tag, cBackColorLink ).bNothing Then
                    '色がセットされている

                    'セット
                    excolor = m_arrColorExtent( nX, nY )

                    '作成
                    xUtil.CreateElement( xUtil.ElementRoot, "Color" )

                    '色情報
                    xUtil.AddAttribute( "R", excolor.pbxColor.BackColor.R )
                    xUtil.AddAttribute( "G", excolor.pbxColor.BackColor.G )
                    xUtil.AddAttribute( "B", excolor.pbxColor.BackColor.B )

                End If
            Next nY
        Next nX

        'セーブ
        xUtil.Save()

        ' The caller decides whether to report an error from the result left by Save.
        PaletteSave = xUtil.Result

    End Function

    '=====================================================================================
    '透明度なし
    '【引数】
    '--in--
    ' なし
    '
    '--out--
    ' なし
    '【返値】なし
    '=====================================================================================
    Private Sub btnTransparentNon_Click( sender As Object, e As EventArgs ) Handles btnTransparentNon.Click

        ' Opaque: a value of 0 makes the fill or line fully visible again.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            '透明度
            UpdateTransparency( 0.0F )

        End If

    End Sub

    '=====================================================================================
    '透明度半透明
    '【引数】
    '--in--
    'なし
    '
    '--out--
    'なし
    '【返値】なし
    '【備考】透明度30%
    '=====================================================================================
    Private Sub btnTransparencyGo_Click( sender As Object, e As EventArgs ) Handles btnTransparencyGo.Click

        ' The up-down value is a percentage converted to the 0-1 scale; e.g. 30 becomes 0.3.
        If cShapeUtil.isSelectedShapeOver( 1, "" ) Then

            '透明度セット
            UpdateTransparency( CSng( nudTransparency.Value / 100 ) )

        End If

    End Sub

    '=====================================================================================
    '透明度全透明
    '【引数】
    '--in--
    'なし
    '--out--
    ' なし
    '【返値】なし
    '【備考】
    'なし
    '=====================================================================================
    Private Sub btnTransparentFull_Click( sender As Object, e As EventArgs ) Handles btnTransparentFull.Click

        ' 100 is a marker that UpdateTransparency turns into hiding the fill or line instead of
        ' setting a transparency; this button calls it without first checking the selection.
        UpdateTransparency( 100.0F )

    End Sub

    '=====================================================================================
    '透明度更新
    '【引数】Single 透明度 0-1
    '【返値】なし
    '=====================================================================================
    Private Sub UpdateTransparency( nTransparency As Single )
        Dim lShape As List( Of PowerPoint.Shape )
        Dim shp As PowerPoint.Shape

        '選択閉次を取得
        Dim sel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection

        '選択図形を抽出
        lShape = cShapeUtil.SaveSelection()

        '図形ごとにセット
        For nLoop As Integer = 0 To lShape.Count - 1

            ' Select Case True again: the checked radio button chooses whether the fill or the
            ' line is changed.
            Dim bFillOrLine As Boolean = True
            Select Case bFillOrLine

                Case rbtnSurface.Checked
                    '面
                    shp = lShape( nLoop )

                    ' As in DrawColor, the check covers the whole selection, so one failing shape
                    ' stops every change in surface mode.
                    If cShapeUtil.haveLine( sel.ShapeRange ) Then
                        MsgBox( "選択図形に線が含まれています。", MsgBoxStyle.Critical, "塗りつぶしなし" )
                        Exit Sub
                    End If

                    '透明にセット
                    If nTransparency = 100 Then
                        '全透明なら非表示
                        shp.Fill.Visible = MsoTriState.msoFalse
                    Else
                        ' Fill is made visible first so a transparency applied to a hidden fill
                        ' becomes visible; 0 gives an opaque fill.
                        shp.Fill.Visible = MsoTriState.msoTrue
                        '透明度セット
                        shp.Fill.Transparency = nTransparency
                    End If

                Case rbtnLine.Checked
                    '枠線
                    shp = lShape( nLoop )

                    ' In line mode the same 100 marker hides the outline, and any other value is
                    ' set directly as the line transparency.
                    If nTransparency = 100 Then
                        '全透明なら非表示
                        shp.Line.Visible = MsoTriState.msoFalse
                    Else
                        shp.Line.Visible = MsoTriState.msoTrue
                        '透明度セット
                        shp.Line.Transparency = nTransparency
                    End If

            End Select

        Next nLoop

    End Sub

    '=====================================================================================
    'カラーパレットのタブが選択されたら
    '【引数】なし
    '【返値】なし
    '【備考】
    'なし
    '=====================================================================================
    Private Sub tbcColorPalette_SelectedIndexChanged( sender As Object, e As EventArgs) Handles tbcColorPalette.SelectedIndexChanged
        ' The palette file buttons act only on the extraction grid, so they are enabled only while
        ' that tab is shown; pbxInjecter_Click switches to that tab, so they become enabled after
        ' an extraction.
        If tbcColorPalette.SelectedTab Is tpExtraction Then
            'パレットボタンEnable
            pbxPalleteLoad.Enabled = True
            pbxPalleteSave.Enabled = True
            pbxPalleteLoadQuick.Enabled = True
            pbxPalleteSaveQuick.Enabled = True
        Else
            'パレットボタンDisable
            pbxPalleteLoad.Enabled = False
            pbxPalleteSave.Enabled = False
            pbxPalleteLoadQuick.Enabled = False
            pbxPalleteSaveQuick.Enabled = False
        End If
    End Sub

End Class
