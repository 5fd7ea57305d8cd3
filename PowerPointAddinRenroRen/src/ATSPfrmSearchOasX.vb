' Searches a folder for .oasx files and lists each AutoShape whose Tag value matches a regular
' expression, with a thumbnail decoded from its base64 image attribute. Each file is loaded as XML
' through evnobexXml. The owner form, which must be an ATSPfrmWeAutoShape, provides thumbnail
' scaling, slide icons, blank-cell lookup, AutoShape insertion and clipboard copying. Search fills
' the grid. btnAdd_Click sends the file documents of checked rows to the owner, while PasteToSheet
' pastes the current row's matched AutoShape into the active sheet. sDataFolder must be set before
' Load, which copies it into the folder box.
Imports evnobex

Public Class ATSPfrmSearchOasX
    ''' <summary>
    ''' Starting folder, used by Load and by the folder dialog; nothing here writes the text box
    ''' value back into it.
    ''' </summary>
    Private m_sDataFolder As String

    Public Property sDataFolder() As String
        Get
            Return m_sDataFolder
        End Get
        Set(ByVal value As String)
            m_sDataFolder = value
        End Set
    End Property

    Private Sub frmSearchOasX_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Other handlers address columns by index: 0 is this checkbox, 1 the thumbnail and 2 the
        ' file path, so the order of these Add calls must stay.
        dgvSearchResult.Columns.Add(New DataGridViewCheckBoxColumn With {.Width = 20})
        dgvSearchResult.ColumnHeadersVisible = False

        Dim ResultImage As New DataGridViewImageColumn
        ResultImage.Name = "oasx"
        ResultImage.ValuesAreIcons = False
        ' Default image for image cells that have no value of their own.
        ResultImage.Image = New Bitmap(100, 100)
        ResultImage.ImageLayout = DataGridViewImageCellLayout.Normal
        ResultImage.Description = "oasx"
        dgvSearchResult.Columns.Add(ResultImage)

        dgvSearchResult.Columns.Add("File", "ファイル")
        dgvSearchResult.Columns("File").Width = 200
        dgvSearchResult.Columns("File").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        ' The height 64 matches the row height and target height used for thumbnails in Search.
        dgvSearchResult.RowTemplate.Height = 64

        dgvSearchResult.RowHeadersVisible = False
        dgvSearchResult.Columns(1).ReadOnly = True
        dgvSearchResult.Columns(2).ReadOnly = True

        ToolTip1.SetToolTip(pbxCheckAll, "全てチェックする")
        ToolTip1.SetToolTip(pbxUnCheckAll, "全てのチェックを外す")
        ToolTip1.SetToolTip(pbxReverseAll, "全てのチェックを反転する")

        txbFolderName.Text = m_sDataFolder

        cAddinUtility.LocateCenter(Me)

        tsslMessage.Text = ""
    End Sub

    Private Sub btnSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectFolder.Click
        Dim fldr As New FolderBrowserDialog
        fldr.Description = "フォルダを指定してください。"
        fldr.RootFolder = Environment.SpecialFolder.MyComputer
        ' The dialog opens at m_sDataFolder rather than the text box contents, so a folder picked
        ' earlier is not its starting point.
        fldr.SelectedPath = m_sDataFolder
        fldr.ShowNewFolderButton = False


        Dim ret As DialogResult = fldr.ShowDialog(Me)


        If ret = Windows.Forms.DialogResult.OK Then
            txbFolderName.Text = fldr.SelectedPath
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim ret As evnobexReturns
        tsslMessage.Text = ""

        ' Only empty text is rejected; text of spaces reaches Search and fails there when the
        ' folder is listed.
        If txbFolderName.Text.Length = 0 Then
            MsgBox("検索フォルダを入力して下さい", MsgBoxStyle.Exclamation, "oasx検索")
            Return
        End If
        If txbTagWord.Text.Length = 0 Then
            MsgBox("検索語を入力して下さい", MsgBoxStyle.Exclamation, "oasx検索")
            Return
        End If

        ret = Me.Search(txbFolderName.Text, txbTagWord.Text)

        If ret.Code <> 0 Then
            MsgBox(ret.ErrorMessages.Item(0), MsgBoxStyle.Critical, "oasx検索")
            Return
        End If

    End Sub
    ''' <summary>
    ''' Returns code 0 even when nothing matches. Files that fail to load, and AutoShapes whose
    ''' image cannot be decoded, are skipped without a message. sKeyword is a regex pattern, so an
    ''' invalid one ends the search with code 100 partway through and leaves the rows added so far.
    ''' </summary>
    Private Function Search(ByVal sParentFolder As String, ByVal sKeyword As String) As evnobexReturns
        Dim ret As New evnobexReturns
        Dim oFiles As IEnumerable(Of String)
        Try
            ' The file list is read in full here, so folder errors end the search with code 100.
            If ckbxDeepSearch.Checked Then
                oFiles = New List(Of String)(System.IO.Directory.EnumerateFiles(sParentFolder, "*.oasx", IO.SearchOption.AllDirectories))
            Else
                oFiles = New List(Of String)(System.IO.Directory.EnumerateFiles(sParentFolder, "*.oasx", IO.SearchOption.TopDirectoryOnly))
            End If
        Catch ex As Exception
            ret.Code = 100
            ret.AddErrorMessage(ex.Message)
            Return ret
        End Try
        tsslMessage.Text = "検索中..."
        ' Lets the status label repaint before the loop blocks the UI thread.
        Application.DoEvents()
        ' Old results are cleared only after the folder listing succeeds, so a bad folder leaves
        ' them on screen.
        dgvSearchResult.Rows.Clear()

        ' DirectCast throws if the owner is a different form type.
        Dim ownerForm As ATSPfrmWeAutoShape = DirectCast(Me.Owner, ATSPfrmWeAutoShape)
        For Each oFile As String In oFiles
            Dim bFlagError As Boolean = False

            Dim evnobex As New evnobexXml
            evnobex.Load(oFile)
            If evnobex.Result.Code <> 0 Then
                bFlagError = True
            End If
            If Not bFlagError Then
                ' Only AutoShape elements that are direct children of the root element are
                ' searched.
                Dim oAutoShapes As Xml.XmlNodeList = evnobex.ElementRoot.SelectNodes("AutoShape")
                For Each oNodeAutoShape As Xml.XmlElement In oAutoShapes
                    Dim oTags As Xml.XmlNodeList = oNodeAutoShape.SelectNodes("Tag")
                    For Each oNode As Xml.XmlElement In oTags
                        Dim sTagText As String = oNode.GetAttribute("value")
                        Dim oMatches As System.Text.RegularExpressions.MatchCollection
                        Try
                            ' The pattern is parsed here, so an invalid keyword throws on the
                            ' first tag examined. For example, "ab." matches the tag value "abc".
                            oMatches = System.Text.RegularExpressions.Regex.Matches(sTagText, sKeyword)
                        Catch ex As Exception
                            ret.Code = 100
                            ret.AddErrorMessage(ex.Message)
                            Return ret
                        End Try

                        ' A match adds one row for this AutoShape. The Exit For below then leaves
                        ' the Tag loop, so two matching tags still give one row, while three
                        ' matching AutoShapes in a file give three rows.
                        If oMatches.Count > 0 Then
                            Dim byImage As Byte()
                            Dim bmpThumb As Bitmap
                            Try
                                byImage = System.Convert.FromBase64String(oNodeAutoShape.GetAttribute("image"))
                                Using ImageStream As New System.IO.MemoryStream(byImage)
                                    Using imgDecoded As Image = Image.FromStream(ImageStream, True)
                                        ' Copying into a new Bitmap frees it from the stream,
                                        ' which Image.FromStream would otherwise need kept open,
                                        ' so both Using blocks can dispose safely.
                                        bmpThumb = New Bitmap(imgDecoded)
                                    End Using
                                End Using
                            Catch ex As Exception
                                ' Leaves only the Tag loop, so an AutoShape with an undecodable
                                ' image is skipped and the search moves on to the next AutoShape.
                                Exit For
                            End Try
                            Dim row As New DataGridViewRow
                                row.Height = 64
                                row.CreateCells(dgvSearchResult)
                                ' ImageToCellImage may return the same bitmap or a new one. The
                                ' original is disposed only when they differ, so the cell never
                                ' holds a disposed image.
                                Dim bmpThumb2 As Bitmap = ownerForm.ImageToCellImage(bmpThumb, dgvSearchResult.Columns(1).Width, 64).Value
                                If Not Object.ReferenceEquals(bmpThumb2, bmpThumb) Then
                                    bmpThumb.Dispose()
                                End If
                                ' Only AutoShapes that carry a SlidesPackage attribute get the
                                ' owner's slide icon applied to their thumbnail.
                                If oNodeAutoShape.HasAttribute("SlidesPackage") Then
                                    ownerForm.SetSlideIcon(bmpThumb2)
                                End If

                                row.Cells(1).Value = bmpThumb2
                                row.Cells(2).Value = oFile
                                row.Cells(2).Style.WrapMode = DataGridViewTriState.True
                                ' The row keeps the whole file document, so rows from one file
                                ' share it. btnAdd_Click reads it from here; PasteToSheet reads the
                                ' matched AutoShape from the thumbnail cell's Tag.
                                row.Tag = evnobex.xmlDocument
                                row.Cells(1).Tag = oNodeAutoShape
                                dgvSearchResult.Rows.Add(row)
                                Exit For
                            End If
                    Next
                Next
            End If
        Next
        ' Reports the grid's row count as the number of results found.
        tsslMessage.Text = dgvSearchResult.Rows.Count & "個見つかりました。"
        Return ret
    End Function

    ''' <summary>
    ''' For each checked row, gets a fresh blank cell from the owner and inserts the row's whole
    ''' file document at the two values it returns. The first error stops the loop, and shapes
    ''' already added stay.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim ret As evnobexReturns
        Dim ownerForm As ATSPfrmWeAutoShape = DirectCast(Me.Owner, ATSPfrmWeAutoShape)
        For Each row As DataGridViewRow In dgvSearchResult.Rows

            If row.IsNewRow Then
                Continue For
            End If

            ' A checkbox never touched holds Nothing, which converts to False here, so only rows
            ' the user checked are added.
            If row.Cells(0).Value Then
                ret = ownerForm.SearchBlankCell()

                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessages.Item(0), MsgBoxStyle.Exclamation, "検索結果追加")
                    Return
                End If

                ' Values(0) and Values(1) come from SearchBlankCell just above, so the lookup must
                ' run before each insert.
                ret = ownerForm.SetAutoShape("", DirectCast(row.Tag, System.Xml.XmlDocument), ret.Values(0), ret.Values(1))

                If ret.Code <> 0 Then
                    MsgBox(ret.ErrorMessages.Item(0), MsgBoxStyle.Exclamation, "検索結果追加")
                    Return
                End If
            End If
        Next row
        tsslMessage.Text = "ホワイトボードへ追加しました。"
    End Sub

    Private Sub pbxCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxCheckAll.Click
        If dgvSearchResult.Rows.Count = 0 Then Exit Sub
        ' Moves the current cell off the checkbox column so that an edit in progress there ends
        ' before the values are rewritten.
        dgvSearchResult.CurrentCell = dgvSearchResult.CurrentRow.Cells.Item(1)
        For Each row As DataGridViewRow In dgvSearchResult.Rows
            row.Cells(0).Value = True
        Next
    End Sub

    Private Sub pbxUnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxUnCheckAll.Click
        If dgvSearchResult.Rows.Count = 0 Then Exit Sub
        dgvSearchResult.CurrentCell = dgvSearchResult.CurrentRow.Cells.Item(1)
        For Each row As DataGridViewRow In dgvSearchResult.Rows
            row.Cells(0).Value = False
        Next
    End Sub
    Private Sub pbxReverseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxReverseAll.Click
        If dgvSearchResult.Rows.Count = 0 Then Exit Sub
        dgvSearchResult.CurrentCell = dgvSearchResult.CurrentRow.Cells.Item(1)
        For Each row As DataGridViewRow In dgvSearchResult.Rows
            ' A value of Nothing does not equal True, so a box never touched becomes checked.
            If row.Cells(0).Value = True Then
                row.Cells(0).Value = False
            Else
                row.Cells(0).Value = True
            End If
        Next
    End Sub

    Private Sub dgvSearchResult_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvSearchResult.CellMouseDoubleClick
        If (dgvSearchResult.CurrentRow Is Nothing) OrElse (dgvSearchResult.CurrentCell Is Nothing) Then Exit Sub

        ' Pastes only when the current cell is the thumbnail column, judged by CurrentCell rather
        ' than by the clicked cell in e.
        If dgvSearchResult.CurrentCell.ColumnIndex <> 1 Then Exit Sub

        Me.PasteToSheet()
    End Sub

    Private Sub btnToClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToClipboard.Click
        If (dgvSearchResult.CurrentRow Is Nothing) OrElse (dgvSearchResult.CurrentCell Is Nothing) Then Exit Sub

        ' Unlike a double-click, this pastes no matter which column is current.
        Me.PasteToSheet()
    End Sub
    ''' <summary>
    ''' The owner puts the AutoShape on the clipboard, the host's active sheet pastes it, and then
    ''' the clipboard is cleared. Clearing earlier would leave nothing to paste.
    ''' </summary>
    Private Sub PasteToSheet()
        Dim ret As evnobexReturns
        Dim ownerForm As ATSPfrmWeAutoShape = DirectCast(Me.Owner, ATSPfrmWeAutoShape)
        ' Pastes the AutoShape that matched, kept in the thumbnail cell's Tag.
        Dim xmlAutoShape As System.Xml.XmlElement = DirectCast(dgvSearchResult.CurrentRow.Cells(1).Tag, System.Xml.XmlElement)

        ret = ownerForm.SetClipboard(xmlAutoShape)

        If ret.Code <> 0 Then
            tsslMessage.Text = "クリップボードのコピーに失敗しました。"
            Return
        End If

        ' Late-bound call on the host application's active sheet.
        Globals.ThisAddIn.Application.ActiveSheet.Paste()

        System.Windows.Forms.Clipboard.Clear()

        tsslMessage.Text = "シートに貼り付けました。"

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Lets a ShowDialog caller see that the user cancelled.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
