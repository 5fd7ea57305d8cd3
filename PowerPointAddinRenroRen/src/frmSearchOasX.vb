' Searches a folder, and optionally all its subfolders, for .oasx files. Each file is loaded as
' XML through evnobexXml, and the search word is matched as a regular expression against the value
' attribute of every Tag under each AutoShape element. For each matching AutoShape, its base64
' image attribute is decoded into a thumbnail that fits the image column, with a slide icon
' overlaid when a SlidesPackage attribute exists, and added as a grid row. The row's image cell
' Tag holds the AutoShape element. Double-clicking that cell or pressing the clipboard button
' rebuilds clipboard data from the element's base64 attributes and pastes it into the active
' PowerPoint slide.
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Text.RegularExpressions
Imports System.Xml
Imports evnobex

Public Class frmSearchOasX
    ''' <summary>
    ''' With a 100x64 cell the drawable box becomes 85x54, because 64 × 0.85 = 54.4 is truncated by
    ''' the Integer conversion.
    ''' </summary>
    Const CELL_IMAGE_AREA_RATE As Double = 0.85 'セルの何割までをイメージが占有すべきかの係数

    ''' <summary>
    ''' Set by the caller before the form loads. Load copies it into the folder box, and the folder
    ''' dialog starts from it. Choosing a new folder does not change it, because Search reads the
    ''' text box instead.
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

    Private Sub frmSearchOasX_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'ヘッダー非表示
        dgvSearchResult.ColumnHeadersVisible = False
        '画像列が先頭のイメージ列を作る
        Dim col1 As New DataGridViewImageColumn
        col1.Name = "oasx"
        col1.ValuesAreIcons = False
        ' A blank bitmap shown for image cells that have no value, so they do not display the
        ' default missing-image glyph.
        col1.Image = New Bitmap(100, 100)
        col1.ImageLayout = DataGridViewImageCellLayout.Normal
        col1.Description = "oasx"
        dgvSearchResult.Columns.Add(col1)
        'ファイル名のテキスト列
        dgvSearchResult.Columns.Add("File", "ファイル")
        dgvSearchResult.Columns("File").Width = 200
        '列を折り返しで表示する
        dgvSearchResult.Columns("File").DefaultCellStyle.WrapMode = DataGridViewTriState.True
        'セルの高さ
        dgvSearchResult.RowTemplate.Height = 64
        '行ヘッダ非表示
        dgvSearchResult.RowHeadersVisible = False
        'セルを手動で編集させない
        dgvSearchResult.Columns(0).ReadOnly = True
        dgvSearchResult.Columns(1).ReadOnly = True

        ToolTip1.SetToolTip(pbxCheckAll, "全てチェックする")
        ToolTip1.SetToolTip(pbxUnCheckAll, "全てのチェックを外す")
        ToolTip1.SetToolTip(pbxReverseAll, "全てのチェックを反転する")

        'フォルダー名は起動時から分かっている
        txbFolderName.Text = m_sDataFolder

        cAddinUtility.LocateCenter(Me)

        tsslMessage.Text = ""
    End Sub

    Private Sub btnSelectFolder_Click(sender As Object, e As EventArgs) Handles btnSelectFolder.Click
        Dim fbd As New FolderBrowserDialog
        fbd.Description = "フォルダを指定してください。"

        'ルートはコンピューター
        fbd.RootFolder = System.Environment.SpecialFolder.MyComputer
        '最初に選択されているフォルダー
        fbd.SelectedPath = m_sDataFolder
        '「新しいフォルダ」ボタンを表示しない
        fbd.ShowNewFolderButton = False

        ' Only OK updates the text box. Cancelling keeps whatever folder was typed or shown
        ' before.
        If fbd.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txbFolderName.Text = fbd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Both boxes must be non-empty before searching. On failure only the first error message is
    ''' shown.
    ''' </summary>
    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        Dim evnobexRtn As evnobexReturns

        tsslMessage.Text = ""

        If txbFolderName.Text.Length = 0 Then
            MsgBox("検索フォルダを入力して下さい", MsgBoxStyle.Exclamation, "oasx検索")
            Exit Sub
        End If

        If txbTagWord.Text.Length = 0 Then
            MsgBox("検索語を入力して下さい", MsgBoxStyle.Exclamation, "oasx検索")
            Exit Sub
        End If

        evnobexRtn = Search(txbFolderName.Text, txbTagWord.Text)
        If evnobexRtn.Code <> evnobexReturnsCode.evnobexRtnSucceeded Then
            MsgBox(evnobexRtn.ErrorMessages(0), MsgBoxStyle.Critical, "oasx検索")
        End If
    End Sub

    ''' <summary>
    ''' Returns a failed result only when the folder cannot be enumerated or the keyword is not a
    ''' valid regular expression. Files that fail to load are skipped without reporting. Because the
    ''' keyword is used as a pattern, "a.b" also matches "axb".
    ''' </summary>
    Private Function Search(sParentFolder As String, sKeyword As String) As evnobexReturns
        Dim evnobexRtn As New evnobexReturns

        'チェック時は開始フォルダー直下および全てのサブ フォルダーを検索する
        Dim files As IEnumerable(Of String)
        Try
            If ckbxDeepSearch.Checked Then
                files = Directory.GetFiles(sParentFolder, "*.oasx", SearchOption.AllDirectories)
            Else
                files = Directory.GetFiles(sParentFolder, "*.oasx", SearchOption.TopDirectoryOnly)
            End If
        Catch ex As Exception
            evnobexRtn.Code = evnobexReturnsCode.evnobexRtnFailed
            evnobexRtn.AddErrorMessage(ex.Message)
            Search = evnobexRtn
            Exit Function
        End Try

        ' DoEvents lets the status label repaint before the possibly long loop over files begins.
        tsslMessage.Text = "検索中..."
        Application.DoEvents()

        ' Earlier results are cleared here. An invalid pattern exits later, after this point, and
        ' leaves the status text at the searching message.
        dgvSearchResult.Rows.Clear()

        '1個のファイル取得
        For Each strFile As String In files
            Dim bFailed As Boolean = False
            Dim mybptXml As New evnobexXml
            '全体をロード
            mybptXml.Load(strFile)
            If mybptXml.Result.Code <> evnobexReturnsCode.evnobexRtnSucceeded Then
                bFailed = True
            End If
            If Not bFailed Then
                Dim xmlListAutoShape As XmlNodeList = mybptXml.ElementRoot.SelectNodes("AutoShape")
                '2個のAutoShapeノードを配列から取得
                For Each xmlElmAutoShape As XmlElement In xmlListAutoShape
                    '3個のTagノードの配列をグリッド行オブジェクトに加える
                    Dim xmlListTag As XmlNodeList = xmlElmAutoShape.SelectNodes("Tag")
                    For Each xmlElmTag As XmlElement In xmlListTag
                        Dim sValue As String = xmlElmTag.GetAttribute("value")
                        Dim rgx As MatchCollection
                        Try
                            ' A bad pattern throws on the first Tag that is tested. So a folder
                            ' containing no AutoShape tags never reports an invalid pattern.
                            rgx = Regex.Matches(sValue, sKeyword)
                        Catch ex As Exception
                            evnobexRtn.Code = evnobexReturnsCode.evnobexRtnFailed
                            evnobexRtn.AddErrorMessage(ex.Message)
                            Search = evnobexRtn
                            Exit Function
                        End Try
                        ' The first matching Tag decides the AutoShape. The Exit For at the end of
                        ' this block stops scanning its other tags, so each AutoShape adds at most
                        ' one row, while a file with several matching AutoShapes adds several
                        ' rows.
                        If rgx.Count > 0 Then
                            Dim sBase64 As String
                            Dim imgAutoShape As Bitmap
                            Dim byBuf() As Byte
                            Dim stmZip As MemoryStream
                            Try
                                'image属性からbase64文字列をデコードしてbmpに変換
                                sBase64 = xmlElmAutoShape.GetAttribute("image")
                                byBuf = Convert.FromBase64String(sBase64)
                                stmZip = New MemoryStream(byBuf)
                                imgAutoShape = Image.FromStream(stmZip, True)

                            Catch ex As Exception
                                ' An AutoShape whose image cannot be decoded is skipped without
                                ' adding a row. The exit leaves only its Tag loop, so the file's
                                ' remaining AutoShapes are still checked.
                                Exit For
                            End Try

                            Dim drow As New DataGridViewRow
                            drow.Height = 64
                            ' CreateCells gives the row one cell per grid column, so Cells(0) and
                            ' Cells(1) exist before their values are set below.
                            drow.CreateCells(dgvSearchResult)

                            ' The box size comes from the image column's width and a height of 64.
                            Dim imgDisp As Bitmap = DirectCast(ImageToCellImage(imgAutoShape, dgvSearchResult.Columns(0).Width, 64).Value, Bitmap)
                            ' The thumbnail is a separate bitmap drawn from the decoded image, so
                            ' the source image and its stream can be released here. The stream
                            ' must outlive the image, which is why it is disposed second.
                            imgAutoShape.Dispose()
                            stmZip.Dispose()
                            If xmlElmAutoShape.HasAttribute("SlidesPackage") Then
                                'PPTが含まれていればアイコンをかぶせる
                                SetSlideIcon(imgDisp)
                            End If
                            drow.Cells(0).Value = imgDisp
                            drow.Cells(1).Value = strFile
                            drow.Cells(1).Style.WrapMode = DataGridViewTriState.True
                            'クリックされた時にすぐに使えるようにOASXのコピーを添えておく
                            drow.Tag = mybptXml.xmlDocument
                            drow.Cells(0).Tag = xmlElmAutoShape
                            'セルにイメージとテキスト値を設定してから行オブジェクトを行コレクションに追加
                            dgvSearchResult.Rows.Add(drow)
                            Exit For
                        End If
                    Next
                Next
            End If
        Next

        tsslMessage.Text = dgvSearchResult.Rows.Count & "個見つかりました。"

        Search = evnobexRtn
    End Function

    ''' <summary>
    ''' Returns a bitmap always sized to the box, with the image scaled to fit and centred. Example
    ''' for a 100x64 cell, giving an 85x54 box: a 200x100 image first gets scale 54/100 = 0.54,
    ''' making it 108 wide, which exceeds 85. So the scale becomes 85/200 = 0.425, the size becomes
    ''' 85x42, and it is drawn at left 0, top 6. A 40x30 image fits, so it stays at scale 1 and is
    ''' drawn at 22,12.
    ''' </summary>
    Public Function ImageToCellImage(img As Image, nCellWidth As Integer, nCellHeight As Integer) As evnobexReturns
        Dim evnobexRtn As New evnobexReturns
        evnobexRtn.Value = Nothing

        'セルの最大サイズ
        Dim nBoxWidth As Integer = nCellWidth * CELL_IMAGE_AREA_RATE
        Dim nBoxHeight As Integer = nCellHeight * CELL_IMAGE_AREA_RATE
        Dim nScale As Decimal = 0.0
        Dim nFitWidth As Integer
        Dim nFitHeight As Integer

        'イメージがセルに収まるのなら原寸にする
        If nBoxWidth >= img.Width AndAlso
                nBoxHeight >= img.Height Then
            'イメージ原寸
            nScale = 1.0
            nFitWidth = img.Width
            nFitHeight = img.Height
        Else
            'セル全体の高さにイメージを収めるスケールを第一候補にする
            nScale = nBoxHeight / img.Height
            'イメージ幅を基準にする
            nFitWidth = (img.Width * nScale)
            nFitHeight = nBoxHeight
            If nFitWidth > nBoxWidth Then
                'イメージ高さを基準にする
                nScale = nBoxWidth / img.Width
                nFitWidth = nBoxWidth
                nFitHeight = (img.Height * nScale)
            End If
        End If

        'セル画像オブジェクト作成
        Dim cellImage As New Bitmap(nBoxWidth, nBoxHeight)
        Dim g As Graphics = Graphics.FromImage(cellImage)
        '品質を優先
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
        'セル内でイメージを上下左右中央にする
        Dim nPosLeft As Integer = (nBoxWidth - nFitWidth) / 2
        Dim nPosTop As Integer = (nBoxHeight - nFitHeight) / 2
        g.DrawImage(img _
                    , nPosLeft _
                    , nPosTop _
                    , img.Width * nScale _
                    , img.Height * nScale)
        g.Dispose()

        evnobexRtn.Value = cellImage
        ImageToCellImage = evnobexRtn
    End Function

    ''' <summary>
    ''' Draws the "slide" image from ImageList1 directly onto the given bitmap, changing it in
    ''' place. The icon's bottom-right corner meets the bitmap's, and the icon is cropped if it is
    ''' larger than the bitmap.
    ''' </summary>
    Public Sub SetSlideIcon(imgDisp As Bitmap)
        'スライドのアイコンを右下にかぶせる
        Dim slide As Image = ImageList1.Images("slide")
        Dim g As Graphics = Graphics.FromImage(imgDisp)
        g.DrawImage(slide _
                                    , imgDisp.Width - slide.Width _
                                    , imgDisp.Height - slide.Height)
        g.Dispose()
    End Sub

    Private Sub dgvSearchResult_CellMouseDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvSearchResult.CellMouseDoubleClick
        '選択されたのが、イメージ列ならば
        If dgvSearchResult.CurrentRow IsNot Nothing AndAlso
            dgvSearchResult.CurrentCell IsNot Nothing Then
            ' Only a double-click on the image column pastes. A double-click on the file name cell
            ' does nothing.
            If dgvSearchResult.CurrentCell.ColumnIndex = 0 Then
                PasteToSheet()
                tsslMessage.Text = "シートに貼り付けました。"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the double-click, this pastes the current row's shape whichever column is selected.
    ''' </summary>
    Private Sub btnToClipboard_Click(sender As Object, e As EventArgs) Handles btnToClipboard.Click
        If dgvSearchResult.CurrentRow IsNot Nothing AndAlso
            dgvSearchResult.CurrentCell IsNot Nothing Then
            PasteToSheet()
            tsslMessage.Text = "シートに貼り付けました。"
        End If
    End Sub

    ''' <summary>
    ''' The clipboard is filled, pasted from into the active slide, then cleared. Any clipboard
    ''' content the user had before is gone afterwards.
    ''' </summary>
    Private Sub PasteToSheet()
        ' The shape pasted is the matched AutoShape element stored in the image cell's Tag.
        Dim xmlElmAutoShape As Xml.XmlElement = DirectCast(dgvSearchResult.CurrentRow.Cells(0).Tag, Xml.XmlElement)
        Dim evnobexRtn As evnobexReturns = SetClipboard(xmlElmAutoShape)
        If evnobexRtn.Code <> evnobexReturnsCode.evnobexRtnSucceeded Then
            tsslMessage.Text = "クリップボードのコピーに失敗しました。"
            Exit Sub
        End If
        cShapeUtil.ActiveSlide().Shapes.Paste()
        Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Each attribute present is decoded and placed under the clipboard format name PowerPoint
    ''' reads for shapes, themes or slide packages. The image is added as a plain bitmap too. No
    ''' path here changes the returned code, and a decoding exception propagates to the caller.
    ''' </summary>
    Public Function SetClipboard(xmlElmAutoShape As Xml.XmlElement) As evnobexReturns
        Dim evnobexRtn As New evnobexReturns

        Dim data As New DataObject

        If xmlElmAutoShape.HasAttribute("value") Then
            Dim stxml As IO.MemoryStream = xmlElmToMemoryStream(xmlElmAutoShape, "value")
            data.SetData("Art::GVML ClipFormat", stxml)
        End If

        If xmlElmAutoShape.HasAttribute("Theme") Then
            Dim stTheme As System.IO.MemoryStream = xmlElmToMemoryStream(xmlElmAutoShape, "Theme")
            data.SetData("PowerPoint 12.0 Internal Theme", stTheme)
        End If

        If xmlElmAutoShape.HasAttribute("SlidesPackage") Then
            Dim stSlidesPackage As System.IO.MemoryStream = xmlElmToMemoryStream(xmlElmAutoShape, "SlidesPackage")
            data.SetData("PowerPoint 14.0 Slides Package", stSlidesPackage)
        End If

        'v2.5.5
        If xmlElmAutoShape.HasAttribute("image") Then
            Dim img As Image = Image.FromStream(xmlElmToMemoryStream(xmlElmAutoShape, "image"), True)
            data.SetData(DataFormats.Bitmap, img)
        End If

        ' Passing True keeps the data on the clipboard even after this process exits.
        Clipboard.SetDataObject(data, True)

        SetClipboard = evnobexRtn
    End Function

    ''' <summary>
    ''' Decodes the named base64 attribute into a new stream positioned at its start. The caller
    ''' owns the stream.
    ''' </summary>
    Private Function xmlElmToMemoryStream(xmlElmAutoShape As Xml.XmlElement, sAttribute As String) As System.IO.MemoryStream
        Dim stThemeZip As System.IO.MemoryStream
        Dim sBase64 As String
        Dim byBuf() As Byte
        sBase64 = xmlElmAutoShape.GetAttribute(sAttribute)
        byBuf = Convert.FromBase64String(sBase64)
        stThemeZip = New System.IO.MemoryStream(byBuf)
        xmlElmToMemoryStream = stThemeZip
    End Function

    ''' <summary>
    ''' Closing with Cancel tells the caller that nothing was chosen through the dialog result.
    ''' Pasting happens earlier and independently of this.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
