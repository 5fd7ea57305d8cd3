' Sets up a color-reduction filter window: on load it takes the clipboard image as the source, or
' a 1x1 bitmap when the clipboard holds no image, copies it into working bitmaps and preview
' boxes, resets undo, mouse and effect state, and syncs text boxes and timers with the track bars.
' It then builds the layer and color-component grids, makes sure a profile XML file exists at the
' path given through sProfileXmlFile, writing three default profiles if it does not, loads it and
' fills the profile combo box. The write-only properties must be set before the form loads,
' because Load reads m_sProfileXmlFile. Closing asks for confirmation while layers exist unless
' m_bExitFree is set.
Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can bind to these menu items'
    ''' events.
    ''' </summary>
    Friend WithEvents tsmiSketchKindGekigaFine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindGekigaNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindGekigaRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindGekigaVeryRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitFine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitVeryRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 似顔絵調人ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitDarkFine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitDarkNormal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitDarkRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindPortraitDarkVeryRough As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindOilPaint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindCrayon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindColorPencil As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 塗り絵ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindColoringBookFine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSketchKindColoringBook As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblSketchKind As System.Windows.Forms.Label
    Friend WithEvents pbxImageSaveQuick As System.Windows.Forms.PictureBox
    Friend WithEvents pbxImageLoadQuick As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnDistinctiveColorGrayscale As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnDistinctiveColorColor As System.Windows.Forms.RadioButton

