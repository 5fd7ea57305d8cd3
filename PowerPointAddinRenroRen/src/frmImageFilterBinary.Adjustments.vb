' Runs the form's color-picking and image-adjustment controls. It builds two grids of color
' swatches at run time and tracks which swatch and which palette box are selected. It fills the
' profile combo box from PROFILE elements in the profile XML and can seed that XML with two
' starting profiles. Sliders for blur, brightness, contrast, gamma and thresholds re-render the
' previews through evnobexBitmap helpers, each only after a timer shows the slider has stopped
' moving. The methods share m_imgAtom, m_imgOrigin, the blur cache and the selection fields, so
' InitColorSelecter and palette selection must run before any swatch click.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports evnobex

Partial Public Class frmImageFilterBinary

    Inherits System.Windows.Forms.Form


#Region "Events"

    ''' <summary>
    ''' DefaultColor set
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitColorSelecter()

        ' The loop builds a grid of 10 columns by 6 rows of swatches in tpColor. Each cell is two
        ' stacked PictureBoxes: an 18-pixel frame box and a 16-pixel color box placed one pixel
        ' inside it, so the frame shows as a one-pixel border. m_arrColor is indexed (row j,
        ' column i) and must already be sized at least 6 by 10.
        Dim pbxBack As System.Windows.Forms.PictureBox
        Dim pbxBase As System.Windows.Forms.PictureBox
        Dim exlColor As cExcelColor
        Dim bkLink As cBackColorLink

        For i As Integer = 0 To 9
            For j As Integer = 0 To 5
                pbxBack = New System.Windows.Forms.PictureBox
                pbxBack.Width = 18
                pbxBack.Height = 18
                ' Worked position: column i = 3 and row j = 2 put the frame at Left 57, Top 39 and
                ' the color box at 58, 40, leaving one pixel of frame visible on every side.
                pbxBack.Left = i * 18 + 3
                pbxBack.Top = j * 18 + 3
                pbxBack.BackColor = Color.White
                tpColor.Controls.Add(pbxBack)

                pbxBase = New System.Windows.Forms.PictureBox
                pbxBase.Width = 16
                pbxBase.Height = 16
                pbxBase.Left = i * 18 + 4
                pbxBase.Top = j * 18 + 4
                pbxBase.Cursor = Cursors.Hand
                pbxBase.BackColor = Color.Black
                tpColor.Controls.Add(pbxBase)

                ' cExcelColor wraps the color box, and the SetColor calls below give each box its
                ' color, so the Black set here shows only if a cell is never assigned.
                exlColor = New cExcelColor(pbxBase)

                m_arrColor(j, i) = exlColor
                ' The color box's Tag carries the link to its frame box, which
                ' ColorLabel_MouseDown uses to find the frame to recolor. The False passed here is
                ' the bNothing flag, so clicks on this box are handled.
                bkLink = New cBackColorLink(pbxBack, False)
                pbxBase.Tag = bkLink

                ' BringToFront keeps the smaller color box above the frame box, which was added
                ' first at overlapping coordinates; otherwise the frame would cover it and take
                ' the clicks.
                pbxBase.BringToFront()
                AddHandler pbxBase.MouseDown, AddressOf ColorLabel_MouseDown
            Next
        Next

        'デフォルト色設定
        m_arrColor(0, 0).SetColor(255, 255, 255)
        ' Each block below fills one column i of m_arrColor, rows 0 through 5, with fixed RGB
        ' values, so all 60 cells are set.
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

        ' The starting selection is row 0, column 1, and its frame turns red to mark it.
        ' m_pbxSelectedColor is set here so that the first click can restore this frame.
        m_pbxSelectedColor = m_arrColor(0, 1).pbxColor
        bkLink = m_pbxSelectedColor.Tag
        pbxBack = bkLink.pbxBack
        pbxBack.BackColor = Color.Red



        ' The second grid has 8 columns by 5 rows in tpClassicColor and uses the same
        ' frame-and-box layout; m_arrClassicColor must be sized at least 5 by 8.
        For i As Integer = 0 To 7
            For j As Integer = 0 To 4
                pbxBack = New System.Windows.Forms.PictureBox
                pbxBack.Width = 18
                pbxBack.Height = 18
                pbxBack.Left = i * 18 + 3
                pbxBack.Top = j * 18 + 3
                pbxBack.BackColor = Color.White
                tpClassicColor.Controls.Add(pbxBack)

                pbxBase = New System.Windows.Forms.PictureBox
                pbxBase.Width = 16
                pbxBase.Height = 16
                pbxBase.Left = i * 18 + 4
                pbxBase.Top = j * 18 + 4
                pbxBase.Cursor = Cursors.Hand
                pbxBase.BackColor = Color.Black
                tpClassicColor.Controls.Add(pbxBase)

                exlColor = New cExcelColor(pbxBase)

                m_arrClassicColor(j, i) = exlColor
                bkLink = New cBackColorLink(pbxBack, False)
                pbxBase.Tag = bkLink

                pbxBase.BringToFront()
                ' This grid hooks Click rather than MouseDown, so a selection here happens when
                ' the button is released, while the first grid reacts when it is pressed.
                AddHandler pbxBase.Click, AddressOf ColorLabel_MouseDown
            Next
        Next

        'デフォルト色設定
        m_arrClassicColor(0, 0).SetColor(0, 0, 0)
        ' Each block assigns one column of m_arrClassicColor, rows 0 through 4, so all 40 cells
        ' get a color.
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

    End Sub

    ''' <summary>
    ''' Color Paint
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ColorLabel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)



        ' The sender is one of the color boxes created in InitColorSelecter, whose Tag holds a
        ' cBackColorLink; any other control would fail the cast or the Tag read.
        Dim pbx As PictureBox = CType(sender, PictureBox)

        Dim bkLink As cBackColorLink = pbx.Tag

        ' A link whose bNothing is True marks a box that ignores clicks; both grids in
        ' InitColorSelecter create their links with False.
        If bkLink.bNothing = True Then Exit Sub

        ' m_pbxPaletteSelected is the palette box chosen in pbxPalette_MouseDown. It must be set
        ' before any swatch click, because its color is written here and again at the end.
        m_pbxPaletteSelected.BackColor = pbx.BackColor


        ' The previous selection's frame takes that swatch's own color, so its border blends in
        ' and only the new selection stands out.
        If m_pbxSelectedColor IsNot Nothing Then
            bkLink = m_pbxSelectedColor.Tag
            bkLink.pbxBack.BackColor = m_pbxSelectedColor.BackColor
        End If

        bkLink = pbx.Tag

        ' The selection frame is normally red. If the clicked swatch is itself pure red (255, 0,
        ' 0), a red frame would not be seen, so white is used instead and the jump skips the red
        ' assignment.
        If pbx.BackColor.R = Color.Red.R Then
            If pbx.BackColor.G = Color.Red.G Then
                If pbx.BackColor.B = Color.Red.B Then
                    bkLink.pbxBack.BackColor = Color.White
                    GoTo Nextproc
                End If
            End If
        End If

        bkLink.pbxBack.BackColor = Color.Red

