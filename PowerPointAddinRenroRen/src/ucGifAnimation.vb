' A PowerPoint add-in control that builds an animated GIF from slides or shapes the user imports
' into a grid, one frame per row, each row with its own display time. Preview and Save both
' rebuild the source list from the grid and copy the first object to the clipboard. A timer then
' drives a capture loop: each tick reads the clipboard image, resizes it and adds it as a frame,
' then copies the next object and restarts the timer. After the last frame, the
' evnobexGifAnimation encoder produces a stream that is either shown in a preview dialog or
' written to a file. The loop depends on shared fields that InitCreateAGIF must reset before the
' first copy: the source list, the current index, the frame list, the mode and the packed-field
' byte.
Imports System.Windows.Forms
Imports evnobex
Imports evnobex.evnobexXml
Imports evnobex.evnobexSettings
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices.Marshal
Imports Office = Microsoft.Office.Core
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports System.Drawing
Imports System.IO

Public Class ucGifAnimation

    Private p_SysSettings As evnobexSettings
    ''' <summary>
    ''' Keeps each imported shape together with the slide it was selected on, so choosing its row
    ''' can switch to that slide before selecting the shape.
    ''' </summary>
    Private Class cSrcShape
        Private m_Slide As PowerPoint.Slide
        Private m_shape As PowerPoint.Shape
        Public ReadOnly Property Slide() As PowerPoint.Slide
            Get
                Return m_Slide
            End Get
        End Property
        Public ReadOnly Property Shape() As PowerPoint.Shape
            Get
                Return m_shape
            End Get
        End Property
        Public Sub New(ByVal Slide As PowerPoint.Slide, ByVal shape As PowerPoint.Shape)
            m_Slide = Slide
            m_shape = shape
        End Sub
    End Class
    ''' <summary>
    ''' Settings are read from a fixed folder under the roaming application-data directory; if that
    ''' folder is missing, the method stops before the lists and grid are set up.
    ''' </summary>
    Private Sub ucGifAnimation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Initialize
        Dim sSysDir As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        sSysDir += "\WeOfficeAddin\PowerPoint"
        If System.IO.Directory.Exists(sSysDir) = False Then
            MsgBox("システム設定ファイルがありません。", MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End If

        m_bCaptuing = False
        m_sGifFileName = ""
        m_nAfterWidth = 0
        m_nAfterHeight = 0
        m_nMode = 0
        m_lstSrcFrame = New List(Of Object)
        m_lstFrame = New List(Of cAnimationFrame)

        '設定読込
        Dim sSettingFile As String = sSysDir & "\SystemSettingsAddinTool.xml"
        p_SysSettings = New evnobexSettings(sSettingFile)
        Dim sProcWait As String = p_SysSettings.GetValue("AGIF_ProcWaitTime")
        ' A missing or non-numeric stored wait time falls back to 100 ms, which becomes the timer
        ' interval between copying a frame and reading it back.
        If Not IsNumeric(sProcWait) Then
            nudProcWait.Value = 100
        Else
            nudProcWait.Value = CInt(sProcWait)
        End If

        RebuildDgvCut()

        ckbxTranspaent.Checked = True
        ' Index 3 (restore to previous) is the default disposal choice, and transparency starts
        ' switched on.
        cbxDisposaMothod.SelectedIndex = 3    '前に戻す
    End Sub
    ''' <summary>
    ''' Mode 0 runs the same capture loop as OK, but the result goes to a preview dialog and no file
    ''' is written.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        m_nMode = 0
        tmShp.Interval = Convert.ToInt32(nudProcWait.Value)
        If dgvCut.Rows.Count = 0 Then
            MsgBox("図形又はスライドを選択し、取り込んで下さい。", MsgBoxStyle.Exclamation, "アニメーションGIF作成")
            Exit Sub
        End If
        InitCreateAGIF()

        Try
            ' Copy is a late-bound call because the list holds either Slide or Shape objects; the
            ' first tick reads the image this call places on the clipboard.
            m_lstSrcFrame(m_nSrcFrameIndex).Copy()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End Try

        tmShp.Start()
    End Sub
    ''' <summary>
    ''' Mode 1 asks for an output file name and width on the first tick, writes the GIF, and may
    ''' insert it on the slide.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        m_nMode = 1
        tmShp.Interval = Convert.ToInt32(nudProcWait.Value)
        If dgvCut.Rows.Count = 0 Then
            MsgBox("図形又はスライドを選択し、取り込んで下さい。", MsgBoxStyle.Exclamation, "アニメーションGIF作成")
            Exit Sub
        End If
        InitCreateAGIF()

        Try
            m_lstSrcFrame(m_nSrcFrameIndex).Copy()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End Try

        tmShp.Start()
    End Sub
    ''' <summary>
    ''' Holds the Shape or Slide objects in grid order; m_nSrcFrameIndex is the one being captured,
    ''' m_lstFrame the frames captured so far, and m_nMode 0 for preview or 1 for save.
    ''' </summary>
    Private m_lstSrcFrame As List(Of Object)
    Private m_nSrcFrameIndex As Integer
    Private m_lstFrame As List(Of cAnimationFrame)
    Private m_sGifFileName As String
    Private m_nMode As Integer
    Private m_nPackedFields As Byte
    ''' <summary>
    ''' Rebuilds the source list from the grid rows at run time, so reordering with the up and down
    ''' buttons is reflected in the frame order.
    ''' </summary>
    Private Sub InitCreateAGIF()
        m_lstSrcFrame.Clear()
        m_lstFrame.Clear()
        m_nSrcFrameIndex = 0

        For Each dgvRow As DataGridViewRow In dgvCut.Rows
            If TypeOf dgvRow.Tag Is cSrcShape Then
                Dim cShape As cSrcShape = dgvRow.Tag
                m_lstSrcFrame.Add(cShape.Shape)
            Else
                m_lstSrcFrame.Add(dgvRow.Tag)
            End If
        Next

        ' The disposal code (0–3) is shifted into bits 2–4, as in the packed byte of a GIF Graphic
        ' Control Extension; for example, index 2 gives 2 << 2 = &H8. With transparency off, the
        ' byte is 0 whatever the combo shows.
        If ckbxTranspaent.Checked Then
            Select Case cbxDisposaMothod.SelectedIndex
                Case 0
                    m_nPackedFields = 0
                Case 1
                    m_nPackedFields = &H4
                Case 2
                    m_nPackedFields = &H8
                Case 3
                    m_nPackedFields = &HC
            End Select
        Else
            m_nPackedFields = 0
        End If
    End Sub
    Private m_nAfterWidth As Integer
    Private m_nAfterHeight As Integer
    ''' <summary>
    ''' Stopping first keeps the timer from firing again while a dialog or message box is open;
    ''' every early exit below therefore ends the loop.
    ''' </summary>
    Private Sub tmShp_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmShp.Tick
        tmShp.Stop()
        '画像を取得
        Dim cImg As Drawing.Image = System.Windows.Forms.Clipboard.GetImage
        If cImg Is Nothing Then
            MsgBox("処理に失敗しました。", MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End If

        ' Output size is fixed from the first frame only, and every later frame is stretched to
        ' that size.
        If m_nSrcFrameIndex = 0 Then
            If m_nMode = 1 Then
                'アニメーションGIF出力の場合は出力ファイル名を入力
                Dim dlg As New frmGifAnimationSave
                dlg.nImgWidth = cImg.Width
                If dlg.ShowDialog <> DialogResult.OK Then
                    Exit Sub
                End If
                m_sGifFileName = dlg.txbFileName.Text
                m_nAfterWidth = dlg.nudAfterWidth.Value
                ' Height keeps the first frame's aspect ratio using integer division; for example,
                ' an 800x600 capture at width 400 gives 600*400\800 = 300.
                m_nAfterHeight = (cImg.Height * m_nAfterWidth) \ cImg.Width
            Else
                If m_nSrcFrameIndex = 0 Then
                    m_nAfterWidth = cImg.Width
                    m_nAfterHeight = cImg.Height
                End If
            End If
        End If
        ' ResizeImage disposes the clipboard image and returns a new bitmap, so cImg must be
        ' reassigned here.
        cImg = ResizeImage(cImg, m_nAfterWidth, m_nAfterHeight)

        ' Column 1 holds the display time; CUShort below needs a whole value from 0 to 65535.
        If IsNumeric(dgvCut.Item(1, m_nSrcFrameIndex).Value) = False Then
            MsgBox("表示時間が数値ではありません。コマ番号:" & m_nSrcFrameIndex + 1, MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End If

        Dim c As cAnimationFrame = New cAnimationFrame(DirectCast(cImg, Bitmap), CUShort(dgvCut.Item(1, m_nSrcFrameIndex).Value), m_nPackedFields)
        m_lstFrame.Add(c)

        '次のコマ
        m_nSrcFrameIndex += 1
        ' Once the index passes the last source, every frame is captured and the GIF is encoded
        ' from m_lstFrame.
        If m_nSrcFrameIndex > m_lstSrcFrame.Count - 1 Then
            tmShp.Stop()
            Dim fp As IO.MemoryStream
            If ckbxTranspaent.Checked Then
                fp = evnobexGifAnimation.SaveAnimatedGifTransparent(m_sGifFileName, m_lstFrame, nudRepeatTimes.Value, pbxTransparentColor.BackColor)
            Else
                fp = evnobexGifAnimation.SaveAnimatedGif(m_sGifFileName, m_lstFrame, nudRepeatTimes.Value)
            End If
            If m_nMode = 0 Then
                'プレビュー
                Dim dlg As New frmGifAnimationPreview
                dlg.imgGif = Image.FromStream(fp)
                dlg.ShowDialog(Me)
                dlg.Dispose()
            Else
                ' The stream is written as it is: decoding it and saving the image again would
                ' re-encode the frames and drop their delays, disposal and transparency.
                Try
                    IO.File.WriteAllBytes(m_sGifFileName, fp.ToArray())
                Catch ex As Exception
                    MsgBox(ex.Message)
                    Exit Sub
                End Try
                ' The insert offer depends only on the first row: shape imports are offered for
                ' insertion on the active slide, slide imports only get a completion message.
                If TypeOf dgvCut.Rows(0).Tag Is cSrcShape Then
                    If MsgBox("作成完了" & vbCrLf & vbCrLf & "スライドに挿入しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "アニメーションGIF作成") = MsgBoxResult.Yes Then
                        ' The picture is embedded rather than linked, placed at the top-left, and
                        ' then centred.
                        Dim ps As PowerPoint.Shape = cShapeUtil.ActiveSlide().Shapes.AddPicture(m_sGifFileName, Office.MsoTriState.msoFalse, Office.MsoTriState.msoTrue, 0, 0)
                        cShapeUtil.LocateSlideCenter(ps)
                    End If
                Else
                    MsgBox("作成完了", MsgBoxStyle.Information, "アニメーションGIF作成")
                End If
            End If
            Exit Sub
        End If
        ' The next object is copied before the timer restarts, giving the clipboard one interval
        ' to receive its image.
        Try
            m_lstSrcFrame(m_nSrcFrameIndex).Copy()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End Try
        tmShp.Start()
    End Sub
    '''<summary>
    '''  指定サイズに変更する
    '''</summary>
    '''<param name="img"></param>
    '''<param name="nAfterWidth"></param>
    '''<param name="nAfterHeight"></param>
    '''<Returns></Returns>
    Public Function ResizeImage(ByVal img As Image, ByVal nAfterWidth As Integer, ByVal nAfterHeight As Integer) As Bitmap
        ' Draws the source stretched to exactly the requested size with bicubic sampling; the
        ' aspect ratio is whatever the caller computed.
        Dim resizedImg As Bitmap = New Bitmap(nAfterWidth, nAfterHeight)
        Dim g As Graphics = Graphics.FromImage(resizedImg)
        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

        g.DrawImage(img, 0, 0, nAfterWidth, nAfterHeight)

        ' Disposes the input image, so callers must not use it after this call.
        img.Dispose()
        g.Dispose()
        Return resizedImg
    End Function
    Private m_bCaptuing As Boolean
    ''' <summary>
    ''' Clears the grid, its columns and both frame lists, after confirming when rows exist.
    ''' </summary>
    Private Sub pbxNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbxNew.Click
        If dgvCut.Rows.Count > 0 Then
            If MsgBox("編集内容が破棄されますが、よろしいですか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        dgvCut.Rows.Clear()
        RebuildDgvCut()
        m_lstFrame.Clear()
        m_lstSrcFrame.Clear()
    End Sub
    Private Sub pbxImportFrames_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxImportFrames.Click
        ' While this flag is set, the CurrentCellChanged handler does not select objects in
        ' PowerPoint, so adding rows cannot change the selection that is still being read.
        m_bCaptuing = True

        Dim ppSel As PowerPoint.Selection = Globals.ThisAddIn.Application.ActiveWindow.Selection
        Dim nSelCount As Integer
        Select Case ppSel.Type
            Case PowerPoint.PpSelectionType.ppSelectionSlides
                nSelCount = ppSel.SlideRange.Count
            Case PowerPoint.PpSelectionType.ppSelectionShapes
                nSelCount = ppSel.ShapeRange.Count
            Case Else
                MsgBox("図形又はスライドを選択して下さい。", MsgBoxStyle.Exclamation, "アニメーションGIF作成")
                ' Cleared here too because this path exits early.
                m_bCaptuing = False
                Exit Sub
        End Select

        ' PowerPoint ranges are 1-based, so the loop runs from 1 to the count.
        For i As Integer = 1 To nSelCount
            Dim dgvRow As New DataGridViewRow
            dgvRow.CreateCells(dgvCut)
            ' The order number is the row count before adding, so numbering starts at 0 and
            ' continues after existing rows; with two rows present, the new ones get 2, 3 and so
            ' on.
            dgvRow.Cells(0).Value = dgvCut.Rows.Count
            dgvRow.Cells(1).Value = nudDisplayTimeStd.Value
            If ppSel.Type = PowerPoint.PpSelectionType.ppSelectionShapes Then
                ' Shape rows record the slide active at import time; slide rows store the Slide
                ' itself as the Tag.
                dgvRow.Tag = New cSrcShape(cShapeUtil.ActiveSlide(), ppSel.ShapeRange(i))
            Else
                dgvRow.Tag = ppSel.SlideRange(i)
            End If
            dgvCut.Rows.Add(dgvRow)
        Next
        ' Syncs the time editor with the current row, which row adding can move.
        If dgvCut.CurrentCell IsNot Nothing Then
            nudDisplayTime.Value = dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Cells(1).Value
        End If
        m_bCaptuing = False
    End Sub
    ''' <summary>
    ''' Columns are removed from last to first so the remaining indexes stay valid during removal.
    ''' </summary>
    Private Sub RebuildDgvCut()
        dgvCut.Rows.Clear()
        For cnt As Integer = dgvCut.Columns.Count - 1 To 0 Step -1
            dgvCut.Columns.RemoveAt(cnt)
        Next
        dgvCut.RowHeadersVisible = False
        dgvCut.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        dgvCut.ColumnHeadersHeight = 26
        dgvCut.Columns.Add("Number", "順番")
        dgvCut.Columns.Add("Time", "表示時間")
        dgvCut.Columns(0).Width = 40
        dgvCut.Columns(1).Width = 80
        dgvCut.Columns(1).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        dgvCut.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dgvCut.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub
    Private Sub dgvCut_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvCut.CurrentCellChanged
        ' Commits a typed display time before the current cell moves, so the value is kept in its
        ' row.
        If dgvCut.IsCurrentCellDirty Then
            dgvCut.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
        ' Mirrors the grid row into PowerPoint, switching to the shape's slide first when another
        ' slide is active.
        If Not m_bCaptuing Then
            Try
                If dgvCut.CurrentCell IsNot Nothing Then
                    If TypeOf dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Tag Is cSrcShape Then
                        Dim cShape As cSrcShape = dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Tag
                        Dim ps As PowerPoint.Shape = cShape.Shape
                        If cShapeUtil.ActiveSlide() IsNot cShape.Slide Then
                            cShape.Slide.Select()
                        End If
                        ps.Select(Office.MsoTriState.msoTrue)
                    Else
                        CType(dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Tag, PowerPoint.Slide).Select()
                    End If
                    ' Setting this raises nudDisplayTime_ValueChanged, which writes the same value
                    ' back into the row.
                    nudDisplayTime.Value = dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Cells(1).Value
                End If
            Catch ex As Exception
                ' Shown when the stored slide or shape can no longer be selected.
                MsgBox("図形を選択したスライドが表示されいません。", MsgBoxStyle.Exclamation, "アニメーションGIF作成")
            End Try
        End If
    End Sub
    Private Sub dgvCut_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCut.CellValueChanged

        If dgvCut.IsCurrentCellDirty Then
            dgvCut.EndEdit()
        End If
    End Sub
    ''' <summary>
    ''' Only the time and Tag are swapped, so the order-number column stays in place while the item
    ''' moves down one row.
    ''' </summary>
    Private Sub pbxDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxDown.Click
        If dgvCut.CurrentCell IsNot Nothing AndAlso dgvCut.CurrentCell.RowIndex <> dgvCut.Rows.Count - 1 Then
            Dim dgvRowCur As DataGridViewRow = dgvCut.CurrentRow
            Dim sTime As String
            Dim oTag As Object
            Dim dgvRowNext As DataGridViewRow = dgvCut.Rows(dgvCut.CurrentCell.RowIndex + 1)
            sTime = dgvRowCur.Cells(1).Value
            oTag = dgvRowCur.Tag
            dgvRowCur.Cells(1).Value = dgvRowNext.Cells(1).Value
            dgvRowCur.Tag = dgvRowNext.Tag
            dgvRowNext.Cells(1).Value = sTime
            dgvRowNext.Tag = oTag
            ' Moving the current cell makes the selection follow the moved item and raises
            ' CurrentCellChanged, which selects it in PowerPoint.
            dgvCut.CurrentCell = dgvRowNext.Cells(dgvCut.CurrentCell.ColumnIndex)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of pbxDown_Click: swaps the time and Tag with the previous row.
    ''' </summary>
    Private Sub pbxUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxUp.Click
        If dgvCut.CurrentCell IsNot Nothing AndAlso dgvCut.CurrentCell.RowIndex <> 0 Then
            Dim sTime As String
            Dim oTag As Object
            Dim dgvRowCur As DataGridViewRow = dgvCut.CurrentRow
            Dim dgvRowPrev As DataGridViewRow = dgvCut.Rows(dgvCut.CurrentCell.RowIndex - 1)
            sTime = dgvRowPrev.Cells(1).Value
            oTag = dgvRowPrev.Tag
            dgvRowPrev.Cells(1).Value = dgvRowCur.Cells(1).Value
            dgvRowPrev.Tag = dgvRowCur.Tag
            dgvRowCur.Cells(1).Value = sTime
            dgvRowCur.Tag = oTag
            dgvCut.CurrentCell = dgvRowPrev.Cells(dgvCut.CurrentCell.ColumnIndex)
        End If
    End Sub
    ''' <summary>
    ''' Edits made in the numeric box go straight into the current row's time cell.
    ''' </summary>
    Private Sub nudDisplayTime_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDisplayTime.ValueChanged
        If dgvCut.CurrentCell IsNot Nothing Then
            dgvCut.Rows(dgvCut.CurrentCell.RowIndex).Cells(1).Value = nudDisplayTime.Value
        End If
    End Sub
    ''' <summary>
    ''' Saves the wait time to the settings XML; a nonzero Result.Code means the save failed, and
    ''' its message is shown.
    ''' </summary>
    Private Sub pbxProcWait_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxProcWait.Click

        p_SysSettings.SetValue("AGIF_ProcWaitTime", CStr(Me.nudProcWait.Value))
        p_SysSettings.Save()
        If p_SysSettings.Result.Code <> 0 Then
            MsgBox(p_SysSettings.Result.ErrorMessage, MsgBoxStyle.Critical, "アニメーションGIF作成")
            Exit Sub
        End If
        MsgBox("保存しました。", MsgBoxStyle.Information, "アニメーションGIF作成")
    End Sub

    ''' <summary>
    ''' The transparent-colour picker and disposal method only apply with transparency, so both are
    ''' enabled only while it is checked.
    ''' </summary>
    Private Sub ckbxTranspaent_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbxTranspaent.CheckedChanged
        If ckbxTranspaent.Checked Then
            pbxInjecter.Enabled = True
            cbxDisposaMothod.Enabled = True
        Else
            pbxInjecter.Enabled = False
            cbxDisposaMothod.Enabled = False
        End If
    End Sub

    Private Sub pbxInjecter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxInjecter.Click
        If cShapeUtil.isSelectedShapeOnly(1, "") Then
            ' RGB returns an OLE colour value, which ColorTranslator.FromOle converts into the
            ' .NET colour used as the transparent colour.
            Dim nFillColor As Integer = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1).Fill.ForeColor.RGB
            pbxTransparentColor.BackColor = ColorTranslator.FromOle(nFillColor)
        End If
    End Sub
End Class