#Region "プロパティの設定"

    ''' <summary>
    ''' The caller can only store this path, not read it back; Load uses it as the profile file's
    ''' location, so it must be set before the form is shown.
    ''' </summary>
    Public WriteOnly Property sProfileXmlFile() As String
        Set(value As String)
            m_sProfileXmlFile = value
        End Set
    End Property

    ''' <summary>
    ''' Like sProfileXmlFile, this only stores a path in a field for the form's use.
    ''' </summary>
    Public WriteOnly Property sTempFile() As String
        Set(value As String)
            m_sTempFile = value
        End Set
    End Property

    Public WriteOnly Property sQuickFile() As String
        Set(value As String)
            m_sQuickFile = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The prompt appears only when dgvLayer has at least one row and m_bExitFree is False; an
    ''' empty grid or a set flag lets the form close without asking.
    ''' </summary>
    Private Sub frmImageFilterSimilarColor_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If dgvLayer.Rows.Count > 0 Then
            If m_bExitFree = False Then
                If MsgBox("近似色フィルターを終了しますか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "近似色フィルター") = MsgBoxResult.No Then
                    ' Cancelling the event keeps the form open with its layers intact.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub frmImageFilterSimilarColor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim bmpDest As Bitmap

        ' Clipboard.GetImage returns Nothing when the clipboard holds no image, which leads to the
        ' 1x1 branch below.
        bmpDest = CType(System.Windows.Forms.Clipboard.GetImage(), System.Drawing.Bitmap)
        If bmpDest Is Nothing Then
            ' A 1x1 bitmap keeps every later bitmap copy non-null, and project saving is disabled
            ' because there is no real image to save.
            bmpDest = New System.Drawing.Bitmap(1, 1)
            p_bmpSrc = New evnobex.cEvnobexBitmap(bmpDest)
            pbxProjectSave.Enabled = False
        Else
            p_bmpSrc = New evnobex.cEvnobexBitmap(bmpDest)
        End If

        ' New Bitmap(bmpDest) makes a separate pixel copy, so work done on p_bmpAlt does not
        ' change the source bitmap.
        p_bmpAlt = New evnobex.cEvnobexBitmap(New Bitmap(bmpDest))

        m_imgAtom = New System.Drawing.Bitmap(bmpDest)
        m_imgBinary = Nothing
        m_imgBinaryBackup = Nothing
        ' Each preview box gets its own copy of bmpOrigin rather than sharing one Bitmap instance.
        pbxSource.Image = New System.Drawing.Bitmap(p_bmpSrc.bmpOrigin)
        pbxSourceThumbnail.Image = New System.Drawing.Bitmap(p_bmpSrc.bmpOrigin)
        lblProceed.Text = ""
        lblSketchKind.Text = "マンガ調(綺麗・色枠)人"
        ' Processing, undo and mouse state start empty: undo row -1 with no saved bitmap or
        ' component list, 100 percent zoom, and no mouse button held.
        m_nExecProc = 0
        m_nRowUndo = -1
        m_lstUndoComponentEnable = Nothing
        m_bmpUndo = Nothing
        m_bNoLayer = False
        m_nExpandRate = 100                                         ' 拡大・縮小率
        m_bMouseRight = False
        m_bMouseLeft = False
        m_bMouseLeftLayer = False
        m_bExitFree = False
        m_bUseContour = False
        m_bApplyEffectFirst = True
        rbtnContourSourceSrc.Checked = True
        rbtnMountImageSrc.Checked = True
        ' Text boxes mirror the slider values; the gamma sliders count in tenths, so a slider
        ' value of 10 shows as 1.
        txbContrastBefore.Text = trbContrastBefore.Value
        txbBrightnessBefore.Text = trbBrightnessBefore.Value
        txbGammerBefore.Text = (trbGammerBefore.Value) / 10
        txbContrastAfer.Text = trbContrastAfter.Value
        txbBrightnessAfter.Text = trbBrightnessAfter.Value
        txbGammerAfter.Text = (trbGammerAfter.Value) / 10
        txbContourAfter.Text = trbContourAfter.Value
        txbContourBinaryThresholdAfter.Text = trbContourBinaryThresholdAfter.Value
        txbContourTransparencyAfter.Text = trbContourTransparencyAfter.Value

        ' Every adjustment timer uses a 500 ms interval, and each m_n field records the slider's
        ' starting value.
        tmrBrightnessBefore.Interval = 500
        m_nBrightnessBefore = trbBrightnessBefore.Value
        tmrContrastBefore.Interval = 500
        m_nContrastBefore = trbContrastBefore.Value
        tmrGammerBefore.Interval = 500
        m_nGammerBefore = trbGammerBefore.Value

        tmrBrightnessAfter.Interval = 500
        m_nBrightnessAfter = trbBrightnessAfter.Value
        tmrContrastAfter.Interval = 500
        m_nContrastAfter = trbContrastAfter.Value
        tmrGammerAfter.Interval = 500
        ' The after-gamma value is stored divided by ten, as in its text box.
        m_nGammerAfter = (trbGammerAfter.Value) / 10
        tmrContourAfter.Interval = 500
        m_nContourAfter = trbContourAfter.Value
        tmrContourBinaryThresholdAfter.Interval = 500
        m_nContourBinaryThresholdAfter = trbContourBinaryThresholdAfter.Value
        tmrContourTransparencyAfter.Interval = 500
        m_nContourTransparencyAfter = trbContourTransparencyAfter.Value
        tmrContourReduceColorAfter.Interval = 500
        m_nContourReduceColorAfter = trbContourReduceColorAfter.Value

        ' The layer grid has fixed 32-pixel rows and no header row or column, and the user cannot
        ' resize it.
        dgvLayer.RowTemplate.Height = 32
        dgvLayer.ColumnHeadersVisible = False
        dgvLayer.RowHeadersVisible = False
        dgvLayer.RowHeadersWidth = 30
        dgvLayer.AllowUserToResizeColumns = False
        dgvLayer.AllowUserToResizeRows = False

        Dim sizeItem As Integer = 32
        Dim ImageColumn As DataGridViewImageColumn
        ImageColumn = New DataGridViewImageColumn()
        With ImageColumn
            .Name = "Image"
            .ValuesAreIcons = False
            ' A blank default image replaces the column's built-in missing-image icon for rows
            ' that have no picture yet.
            .Image = New Bitmap(sizeItem, sizeItem)
            .ImageLayout = DataGridViewImageCellLayout.Zoom
            .Description = "イメージ"
            .Width = sizeItem
        End With
        dgvLayer.Columns.Add(ImageColumn)

        ' The second column holds the layer's name as text.
        dgvLayer.Columns.Add("LayerName", "レイヤー")

        m_nLayerPrevRow = -1

        ' The color-component grid holds a check box, a 20-pixel color swatch and an RGB text
        ' column.
        dgvColorComponent.RowTemplate.Height = 20
        dgvColorComponent.ColumnHeadersVisible = False
        dgvColorComponent.RowHeadersVisible = False
        dgvColorComponent.RowHeadersWidth = 30
        dgvColorComponent.AllowUserToResizeColumns = False
        dgvColorComponent.AllowUserToResizeRows = False

        Dim dcCheckBox As New DataGridViewCheckBoxColumn
        dgvColorComponent.Columns.Add(dcCheckBox)
        dcCheckBox.Width = 30

        sizeItem = 20
        ImageColumn = New DataGridViewImageColumn()
        With ImageColumn
            .Name = "Image"
            .ValuesAreIcons = False
            .Image = New Bitmap(sizeItem, sizeItem)
            .ImageLayout = DataGridViewImageCellLayout.Zoom
            .Description = "イメージ"
            .Width = sizeItem
        End With
        dgvColorComponent.Columns.Add(ImageColumn)

        dgvColorComponent.Columns.Add("RGB", "RGB")

        ' The combine button's picture is looked up by key in imglstEtc.
        pbxCombine.Image = imglstEtc.Images("CombineBlack")

        cbxSortOrder.SelectedIndex = 0

        ckbxPenSameColor.Checked = True

        Dim n As Integer
        ' The first seven images of imgLstPen, indexes 0 to 6, become the cut-out pattern choices,
        ' so that list must hold at least seven images.
        For n = 0 To 6
            cbxCutOutPattern.Items.Add(imgLstPen.Images(n))
        Next
        ckbxInsertDisplayImage.Checked = True
        cbxCutOutPattern.SelectedIndex = 0

#Region "プロファイルコンボボックスの設定"

        ' When the profile file is missing, the defaults are written first and the file is then
        ' read back through the same Load path as an existing file.
        p_EvnobexXmlProfile = New evnobex.evnobexXml
        p_EvnobexXmlProfile.DefaultFileName = m_sProfileXmlFile
        If IO.File.Exists(m_sProfileXmlFile) = False Then
            InitProfileXML(p_EvnobexXmlProfile)
            p_EvnobexXmlProfile.Save()
            If p_EvnobexXmlProfile.Result.Code <> 0 Then
                MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, vbCritical, "プロファイルファイル保存")
                ' A failed save leaves Load early, so the profile combo, the sketch kind selection
                ' and the color radio button are never set.
                Exit Sub
            End If
        End If
        ' A failed load exits the same way as a failed save, with the same dialog title.
        p_EvnobexXmlProfile.Load(m_sProfileXmlFile)
        If p_EvnobexXmlProfile.Result.Code <> 0 Then
            MsgBox(p_EvnobexXmlProfile.Result.ErrorMessage, vbCritical, "プロファイルファイル保存")
            Exit Sub
        End If
        ' The combo is filled only from what was just loaded, so it reflects the file on disk.
        RebuildCbxProfile()

        cbxSketchKind.SelectedIndex = 0

#End Region

        rbtnDistinctiveColorColor.Checked = True

    End Sub

    ''' <summary>
    ''' Adds three PROFILE elements under the root: default, pencil and oil paint. Each AddAttribute
    ''' call follows its own CreateElement, so the attributes must stay after that element's
    ''' creation and before the next one. The pencil profile differs from the default only in gray
    ''' 32 and thinning 1; oil paint uses pen 1, pen size 3 and 10 colors.
    ''' </summary>
    Private Sub InitProfileXML(ByVal pEvnobexXmlProfile As evnobex.evnobexXml)
        pEvnobexXmlProfile.CreateElement(pEvnobexXmlProfile.ElementRoot, "PROFILE")
        pEvnobexXmlProfile.AddAttribute("name", PROFILE_NAME_DEFAULT)
        pEvnobexXmlProfile.AddAttribute("pen", "0")
        pEvnobexXmlProfile.AddAttribute("penSize", "1")
        pEvnobexXmlProfile.AddAttribute("penColorSame", "True")
        pEvnobexXmlProfile.AddAttribute("colorNumber", "20")
        pEvnobexXmlProfile.AddAttribute("gray", "-1")
        pEvnobexXmlProfile.AddAttribute("thinning", "0")

        pEvnobexXmlProfile.CreateElement(pEvnobexXmlProfile.ElementRoot, "PROFILE")
        pEvnobexXmlProfile.AddAttribute("name", PROFILE_NAME_PENCIL)
        pEvnobexXmlProfile.AddAttribute("pen", "0")
        pEvnobexXmlProfile.AddAttribute("penSize", "1")
        pEvnobexXmlProfile.AddAttribute("penColorSame", "True")
        pEvnobexXmlProfile.AddAttribute("colorNumber", "20")
        pEvnobexXmlProfile.AddAttribute("gray", "32")
        pEvnobexXmlProfile.AddAttribute("thinning", "1")

        pEvnobexXmlProfile.CreateElement(pEvnobexXmlProfile.ElementRoot, "PROFILE")
        pEvnobexXmlProfile.AddAttribute("name", PROFILE_NAME_OILPAINT)
        pEvnobexXmlProfile.AddAttribute("pen", "1")
        pEvnobexXmlProfile.AddAttribute("penSize", "3")
        pEvnobexXmlProfile.AddAttribute("penColorSame", "True")
        pEvnobexXmlProfile.AddAttribute("colorNumber", "10")
        pEvnobexXmlProfile.AddAttribute("gray", "-1")
        pEvnobexXmlProfile.AddAttribute("thinning", "0")

    End Sub

    ''' <summary>
    ''' Makes one combo item per PROFILE child of the root, taking its display text from
    ''' cCbxItemProfile.sName and keeping the wrapper object as the item's value. With no PROFILE
    ''' elements the list is empty.
    ''' </summary>
    Private Sub RebuildCbxProfile()
        Dim lst As New List(Of evnobex.evnobexComboItem)
        Dim evnobexCbx As New evnobex.evnobexComboBox(cbxProfile)
        Dim evnobexItem As evnobex.evnobexComboItem
        Dim xmNodeList As System.Xml.XmlNodeList = p_EvnobexXmlProfile.ElementRoot.SelectNodes("PROFILE")
        For Each xml As System.Xml.XmlElement In xmNodeList
            Dim cbxItem As New cCbxItemProfile(xml)
            evnobexItem = New evnobex.evnobexComboItem(cbxItem.sName, cbxItem)
            lst.Add(evnobexItem)
        Next

        ' Setting DataSource replaces all existing items with the new list.
        cbxProfile.DataSource = lst
    End Sub

End Class