Nextproc:

        ' Recording the clicked box lets the next click restore this box's frame in the step
        ' above.
        m_pbxSelectedColor = pbx
        m_pbxPaletteSelected.BackColor = m_pbxSelectedColor.BackColor

    End Sub

    ''' <summary>
    ''' Pallette Box Select
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pbxPalette_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Palette boxes keep their frame PictureBox directly in Tag, unlike swatches, which keep a
        ' cBackColorLink. The previous palette frame goes white and the new one red.
        Dim pbx As PictureBox = CType(sender, PictureBox)

        Dim pbxBacks As PictureBox = m_pbxPaletteSelected.Tag
        pbxBacks.BackColor = Color.White
        pbxBacks = pbx.Tag
        pbxBacks.BackColor = Color.Red

        m_pbxPaletteSelected = pbx

        ' Any button other than the left one opens a ColorDialog seeded with the box's current
        ' color, and the box takes the new color only on OK. A left click only selects.
        If e.Button <> MouseButtons.Left Then


            Dim cdl As ColorDialog = New ColorDialog
            cdl.Color = pbx.BackColor
            cdl.AllowFullOpen = True
            cdl.FullOpen = True
            cdl.SolidColorOnly = False
            If cdl.ShowDialog() = Windows.Forms.DialogResult.OK Then
                pbx.BackColor = cdl.Color
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuild
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RebuildCbxProfile()

        ' Builds one combo item per PROFILE element, in document order, and binds the list to
        ' cbxProfile; a root with no PROFILE children binds an empty list.
        Dim evnobexComboItems As New List(Of evnobexComboItem)
        Dim evnobexCbxProfile As New evnobexComboBox(cbxProfile)

        Dim bkgComboItem As evnobexComboItem
        Dim cciProfile As cCbxItemProfile

        ' The relative path "PROFILE" selects only direct children of the root element, not deeper
        ' descendants.
        Dim xnlProfile As System.Xml.XmlNodeList = p_EvnobexXmlProfile.ElementRoot.SelectNodes("PROFILE")

        Dim strName As String
        Dim lBlur As Integer
        Dim lColorNumber As Integer
        Dim kColorIncrement As Integer
        Dim bkgColor0 As Color
        Dim bkgColor1 As Color
        Dim bkgColor2 As Color
        Dim bkgColor3 As Color
        Dim bkgColor4 As Color
        Dim lColorR As Integer
        Dim lColorG As Integer
        Dim lColorB As Integer

        Dim lbt0 As Integer
        Dim lbt1 As Integer
        Dim lbt2 As Integer
        Dim lbt3 As Integer
        Dim lbt4 As Integer

        For Each nodeItem As System.Xml.XmlElement In xnlProfile

            ' Every numeric attribute goes through CInt, so a non-numeric value throws and stops
            ' the rebuild before anything is bound.
            strName = nodeItem.GetAttribute("name")
            lBlur = CInt(nodeItem.GetAttribute("blur"))
            lColorNumber = CInt(nodeItem.GetAttribute("colorNumber"))
            kColorIncrement = CInt(nodeItem.GetAttribute("colorIncrement"))

            lbt0 = CInt(nodeItem.GetAttribute("bt0"))
            lbt1 = CInt(nodeItem.GetAttribute("bt1"))
            lbt2 = CInt(nodeItem.GetAttribute("bt2"))
            lbt3 = CInt(nodeItem.GetAttribute("bt3"))
            lbt4 = CInt(nodeItem.GetAttribute("bt4"))


            lColorR = CInt(nodeItem.GetAttribute("cl0R"))
            lColorG = CInt(nodeItem.GetAttribute("cl0G"))
            lColorB = CInt(nodeItem.GetAttribute("cl0B"))
            ' Color.FromArgb throws ArgumentException for any channel outside 0 to 255, so each
            ' cl*R, cl*G and cl*B attribute must stay in that range.
            bkgColor0 = Color.FromArgb(lColorR, lColorG, lColorB)

            lColorR = CInt(nodeItem.GetAttribute("cl1R"))
            lColorG = CInt(nodeItem.GetAttribute("cl1G"))
            lColorB = CInt(nodeItem.GetAttribute("cl1B"))
            bkgColor1 = Color.FromArgb(lColorR, lColorG, lColorB)

            lColorR = CInt(nodeItem.GetAttribute("cl2R"))
            lColorG = CInt(nodeItem.GetAttribute("cl2G"))
            lColorB = CInt(nodeItem.GetAttribute("cl2B"))
            bkgColor2 = Color.FromArgb(lColorR, lColorG, lColorB)

            lColorR = CInt(nodeItem.GetAttribute("cl3R"))
            lColorG = CInt(nodeItem.GetAttribute("cl3G"))
            lColorB = CInt(nodeItem.GetAttribute("cl3B"))
            bkgColor3 = Color.FromArgb(lColorR, lColorG, lColorB)

            lColorR = CInt(nodeItem.GetAttribute("cl4R"))
            lColorG = CInt(nodeItem.GetAttribute("cl4G"))
            lColorB = CInt(nodeItem.GetAttribute("cl4B"))
            bkgColor4 = Color.FromArgb(lColorR, lColorG, lColorB)

            ' cCbxItemProfile bundles all thirteen values; the five colors and the five bt values
            ' pair up by index 0 to 4.
            cciProfile = New cCbxItemProfile(lBlur, lColorNumber, kColorIncrement, bkgColor0, bkgColor1, bkgColor2, bkgColor3, bkgColor4, lbt0, lbt1, lbt2, lbt3, lbt4)

            bkgComboItem = New evnobexComboItem(strName, cciProfile)
            evnobexComboItems.Add(bkgComboItem)
        Next

        ' Setting DataSource replaces the combo's items as a whole, so calling this again after
        ' the XML changes refreshes the list.
        cbxProfile.DataSource = evnobexComboItems

    End Sub

    ''' <summary>
    ''' XmlProfile
    ''' </summary>
    ''' <param name="pEvnobexXmlProfile"></param>
    ''' <remarks></remarks>
    Private Sub InitProfileXML(ByVal pEvnobexXmlProfile As evnobex.evnobexXml)

        ' Seeds the XML with two PROFILE elements that carry identical settings, one named
        ' PROFILE_NAME_DEFAULT and one PROFILE_NAME_PREVIOUS. The attribute names must match the
        ' ones RebuildCbxProfile reads, or loading fails.
        pEvnobexXmlProfile.CreateElement(pEvnobexXmlProfile.ElementRoot, "PROFILE")
        pEvnobexXmlProfile.AddAttribute("name", PROFILE_NAME_DEFAULT)
        pEvnobexXmlProfile.AddAttribute("blur", "0")
        pEvnobexXmlProfile.AddAttribute("colorNumber", "3")
        pEvnobexXmlProfile.AddAttribute("colorIncrement", "64")

        ' The default colors step down through grays of 128, 64, 32, 16 and 0, each paired with
        ' the bt value of the same index below.
        pEvnobexXmlProfile.AddAttribute("cl0R", "128")
        pEvnobexXmlProfile.AddAttribute("cl0G", "128")
        pEvnobexXmlProfile.AddAttribute("cl0B", "128")

        pEvnobexXmlProfile.AddAttribute("cl1R", "64")
        pEvnobexXmlProfile.AddAttribute("cl1G", "64")
        pEvnobexXmlProfile.AddAttribute("cl1B", "64")

        pEvnobexXmlProfile.AddAttribute("cl2R", "32")
        pEvnobexXmlProfile.AddAttribute("cl2G", "32")
        pEvnobexXmlProfile.AddAttribute("cl2B", "32")

        pEvnobexXmlProfile.AddAttribute("cl3R", "16")
        pEvnobexXmlProfile.AddAttribute("cl3G", "16")
        pEvnobexXmlProfile.AddAttribute("cl3B", "16")

        pEvnobexXmlProfile.AddAttribute("cl4R", "0")
        pEvnobexXmlProfile.AddAttribute("cl4G", "0")
        pEvnobexXmlProfile.AddAttribute("cl4B", "0")


        ' The bt values 255, 171, 87, 25 and 0 descend in the same order as the colors above.
        pEvnobexXmlProfile.AddAttribute("bt0", "255")
        pEvnobexXmlProfile.AddAttribute("bt1", "171")
        pEvnobexXmlProfile.AddAttribute("bt2", "87")
        pEvnobexXmlProfile.AddAttribute("bt3", "25")
        pEvnobexXmlProfile.AddAttribute("bt4", "0")

        ' The second profile repeats the first profile's values under its own name.
        pEvnobexXmlProfile.CreateElement(pEvnobexXmlProfile.ElementRoot, "PROFILE")
        pEvnobexXmlProfile.AddAttribute("name", PROFILE_NAME_PREVIOUS)
        pEvnobexXmlProfile.AddAttribute("blur", "0")
        pEvnobexXmlProfile.AddAttribute("colorNumber", "3")
        pEvnobexXmlProfile.AddAttribute("colorIncrement", "64")

        pEvnobexXmlProfile.AddAttribute("cl0R", "128")
        pEvnobexXmlProfile.AddAttribute("cl0G", "128")
        pEvnobexXmlProfile.AddAttribute("cl0B", "128")

        pEvnobexXmlProfile.AddAttribute("cl1R", "64")
        pEvnobexXmlProfile.AddAttribute("cl1G", "64")
        pEvnobexXmlProfile.AddAttribute("cl1B", "64")

        pEvnobexXmlProfile.AddAttribute("cl2R", "32")
        pEvnobexXmlProfile.AddAttribute("cl2G", "32")
        pEvnobexXmlProfile.AddAttribute("cl2B", "32")

        pEvnobexXmlProfile.AddAttribute("cl3R", "16")
        pEvnobexXmlProfile.AddAttribute("cl3G", "16")
        pEvnobexXmlProfile.AddAttribute("cl3B", "16")

        pEvnobexXmlProfile.AddAttribute("cl4R", "0")
        pEvnobexXmlProfile.AddAttribute("cl4G", "0")
        pEvnobexXmlProfile.AddAttribute("cl4B", "0")


        pEvnobexXmlProfile.AddAttribute("bt0", "255")
        pEvnobexXmlProfile.AddAttribute("bt1", "171")
        pEvnobexXmlProfile.AddAttribute("bt2", "87")
        pEvnobexXmlProfile.AddAttribute("bt3", "25")
        pEvnobexXmlProfile.AddAttribute("bt4", "0")

    End Sub


#Region "Before"
    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbBlur_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBlur.Scroll
        ' Every slider here uses the same debounce: Scroll stops the timer, echoes the value into
        ' the text box, pumps pending messages so the box repaints, and restarts the timer. Each
        ' scroll event therefore starts the timer's interval over.
        tmrBlur.Stop()
        txbBlue.Text = trbBlur.Value
        System.Windows.Forms.Application.DoEvents()
        tmrBlur.Start()

    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrtmrBlur_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlur.Tick

        ' The timer is stopped first so it fires once per check. If the slider has moved since the
        ' last tick, the new value goes into m_nBlur and the timer restarts; the work runs only
        ' when two ticks in a row see the same value. Example: m_nBlur is 3 and the slider is at
        ' 5, so this tick stores 5 and waits; the next tick, still at 5, applies.
        tmrBlur.Stop()

        If trbBlur.Value <> m_nBlur Then
            m_nBlur = trbBlur.Value
            tmrBlur.Start()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor

        ' Select Case True runs the first case whose condition holds; if neither tbpAny nor
        ' tbpSingle is selected, nothing is recomputed.
        Select Case True
            Case tbcOperation.SelectedTab Is tbpAny
                ApplyAny()
            Case tbcOperation.SelectedTab Is tbpSingle
                ApplySingle()
        End Select

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbBrightnessBefore_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbBrightnessBefore.Scroll
        tmrBrightnessBefore.Stop()
        txbBrightnessBefore.Text = trbBrightnessBefore.Value
        System.Windows.Forms.Application.DoEvents()
        tmrBrightnessBefore.Start()

    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrBrightnessBefore_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBrightnessBefore.Tick

        ' Same two-tick check as the blur timer, using m_nBrightness. ApplyFilterAllBefore reads
        ' all three before-sliders, so when any one of them settles the image is re-rendered with
        ' the current values of all three.
        tmrBrightnessBefore.Stop()

        If trbBrightnessBefore.Value <> m_nBrightness Then
            m_nBrightness = trbBrightnessBefore.Value
            tmrBrightnessBefore.Start()
            Exit Sub
        End If

        ApplyFilterAllBefore()

    End Sub

    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbContrast_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbContrastBefore.Scroll
        tmrContrastBefore.Stop()
        txbContrast.Text = trbContrastBefore.Value
        System.Windows.Forms.Application.DoEvents()
        tmrContrastBefore.Start()

    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrContrast_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContrastBefore.Tick

        ' The contrast timer runs the same settle check against m_nContrast.
        tmrContrastBefore.Stop()

        If trbContrastBefore.Value <> m_nContrast Then
            m_nContrast = trbContrastBefore.Value
            tmrContrastBefore.Start()
            Exit Sub
        End If

        ApplyFilterAllBefore()

    End Sub

    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbGammerBefore_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbGammerBefore.Scroll
        tmrGammerBefore.Stop()
        txbGammerBefore.Text = trbGammerBefore.Value
        System.Windows.Forms.Application.DoEvents()
        tmrGammerBefore.Start()

    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrGammerBefore_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGammerBefore.Tick

        ' The gamma timer runs the same settle check against m_nGammer.
        tmrGammerBefore.Stop()

        If trbGammerBefore.Value <> m_nGammer Then
            m_nGammer = trbGammerBefore.Value
            tmrGammerBefore.Start()
            Exit Sub
        End If

        ApplyFilterAllBefore()
    End Sub

    ''' <summary>
    ''' Apply
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ApplyFilterAllBefore()

        ' Renders brightness, contrast and gamma onto m_imgAtom and shows separate copies in the
        ' source view and its thumbnail.
        Dim bmpTemp As Bitmap

        Cursor.Current = Cursors.WaitCursor

        bmpTemp = CreateAppliedBasicEffectBefore(trbBrightnessBefore.Value, trbContrastBefore.Value, trbGammerBefore.Value)

        ' m_imgOrigin is not disposed because ApplySingle copies from it; any other previous image
        ' is disposed before it is replaced.
        If pbxSource.Image IsNot Nothing AndAlso pbxSource.Image IsNot m_imgOrigin Then
            pbxSource.Image.Dispose()
        End If
        ' Each picture box gets its own copy, so the temporary bitmap can be disposed and the two
        ' boxes never share one bitmap.
        pbxSource.Image = New Bitmap(bmpTemp)

        If pbxSourceThumbnail.Image IsNot Nothing Then
            pbxSourceThumbnail.Image.Dispose()
        End If
        pbxSourceThumbnail.Image = New Bitmap(bmpTemp)
        bmpTemp.Dispose()

        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    '''  Create Applied BasicEffect
    ''' </summary>
    ''' <param name="nBrightness"></param>
    ''' <param name="nContrast"></param>
    ''' <param name="nGammer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreateAppliedBasicEffectBefore(ByVal nBrightness As Integer, ByVal nContrast As Integer, ByVal nGammer As Integer) As Bitmap

        ' The pipeline copies m_imgAtom, makes white transparent, then applies brightness,
        ' contrast and gamma in that order, disposing each stage's input once the next bitmap
        ' exists. The result is drawn over a white canvas, so transparent areas come back as
        ' white. The caller owns the returned bitmap.
        Dim bmpTemp As Bitmap
        Dim bmpTemp2 As Bitmap
        Dim bmpTemp3 As Bitmap
        Dim bmpNew As Bitmap
        Dim bmpNew2 As Bitmap

        bmpTemp = New Bitmap(m_imgAtom)
        bmpTemp.MakeTransparent(Color.White)

        bmpTemp2 = evnobexBitmap.CreateBmpAppliedBrightness(bmpTemp, nBrightness)
        bmpTemp.Dispose()
        bmpTemp = Nothing
        bmpTemp3 = evnobexBitmap.CreateBmpAppliedContrast(bmpTemp2, nContrast)
        bmpTemp2.Dispose()
        bmpTemp2 = Nothing
        ' The gamma slider value is divided by 10, and VB's / operator yields a Double, so a
        ' slider value of 10 gives gamma 1.0 and 15 gives 1.5.
        bmpTemp = evnobexBitmap.CreateBmpAppliedGamma(bmpTemp3, nGammer / 10)
        bmpTemp3.Dispose()
        bmpTemp3 = Nothing

        bmpNew = bmpTemp

        ' The canvas matches m_imgAtom in size, and the adjusted image is drawn at its origin.
        bmpNew2 = New Bitmap(m_imgAtom.Width, m_imgAtom.Height)

        With Graphics.FromImage(bmpNew2)

            .FillRectangle(Brushes.White, New Rectangle(0, 0, m_imgAtom.Width, m_imgAtom.Height))

            .DrawImage(bmpNew, 0, 0)
            .Dispose()
        End With

        bmpNew.Dispose()
        bmpNew = Nothing

        CreateAppliedBasicEffectBefore = bmpNew2

    End Function
#End Region

#Region "Any"

    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbLayerAny_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbLayerThreshold0.Scroll, trbLayerThreshold1.Scroll, trbLayerThreshold2.Scroll, trbLayerThreshold3.Scroll, trbLayerThreshold4.Scroll

        ' All five threshold sliders share this handler. The sender is mapped to its layer index 0
        ' to 4, and m_arrLayer at that index supplies the matching text box and timer. A sender
        ' that matches none of the five keeps index 0.
        Dim tbxTemp As TrackBar = sender
        Dim lCounter As Integer = 0

        Select Case True
            Case tbxTemp Is trbLayerThreshold0
                lCounter = 0
            Case tbxTemp Is trbLayerThreshold1
                lCounter = 1
            Case tbxTemp Is trbLayerThreshold2
                lCounter = 2
            Case tbxTemp Is trbLayerThreshold3
                lCounter = 3
            Case tbxTemp Is trbLayerThreshold4
                lCounter = 4
        End Select

        Dim tTemp As Timer = m_arrLayer(lCounter).tmrThreshold

        tTemp.Stop()
        m_arrLayer(lCounter).txbThresholdValue.Text = m_arrLayer(lCounter).trbThreshold.Value
        System.Windows.Forms.Application.DoEvents()
        tTemp.Start()
    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrThresholdAny_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrThreshold0.Tick, tmrThreshold1.Tick, tmrThreshold2.Tick, tmrThreshold3.Tick, tmrThreshold4.Tick

        ' The five layer timers use the same sender-to-index mapping.
        Dim tmTemp As Timer = sender
        Dim lCounter As Integer = 0

        Select Case True
            Case tmTemp Is tmrThreshold0
                lCounter = 0
            Case tmTemp Is tmrThreshold1
                lCounter = 1
            Case tmTemp Is tmrThreshold2
                lCounter = 2
            Case tmTemp Is tmrThreshold3
                lCounter = 3
            Case tmTemp Is tmrThreshold4
                lCounter = 4
        End Select

        ' Each layer keeps its own last-seen slider value in m_arrThresholdTemp, so one layer
        ' settling never triggers on another layer's movement.
        tmTemp.Stop()
        'DIMのTRACKBARとは異なる場合
        If m_arrLayer(lCounter).trbThreshold.Value <> m_arrThresholdTemp(lCounter) Then
            '古いvalueが新しいvalueになる
            m_arrThresholdTemp(lCounter) = m_arrLayer(lCounter).trbThreshold.Value
            '再度計測スタート
            tmTemp.Start()
            Exit Sub
        End If
        ' The text box is written again before the redraw, so it shows the value ApplyAny is about
        ' to use.
        m_arrLayer(lCounter).txbThresholdValue.Text = m_arrLayer(lCounter).trbThreshold.Value

        Cursor.Current = Cursors.WaitCursor
        ApplyAny()
        Cursor.Current = Cursors.Default
    End Sub

#End Region

    ''' <summary>
    ''' Draws img through a ColorMatrix that scales each RGB channel around mid-gray; contrast is a
    ''' percentage offset, and 0 leaves the image unchanged. The caller owns the returned bitmap.
    ''' </summary>
    Public Function AdjustContrast(ByVal img As Image, ByVal contrast As Single) As Image

        ' Create a new Bitmap the same size as the image.
        Dim bm As New Bitmap(img.Width, img.Height)
        Dim gr As Graphics = Graphics.FromImage(bm)

        ' Set the contrast.
        Dim c As Single = (100.0F + contrast) / 100.0F
        ' c is squared here. A contrast of 20 gives 1.2, then 1.44, and t = 0.5 × (1 − 1.44) =
        ' −0.22. A channel of 0.5 maps to 0.72 − 0.22 = 0.5 and so stays put, while 0.75 maps to
        ' 0.86. A contrast of −100 gives c = 0 and t = 0.5, turning every pixel mid-gray.
        c *= c
        Dim t As Single = 0.5F * (1 - c)

        ' Make the ColorMatrix.
        Dim mat As New Imaging.ColorMatrix( _
            New Single()() { _
                New Single() {c, 0, 0, 0, 0}, _
                New Single() {0, c, 0, 0, 0}, _
                New Single() {0, 0, c, 0, 0}, _
                New Single() {0, 0, 0, 1, 0}, _
                New Single() {t, t, t, 0, 1}})

        ' Make an ImageAttributes.
        Dim attr As New Imaging.ImageAttributes()
        ' The fifth matrix row adds t to each color channel after scaling, and alpha passes
        ' through unchanged.
        attr.SetColorMatrix(mat)

        ' Draw the result.
        gr.DrawImage(img, _
            New Rectangle(0, 0, img.Width, img.Height), _
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, attr)

        ' Release resources and return the bitmap.
        gr.Dispose()
        attr.Dispose()
        Return bm

    End Function

#Region "Single"
    ''' <summary>
    ''' Scroll
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub trbThresholdSingle_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trbThresholdSingle.Scroll
        ' The single-threshold slider uses the same debounce as the others, settling against
        ' m_nBinary.
        tmrThresholdSingle.Stop()
        txbThresholdSingle.Text = trbThresholdSingle.Value
        System.Windows.Forms.Application.DoEvents()
        tmrThresholdSingle.Start()

    End Sub

    ''' <summary>
    ''' Tick
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tmrThresholdSingle_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrThresholdSingle.Tick
        tmrThresholdSingle.Stop()
        If trbThresholdSingle.Value <> m_nBinary Then
            m_nBinary = trbThresholdSingle.Value
            tmrThresholdSingle.Start()
            Exit Sub
        End If

        Cursor.Current = Cursors.WaitCursor
        ApplySingle()
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Apply Blur
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ApplyBlur(ByVal bmpSrc As Bitmap) As Bitmap

        ' Results are cached in m_arrBmpBlur, keyed only by the blur slider value, so the array
        ' needs an element for the slider's maximum. On a hit bmpSrc is ignored and the cached
        ' bitmap itself is returned, not a copy. On a miss the evnobexBitmap.Blur result is stored
        ' and then returned.
        Dim bmpDst As Bitmap

        If (m_arrBmpBlur(trbBlur.Value) IsNot Nothing) Then
            bmpDst = m_arrBmpBlur(trbBlur.Value)
            ApplyBlur = bmpDst
            Exit Function
        End If

        bmpDst = evnobexBitmap.Blur(bmpSrc, trbBlur.Value, pbxSingleTransparentColor.BackColor)
        m_arrBmpBlur(trbBlur.Value) = bmpDst
        ApplyBlur = bmpDst

    End Function

    Private Sub ApplySingle()

        Dim bmpNew As Bitmap
        ' Copies m_imgOrigin, blurs it through the cache, thresholds it with trbThresholdSingle
        ' into a two-color image, optionally inverts it, then stores and shows the result.
        bmpNew = New Bitmap(m_imgOrigin)

        Dim bmpTemp As Bitmap = ApplyBlur(bmpNew)

        ' When ApplyBlur returns a bitmap, the fresh copy is disposed and the blurred bitmap,
        ' which stays in the cache, becomes the input.
        If bmpTemp IsNot Nothing Then
            bmpNew.Dispose()
            bmpNew = bmpTemp
        End If

        ' The threshold, transparent color and paint color come straight from the slider and the
        ' two color boxes at the time of the call.
        Dim bmpImg As Image = evnobexBitmap.Create2ColorImageGrayscale(bmpNew, trbThresholdSingle.Value, pbxSingleTransparentColor.BackColor, pbxColorPaintSingle.BackColor)

        If ckbxColorReverse.Checked = True Then

            ' Inversion happens only when both the transparent color and the paint color are pure
            ' white or pure black, as tested by RGBCompaire; any other pair of colors ignores the
            ' check box.
            If evnobexBitmap.RGBCompaire(Me.pbxSingleTransparentColor.BackColor, Color.White) OrElse evnobexBitmap.RGBCompaire(Me.pbxSingleTransparentColor.BackColor, Color.Black) Then
                If evnobexBitmap.RGBCompaire(Me.pbxColorPaintSingle.BackColor, Color.White) OrElse evnobexBitmap.RGBCompaire(Me.pbxColorPaintSingle.BackColor, Color.Black) Then
                    Dim bmpReverse As Bitmap = evnobexBitmap.CreateNegativeImage(bmpImg)
                    bmpImg.Dispose()
                    bmpImg = bmpReverse
                End If
            End If

        End If

        ' m_imgBinary and pbxBinary.Image end up referring to the same bitmap object.
        m_imgBinary = bmpImg


        If pbxBinary.Image IsNot Nothing Then
            pbxBinary.Image.Dispose()
        End If

        pbxBinary.Image = bmpImg

    End Sub

    ''' <summary>
    ''' Remove
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RemoveBatchLayerData()

        ' Disposes each layer's bitmap and sets it to Nothing; layers that are already empty are
        ' skipped, so a repeated call changes nothing.
        For Each TempLayer As cLayer In m_arrLayer

            If TempLayer.bmp Is Nothing Then Continue For
            TempLayer.bmp.Dispose()
            TempLayer.bmp = Nothing

        Next


    End Sub

#End Region

#End Region

End Class
