' Browses a library of shape files: a folder tree rooted under the user's Documents folder sits
' beside a three-column grid of thumbnails built from the .oasx files in the selected folder. Each
' .oasx is an XML document whose AutoShape element holds base64 clipboard payloads (value, Theme,
' SlidesPackage) and a PNG preview in image. Registering copies the current slide selection and
' encodes those clipboard formats into a new document. Pasting decodes them back onto the
' clipboard and pastes into the active presentation. Selecting a folder node rebuilds the grid,
' and each cell's Tag holds the cAutoShapeInfo (file path, document, image) that every menu
' handler reads. pSysSettings must be assigned before Load, because Load reads the saved MyFolder
' path from it; copy, cut and paste of files between folders go through a private clipboard
' record.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml

''' <summary>
''' State shared across the event handlers: the current root path, the MyFolder node and its path,
''' and the one node whose back color is changed while the tree lacks focus.
''' </summary>
Public Class ucAutoShape
#Region "Members"
    '列数(Members)
    Const SHAPE_LIST_COLUMNS As Integer = 3
    ''' <summary>
    ''' Share of the cell width and height given to the thumbnail; with 64-pixel cells the drawing
    ''' area is 54 by 54 pixels, because 64 * 0.85 = 54.4 is rounded down on conversion to Integer.
    ''' </summary>
    Const CELL_IMAGE_AREA_RATE As Double = 0.85
    ''' <summary>
    ''' Values written to the oper attribute of the clipboard record; PasteClipFile deletes the
    ''' source file only when it reads back the Cut value.
    ''' </summary>
    Const CLIP_FILE_OPER_CUT As String = "Cut"
    Const CLIP_FILE_OPER_COPY As String = "Copy"
    ''' <summary>
    ''' Private clipboard format under which ClipFile stores the file record; the menus enable file
    ''' paste only when the clipboard contains this format.
    ''' </summary>
    Const CLIPBOARD_ITEM_NAME As String = "WeAutoShapeItem"
    'ルートフォルダ(Members)
    Dim m_sRootFolder As String
    '製品として起動時True(Members)
    Dim m_bProduct As Boolean
    'マイフォルダ(Members)
    Dim m_sMyFolder As String
    'マイフォルダ TVNode(Members)
    Dim m_tvNodeMyFolder As TreeNode
    '
    Dim p_SysSettings As evnobex.evnobexSettings
    'Folder選択時背景色(Members)
    Dim m_colorBackup As Color
    '
    Dim m_tvNodeFocus As TreeNode

    ''' <summary>
    ''' Settings store that supplies and saves the MyFolder path; Load reads from it, so it has to
    ''' be set before the control is shown.
    ''' </summary>
    Public WriteOnly Property pSysSettings As evnobex.evnobexSettings
        Set(ByVal value As evnobex.evnobexSettings)
            p_SysSettings = value
        End Set
    End Property

    ''' <summary>製品として起動時True</summary>
    Public WriteOnly Property bProduct As Boolean
        Set(ByVal value As Boolean)
            ' Gates registration from the current slide selection in both context menus.
            m_bProduct = value
        End Set
    End Property

#End Region

#Region "通常処理 (フォーム関係)"
    '-----------------------------------------
    ' WeAutoShapeオーガナイザー表示
    '-----------------------------------------
    Private Sub wwAutoShape_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        'ルートフォルダ作成(Load)
        m_sRootFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
        ' Load always starts from this fixed subfolder of Documents; a root picked later with the
        ' toolbar button replaces it only in memory.
        m_sRootFolder &= "\WeOffice\WeAutoShape\Data"
        '存在しない場合は作成
        If IO.Directory.Exists(m_sRootFolder) = False Then
            ' CreateDirectory also creates any missing parent folders, so the first run gets the
            ' whole path.
            IO.Directory.CreateDirectory(m_sRootFolder)
        End If

        'カラム作成(Load)
        SetColumns()

        'セルプロパティー設定(Load)
        dgvImage.RowTemplate.Height = 64
        ' Headers and user resizing are turned off so every cell stays the 64-pixel square that
        ' ImageToCellImage scales into.
        dgvImage.ColumnHeadersVisible = False
        dgvImage.RowHeadersVisible = False
        dgvImage.RowHeadersWidth = 30
        dgvImage.AllowUserToResizeColumns = False
        dgvImage.AllowUserToResizeRows = False

        'ルートフォルダノード追加(Load)
        AddNode(tvFolder.Nodes, m_sRootFolder)
        ' AddNode has already loaded the whole tree recursively, so expanding the root only
        ' reveals its first level.
        tvFolder.Nodes.Item(0).Expand()
        ' Cleared before SetColorSelectedFolder runs, so the GotFocus handler has no stale node to
        ' restore.
        m_tvNodeFocus = Nothing
        ' Must come after AddNode, because it searches the freshly built tree for the saved path.
        SetMyFolderFromSettings()
        ' Assigning a node other than the current selection raises AfterSelect, which builds the
        ' thumbnail grid for that folder.
        tvFolder.SelectedNode = m_tvNodeMyFolder
        m_tvNodeMyFolder.Expand()

        'フォルダー選択用背景色取得
        SetColorSelectedFolder()

    End Sub

    '---------------------------------------------------------------
    'セルにイメージを収めるカラムを作成 (フォーム関係)
    '---------------------------------------------------------------
    Private Sub SetColumns()
        ' Drops every column and adds SHAPE_LIST_COLUMNS image columns named Image0 to Image2,
        ' each 64 pixels wide. BuildCellsFromFile calls this first on every refresh, so rows are
        ' always built against a fresh set of columns.
        Dim imgCol As DataGridViewImageColumn
        dgvImage.Columns.Clear()
        For i As Integer = 0 To (SHAPE_LIST_COLUMNS - 1)
            imgCol = New DataGridViewImageColumn
            imgCol.Name = "Image" & i
            imgCol.ValuesAreIcons = False
            ' The column default image is a blank 64 by 64 bitmap, so empty slots in the last row
            ' show as blank space.
            imgCol.Image = New Bitmap(64, 64)
            ' Normal layout draws the cell bitmap unscaled; ImageToCellImage has already sized it
            ' to fit.
            imgCol.ImageLayout = DataGridViewImageCellLayout.Normal
            imgCol.Description = "イメージ"
            imgCol.Width = 64
            dgvImage.Columns.Add(imgCol)
        Next
    End Sub

    '--------------------------------------
    'TreeNodeにフォルダを追加する (フォーム関係)
    '--------------------------------------
    Public Sub AddNode(ByVal Nodes As TreeNodeCollection, ByVal sFolder As String)
        ' Adds one node per folder and recurses into every subfolder, so the whole directory tree
        ' under the root is loaded at once. Each node's Tag holds the full folder path, and every
        ' other handler uses that Tag as the folder to read or write.
        Dim sNodeText As String
        sNodeText = IO.Path.GetFileName(sFolder)
        ' GetFileName returns an empty string for a drive root such as C:\, so the full path
        ' becomes the label instead.
        If sNodeText.Length = 0 Then sNodeText = sFolder
        Dim tvNode As TreeNode
        tvNode = Nodes.Add(sNodeText)
        tvNode.SelectedImageKey = "ordinary"
        tvNode.ImageKey = "ordinary"
        tvNode.Tag = sFolder
        'サブフォルダーがアクセス拒否などで取得できない場合があるのでエラー対応
        Try
            ' Recursion depth equals the folder nesting depth; each child node is attached before
            ' its own subfolders are listed.
            For Each dirDir As String In My.Computer.FileSystem.GetDirectories(sFolder)
                AddNode(tvNode.Nodes, dirDir)
            Next
        Catch ex As UnauthorizedAccessException
            ' A folder whose subfolders cannot be listed is removed together with any children
            ' already added, so it cannot be selected. Other exceptions are not caught here and
            ' pass to the caller.
            tvNode.Remove()
        End Try
    End Sub

    '--------------------------------------
    'TreeView検索 (フォーム関係)
    '--------------------------------------
    Private Function SearchTvNode(ByVal tvNodeParent As TreeNode, ByVal sFolderTarget As String) As TreeNode
        ' Depth-first, pre-order search that compares each node's Tag path with the target; the
        ' first match wins, and Nothing means the path is not in the tree. The comparison is plain
        ' string equality, so a path written differently, such as with a trailing backslash, does
        ' not match.
        Dim tvNode As TreeNode

        If tvNodeParent.Tag = sFolderTarget Then
            SearchTvNode = tvNodeParent
            Exit Function
        End If

        For Each tvNode In tvNodeParent.Nodes
            Dim ret As TreeNode = SearchTvNode(tvNode, sFolderTarget)
            If Not ret Is Nothing Then
                SearchTvNode = ret
                Exit Function
            End If
        Next

        Return Nothing
    End Function

    '-----------------------------------------
    'ノードを選択したときのイベント
    '-----------------------------------------
    Private Sub tvFolder_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolder.AfterSelect
        ' Every change of the selected folder rebuilds the grid from disk.
        RefreshPartsList()
    End Sub

    '-----------------------------------------
    'MyFolder初期値設定
    '-----------------------------------------
    Private Sub SetMyFolderFromSettings()
        'マイフォルダ取得(Load)
        m_sMyFolder = p_SysSettings.GetValue("MyFolder")
        ' If the saved path is not in the tree, for example after the root was changed, the root
        ' node becomes MyFolder; the stored setting itself is left as it was.
        m_tvNodeMyFolder = SearchTvNode(tvFolder.Nodes.Item(0), m_sMyFolder)
        If m_tvNodeMyFolder Is Nothing Then
            'デフォールト
            m_sMyFolder = m_sRootFolder
            m_tvNodeMyFolder = tvFolder.Nodes.Item(0)
        End If
    End Sub

    '-----------------------------------------
    'パーツリスト再表示
    '-----------------------------------------
    Private Sub RefreshPartsList()
        BuildCellsFromFile()
        dgvImage.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' Focus goes back to the tree after the rebuild, so keyboard navigation between folders
        ' can continue.
        tvFolder.Focus()
    End Sub

    '-------------------------------------------
    'Folderからおさめられている図形ファイルを探し出し表示 (フォーム関係)
    '-------------------------------------------
    Private Function BuildCellsFromFile() As Integer
        'イメージカラムリストの作成
        SetColumns()
        '----------------------------
        'Node内のoasxを取得してセルを作成（その１）
        '工程
        ' XMLDocsの作成
        '   １セルずつ行ごとに追加（列数分のセルを追加しそのたびにセルにinfoを設定)
        '   イメージを作成
        'セルイメージの設定
        '---------------------------
        '行番号
        Dim rowIndex As Integer = 0
        ' <DataGrid> 値保持 image  collection
        Dim imgcell As Bitmap
        Dim xmlDoc As XmlDocument
        Dim colIndex As Integer
        Dim imageBase As Image
        Dim list As List(Of cAutoShapeInfo)
        Dim ai As cAutoShapeInfo
        Dim retImgToCell As evnobex.evnobexReturns
        Dim retImage As evnobex.evnobexReturns
        Dim row As DataGridViewRow

        'ループ毎生成
        'XMLDocsの作成..rowIndex, xmlDoc, ai, oasxe file
        'Imageの作成...retImage, imageBase
        'CellImageの作成...retImgToCell, imgcell
        'のインスタンスはループ毎に使い捨てる。

        list = New List(Of cAutoShapeInfo)
        ' list is a three-slot buffer indexed by rowIndex, which despite its name is the column
        ' position inside the row being filled; all slots start as Nothing.
        For i As Integer = 0 To (SHAPE_LIST_COLUMNS - 1)
            list.Add(Nothing)
        Next

        ' count is the number of shapes placed in the grid. A file that fails to load or lacks a
        ' decodable preview is skipped, taking no slot and no count. Example: 7 valid files give
        ' two full rows (count 6) plus a last row with one shape and two blanks, so the function
        ' returns 7.
        Dim count As Integer = 0

        '図形をSHAPE_LIST_COLUMNS件（３件）ずつ表示(bild)
        For Each fi As String In IO.Directory.GetFiles(tvFolder.SelectedNode.Tag, "*.oasx")
            'XMLの作成
            xmlDoc = New XmlDocument()
            ' With no resolver, the parser fetches no external entities or DTDs while it loads a
            ' library file.
            xmlDoc.XmlResolver = Nothing
            Try
                xmlDoc.Load(fi)
            Catch ex As Exception
                ' A file that is not well-formed XML is skipped without a message.
                Continue For
            End Try

            'Imageの作成
            retImage = GetImageFromOasX(xmlDoc)
            ' GetImageFromOasX fails when the AutoShape element or its image attribute is missing
            ' or cannot be decoded; such files are left out of the grid.
            If retImage.Code <> 0 Then
                Continue For
            End If
            imageBase = retImage.Value

            'XMLDocsの作成
            ai = New cAutoShapeInfo(fi, xmlDoc, imageBase)
            list(rowIndex) = ai

            rowIndex += 1

            'Cellの作成
            If rowIndex >= SHAPE_LIST_COLUMNS Then
                '行の作成(bild)
                row = New DataGridViewRow
                ' The row height matches the 64-pixel column width, so the thumbnail area is
                ' square.
                row.Height = 64
                row.CreateCells(dgvImage)

                For colIndex = 0 To (SHAPE_LIST_COLUMNS - 1)
                    ' Each thumbnail is scaled from the decoded preview to the cell size, while
                    ' the cell's Tag keeps the whole cAutoShapeInfo for the click and menu
                    ' handlers.
                    retImgToCell = ImageToCellImage(list(colIndex).img, dgvImage.Columns(0).Width, row.Height)
                    imgcell = retImgToCell.Value
                    'slideアイコン
                    If Not CType(list(colIndex).xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape"), XmlElement).HasAttribute("SlidesPackage") = False Then
                        SetSlideIcon(imgcell)
                    End If
                    'Cell格納(追加セット Cell Tag info)
                    row.Cells.Item(colIndex).Value = imgcell
                    row.Cells.Item(colIndex).Tag = list(colIndex)
                    ' Clearing the slot matters for the last partial row. With 4 files, row one
                    ' takes files 1 to 3 and clears every slot, file 4 goes to slot 0, and slots 1
                    ' and 2 stay Nothing, so they become blanks instead of repeating files 2 and
                    ' 3.
                    list(colIndex) = Nothing
                Next
                'DataGridViewにCell配置
                dgvImage.Rows.Add(row)

                count += SHAPE_LIST_COLUMNS
                rowIndex = 0
            End If
        Next

        '端数のデータをカラムに表示(build)
        If rowIndex > 0 Then
            row = New DataGridViewRow
            row.Height = 64
            row.CreateCells(dgvImage)

            For colIndex = 0 To (SHAPE_LIST_COLUMNS - 1)
                ' Blank slots get an empty-constructed cAutoShapeInfo as Tag rather than Nothing,
                ' so handlers get past their Tag check and stop at the xmlDocAutoShape check for
                ' these cells.
                If list(colIndex) Is Nothing Then
                    row.Cells.Item(colIndex).Value = Nothing
                    row.Cells.Item(colIndex).Tag = New cAutoShapeInfo
                Else
                    'Cell作成
                    retImgToCell = ImageToCellImage(list(colIndex).img, dgvImage.Columns(0).Width, row.Height)
                    imgcell = retImgToCell.Value
                    'slideアイコン
                    If Not CType(list(colIndex).xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape"), XmlElement).HasAttribute("SlidesPackage") = False Then
                        SetSlideIcon(imgcell)
                    End If
                    row.Cells.Item(colIndex).Value = imgcell
                    row.Cells.Item(colIndex).Tag = list(colIndex)
                    count += 1
                End If
            Next
            dgvImage.Rows.Add(row)
        End If

        dgvImage.CommitEdit(DataGridViewDataErrorContexts.Commit)

        BuildCellsFromFile = count
    End Function

    '----------------------
    ' XMLDocument から Image取得
    '----------------------
    Public Function GetImageFromOasX(ByVal xmlDocAutoShape As XmlDocument) As evnobex.evnobexReturns
        ' Returns the preview image of an .oasx document in Value. Code is set to &H64 on each
        ' failure: no AutoShape child under the root, no image attribute, or data that is not
        ' valid base64 or not an image. Value then stays Nothing, and callers treat any nonzero
        ' Code as failure.
        Dim ret As New evnobex.evnobexReturns
        ret.Value = Nothing
        Dim xmlElmAutoShape As XmlElement
        ' SelectSingleNode with a bare name finds only the first AutoShape element directly under
        ' the document element.
        xmlElmAutoShape = xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape")
        If xmlElmAutoShape Is Nothing Then
            ret.Code = &H64
            Return ret
        End If

        If xmlElmAutoShape.HasAttribute("image") = False Then
            ret.Code = &H64
            Return ret
        End If

        Dim sImageBase64 As String
        sImageBase64 = xmlElmAutoShape.GetAttribute("image")
        Dim img As Image
        Try
            Dim bytes As Byte() = Convert.FromBase64String(sImageBase64)
            ' The memory stream is left open, because an image read from a stream needs that
            ' stream for as long as the image is used.
            img = Image.FromStream( _
                                    New MemoryStream(bytes),
                                    True)
        Catch ex As Exception
            ret.Code = &H64
            Return ret
        End Try

        ret.Value = img
        GetImageFromOasX = ret
        Exit Function
    End Function

    '--------------------------------------------
    ' Cell幅、高さに収まるように(イメージの比率を保ったまま)縮小する
    '--------------------------------------------
    Public Function ImageToCellImage(ByVal img As Image, ByVal nCellWidth As Integer, ByVal nCellHeight As Integer) As evnobex.evnobexReturns
        'Cell幅*rate、Cell高さ*rateの領域の中央にイメージを配置する

        Dim retImgToCell As New evnobex.evnobexReturns
        ' Scales an image to fit inside CELL_IMAGE_AREA_RATE of the cell, keeps its aspect ratio
        ' and never enlarges it. The result is centred on a transparent bitmap the size of that
        ' area.
        retImgToCell.Value = Nothing

        ' A 64 by 64 cell gives a 54 by 54 area, since 54.4 rounds to 54 on conversion to Integer.
        Dim imgClientWidth As Integer = nCellWidth * CELL_IMAGE_AREA_RATE
        Dim imgClientHeight As Integer = nCellHeight * CELL_IMAGE_AREA_RATE
        Dim ratioFix As Decimal = 0

        Dim imgDispWidth As Integer
        Dim imgDispHeight As Integer

        ' Images that already fit are drawn at their own size. A 40 by 30 image is placed at x =
        ' (54 - 40) / 2 = 7 and y = (54 - 30) / 2 = 12.
        If imgClientWidth >= img.Width _
        AndAlso imgClientHeight >= img.Height Then
            ratioFix = 1
            imgDispWidth = img.Width
            imgDispHeight = img.Height

        Else
            '高さで基準を合わせる
            ratioFix = imgClientHeight / img.Height  '比率
            ' Height is fitted first and width checked afterwards. For a 200 by 100 image in a 54
            ' by 54 area, the height ratio 54/100 = 0.54 makes it 108 wide, which is too wide, so
            ' the width ratio 54/200 = 0.27 is used instead, giving 54 by 27.
            imgDispWidth = img.Width * ratioFix
            imgDispHeight = imgClientHeight
            '幅が超える場合幅で基準を合わせる
            If imgDispWidth > imgClientWidth Then
                ratioFix = imgClientWidth / img.Width  '比率
                imgDispWidth = imgClientWidth
                imgDispHeight = img.Height * ratioFix
            End If
        End If

        Dim imgCell As New Bitmap(imgClientWidth, imgClientHeight)
        Dim g As Graphics = Graphics.FromImage(imgCell)
        g.InterpolationMode = InterpolationMode.HighQualityBilinear
        Dim x As Integer = (imgClientWidth - imgDispWidth) / 2
        ' The halved gaps are rounded when stored as Integer. For the 54 by 27 case, y = (54 - 27)
        ' / 2 = 13.5 is stored as 14 by banker's rounding, so the image sits at (0, 14).
        Dim y As Integer = (imgClientHeight - imgDispHeight) / 2
        ' The drawn size is recomputed from ratioFix, so it matches imgDispWidth and imgDispHeight
        ' up to rounding.
        g.DrawImage(img, x, y, img.Width * ratioFix, img.Height * ratioFix)
        g.Dispose()

        retImgToCell.Value = imgCell
        Return retImgToCell
    End Function

    '------------------------------------------------------------------------------------
    '1セルサイズに収める為イメージファイルの右下ににスライドアイコンを合成する (フォーム関係)
    '------------------------------------------------------------------------------------
    Public Sub SetSlideIcon(ByVal imgDisp As Bitmap)
        ' Paints the slide badge from ImageList1 into the bottom-right corner of the given bitmap;
        ' the caller's bitmap is changed in place and nothing is returned.
        Dim imgSlideIcon As Image = ImageList1.Images("slide")
        Dim g As Graphics = Graphics.FromImage(imgDisp)
        g.DrawImage(imgSlideIcon, imgDisp.Width - imgSlideIcon.Width, imgDisp.Height - imgSlideIcon.Height)
        g.Dispose()
    End Sub

    '----------------------
    ' WeAutoShapeセル上でのダブルクリック
    '----------------------
    Private Sub dgvImage_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvImage.CellMouseDoubleClick
        ' A double-click pastes the current cell, which the first click of the double-click has
        ' just made current.
        PastePartsToSheet()
    End Sub

    '----------------------
    ' oasx部品をスライドに貼り付け
    ' oasxの中のAutoShapeの形式を優先する
    '----------------------
    Private Sub PastePartsToSheet()
        ' Blank cells and clicks outside any shape exit here, before anything touches the
        ' clipboard.
        If dgvImage.CurrentCell Is Nothing Then Exit Sub
        If dgvImage.CurrentCell.Tag Is Nothing Then Exit Sub
        Dim ai As cAutoShapeInfo
        ai = dgvImage.CurrentCell.Tag
        If ai.xmlDocAutoShape Is Nothing Then Exit Sub

        'oasxをクリップボードに設定
        Dim xmlDoc As XmlDocument
        Dim xmlElmAutoShape As XmlElement
        Dim ret As evnobex.evnobexReturns
        xmlDoc = ai.xmlDocAutoShape
        ' ChildNodes(0) is taken to be the AutoShape element. All of its payloads go on the
        ' clipboard before the paste, so even if the automatic paste is declined the user can
        ' still paste by hand.
        ret = SetClipboard(xmlDoc.DocumentElement.ChildNodes(0))
        If Not ret.Code = 0 Then
            MsgBox("クリップボードへのデータ設定に失敗しました。", MsgBoxStyle.Critical, "部品貼り付け")
            Exit Sub
        End If
        ' The XPath AutoShape[1] selects the first AutoShape child, which is the element just
        ' copied when it is also the root's first child.
        xmlElmAutoShape = xmlDoc.DocumentElement.SelectSingleNode("AutoShape[1]")

        '通常の形式(value)が存在する場合は優先して通常の形式の貼り付けを行う
        '　　判定　　value >> SlidesPackage
        Select Case True
            ' Select Case True takes the first true case. A shape with both value and
            ' SlidesPackage is pasted as shapes onto the current slide and the first pasted shape
            ' is selected; with neither attribute nothing is pasted.
            Case xmlElmAutoShape.HasAttribute("value")
                '自動貼り付け
                Globals.ThisAddIn.Application.ActiveWindow.Selection.SlideRange.Shapes.Paste.Item(1).Select()

            ' For a part with slides only, the user is asked first. Yes pastes the slides through
            ' Slides.Paste, and any other answer leaves the data on the clipboard with
            ' instructions for a manual paste.
            Case xmlElmAutoShape.HasAttribute("SlidesPackage")
                'SlidesPackageのみ存在
                Dim msgboxRet As Integer
                msgboxRet = MsgBox("貼り付け先の形式で貼り付けますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "貼り付け形式")
                If Not msgboxRet = MsgBoxResult.Yes Then
                    MsgBox("クリップボードにデータを設定しました。" & vbCrLf & "手動で「元の書式を保持」の貼り付けをして下さい。", MsgBoxStyle.Information, "自動貼り付け中止")
                    Exit Sub
                End If

                Globals.ThisAddIn.Application.ActivePresentation.Slides.Paste(-1)

        End Select

    End Sub

    '----------------------
    ' 部品をクリップボードに設定
    '----------------------
    Public Function SetClipboard(ByVal xmlElmAutoShape As XmlElement) As evnobex.evnobexReturns
        ' Puts every payload the element carries onto one DataObject: value under the Art::GVML
        ' ClipFormat name, Theme and SlidesPackage under their PowerPoint format names, and image
        ' as a standard bitmap, so the paste target can pick a format it understands. Missing
        ' attributes are skipped, and Code is never assigned here.
        Dim ret As New evnobex.evnobexReturns
        Dim oDataObject As New Windows.Forms.DataObject
        Dim msData As MemoryStream

        If xmlElmAutoShape.HasAttribute("value") = True Then
            msData = xmlElmToMemoryStream(xmlElmAutoShape, "value")
            Const Format As String = "Art::GVML ClipFormat"
            oDataObject.SetData(Format, msData)
        End If

        If xmlElmAutoShape.HasAttribute("Theme") = True Then
            msData = xmlElmToMemoryStream(xmlElmAutoShape, "Theme")
            Const Format As String = "PowerPoint 12.0 Internal Theme"
            oDataObject.SetData(Format, msData)
        End If

        If xmlElmAutoShape.HasAttribute("SlidesPackage") = True Then
            msData = xmlElmToMemoryStream(xmlElmAutoShape, "SlidesPackage")
            Const Format As String = "PowerPoint 14.0 Slides Package"
            oDataObject.SetData(Format, msData)
        End If

        If xmlElmAutoShape.HasAttribute("image") = True Then
            Dim imgOasx As Drawing.Image
            imgOasx = Image.FromStream(xmlElmToMemoryStream(xmlElmAutoShape, "image"), True)
            oDataObject.SetData(DataFormats.Bitmap, imgOasx)
        End If

        ' Passing True keeps the data on the clipboard after this process exits.
        Windows.Forms.Clipboard.SetDataObject(oDataObject, True)

        SetClipboard = ret
    End Function

    '----------------------
    ' xmlElmのattributeをMemoryStream変換
    '----------------------
    Private Function xmlElmToMemoryStream(ByVal xmlElmAutoShape As XmlElement, ByVal sAttribute As String) As MemoryStream
        ' Decodes one base64 attribute into a new stream positioned at the start. A missing
        ' attribute gives an empty string and therefore an empty stream; malformed base64 throws
        ' FormatException to the caller.
        Dim strBase As String
        Dim bytes As Byte()
        strBase = xmlElmAutoShape.GetAttribute(sAttribute)
        bytes = Convert.FromBase64String(strBase)
        xmlElmToMemoryStream = New MemoryStream(bytes)
    End Function

    '-----------------------------------------
    ' Folderツールボタン処理
    '-----------------------------------------
    Private Sub tsbtnFavorit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnMyFolder.Click
        'マイフォルダ
        tvFolder.SelectedNode = m_tvNodeMyFolder
        m_tvNodeMyFolder.Expand()
    End Sub
    Private Sub tsbtnFolderRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnFolderRefresh.Click
        FolderRefresh()
    End Sub

    '-----------------------------------
    'Folder再表示
    '----------------------------------
    Private Sub FolderRefresh()
        ' The old root node is removed and the whole tree is rebuilt from m_sRootFolder.
        ' m_tvNodeMyFolder must be looked up again afterwards, because the old reference points
        ' into the discarded tree.
        tvFolder.Nodes.Item(0).Remove()
        AddNode(tvFolder.Nodes, m_sRootFolder)
        ' Runs after AddNode so the search covers the new tree.
        SetMyFolderFromSettings()
        tvFolder.Nodes.Item(0).Expand()
    End Sub

    '-----------------------------------
    'ルートフォルダ切り替え
    '----------------------------------
    Private Sub tsbtnFolderRootChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbtnFolderRootChange.Click
        Dim fbd As New FolderBrowserDialog

        fbd.Description = "図形管理フォルダを指定してください。"
        '初期表示フォルダーを指定する
        '指定しないと本体の階層から開始(フォルダー移動が面倒になるので現在のルート表示)
        fbd.SelectedPath = m_sRootFolder
        fbd.ShowNewFolderButton = True
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The new root is kept only in this field and is not saved to settings, so the next
            ' Load starts from Documents again. If the saved MyFolder lies outside the new root,
            ' MyFolder falls back to that root.
            m_sRootFolder = fbd.SelectedPath
            '再表示
            FolderRefresh()
        End If
    End Sub

    '----------------------
    'イメージファイル(Bitmap)からBase64へ変換
    '----------------------
    Public Function ImageToBase64(bmp As Bitmap) As String
        ' Always encodes as PNG, so every preview stored by this control is PNG data whatever
        ' format the source image had.
        Dim ms As New MemoryStream
        bmp.Save(ms, Imaging.ImageFormat.Png)
        ImageToBase64 = System.Convert.ToBase64String(ms.ToArray())
    End Function

    '----------------------
    'oasx検索
    '----------------------
    Private Sub tsbtnSearchOasx_Click(sender As System.Object, e As System.EventArgs) Handles tsbtnSearchOasx.Click
        Dim dlg As New frmSearchOasX
        dlg.sDataFolder = m_sRootFolder
        ' The search starts at the selected folder, unless nothing or the root node is selected,
        ' in which case it covers the whole root.
        If Not tvFolder.SelectedNode Is Nothing AndAlso Not tvFolder.SelectedNode Is tvFolder.Nodes.Item(0) Then
            dlg.sDataFolder = tvFolder.SelectedNode.Tag
        End If
        ' Shown modeless with this control as owner, so the user can keep browsing while the
        ' search window is open.
        dlg.Show(Me)
    End Sub

    '----------------------
    '選択Folder背景色設定
    '----------------------
    Private Sub tvFolder_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolder.LostFocus
        ' Without focus the tree would not show which node is selected, so that node is painted
        ' silver and remembered; GotFocus later restores its previous color.
        SetColorSelectedFolder()
    End Sub
    Private Sub SetColorSelectedFolder()
        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If

        m_colorBackup = tvFolder.SelectedNode.BackColor
        tvFolder.SelectedNode.BackColor = Color.Silver
        m_tvNodeFocus = tvFolder.SelectedNode
    End Sub
    '----------------------
    '選択Folder背景色クリア
    '----------------------
    Private Sub tvFolder_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolder.GotFocus
        ' Only one node is tracked at a time; after its color is restored the reference is
        ' cleared, so a second GotFocus does nothing.
        If Not m_tvNodeFocus Is Nothing Then
            m_tvNodeFocus.BackColor = m_colorBackup
            m_tvNodeFocus = Nothing
        End If
    End Sub
    '-----------------------------------------
    'Folderより右クリックContextMenu起動
    '-----------------------------------------
    Private Sub tvFolder_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvFolder.MouseDown
        ' The folder menu opens only on a right-click over the node that is already selected, so
        ' its commands always act on tvFolder.SelectedNode; a right-click on any other node does
        ' nothing.
        Dim tvNodeCurrent As TreeNode
        tvNodeCurrent = tvFolder.GetNodeAt(e.X, e.Y)

        If e.Button <> System.Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        If tvNodeCurrent Is Nothing Then
            Exit Sub
        End If
        If tvNodeCurrent IsNot tvFolder.SelectedNode Then
            Exit Sub
        End If

        Dim p As Point
        p = System.Windows.Forms.Cursor.Position
        cmsFolderOper.Show(p)
    End Sub
    Private Sub cmsFolderOper_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsFolderOper.Opening
        ' Registration from the slide selection is offered only in product mode, and file paste
        ' only when the clipboard holds a record from ClipFile.
        If m_bProduct Then
            tsmiPasteFromClipboard2.Enabled = True
        Else
            tsmiPasteFromClipboard2.Enabled = False
        End If
        tsmiFolderLaunch.Enabled = True
        tsmiMyFolderSetting.Enabled = True

        If Clipboard.ContainsData(CLIPBOARD_ITEM_NAME) = False Then
            tsmiFilePaste2.Enabled = False
        Else
            tsmiFilePaste2.Enabled = True
        End If
    End Sub
    Private Sub tsmiMyFolderSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiMyFolderSetting.Click
        SetMyFolder()
        ' SetMyFolder can exit without changing anything, in which case the previous MyFolder node
        ' is expanded.
        m_tvNodeMyFolder.Expand()
    End Sub
    Private Sub tsmiFolderLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFolderLaunch.Click
        LaunchFolder()
    End Sub
    Private Sub tsmiPasteFromClipboard2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPasteFromClipboard2.Click
        FromClipboard()
    End Sub
    Private Sub tsmiFilePaste2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFilePaste2.Click
        PasteClipFile()
    End Sub

    '-----------------------------------------
    'Cellより右クリックContextMenu起動
    '-----------------------------------------
    Private Sub dgvImage_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvImage.CellMouseClick

        If e.Button <> System.Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If

        ' Clicks on headers report an index of -1 and are ignored.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then
            Exit Sub
        End If

        Dim cell As DataGridViewCell = dgvImage.Item(e.ColumnIndex, e.RowIndex)
        ' A right-click does not move the current cell by itself, so it is moved here; the menu's
        ' Opening handler and every command read CurrentCell.
        dgvImage.CurrentCell = dgvImage.Item(e.ColumnIndex, e.RowIndex)
        Dim ai As cAutoShapeInfo
        ai = dgvImage.CurrentCell.Tag

        'イメージセルがある場合表示できる(Cell Right Click)
        If tvFolder.SelectedNode Is tvFolder.Nodes.Item(0) Then
        Else
            ' On the root node the menu opens even over an empty cell, so shapes can still be
            ' registered there; in other folders a cell without a shape gets no menu.
            If ai Is Nothing OrElse ai.xmlDocAutoShape Is Nothing Then
                Exit Sub
            End If
        End If

        Dim p As Point
        p = System.Windows.Forms.Cursor.Position
        cmsImageOper.Show(p)
    End Sub
    '空のCellRight Click
    Private Sub dgvImage_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvImage.MouseDown
        ' Handles the empty grid, where no cell exists to raise CellMouseClick; once any row
        ' exists, the cell handler takes over.
        If dgvImage.Rows.Count > 0 Then
            Exit Sub
        End If
        If Not e.Button = System.Windows.Forms.MouseButtons.Right Then
            Exit Sub
        End If
        Dim p As Point
        p = System.Windows.Forms.Cursor.Position
        cmsImageOper.Show(p)
    End Sub
    '---------------------------------------------------
    'Cell上右クリックCellMenu起動項目の制御
    '選択されているノードが全体を表すノードの場合メニュー項目を制限する（ルートフォルダが選択されている）
    '---------------------------------------------------
    Private Sub cmsImageOper_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsImageOper.Opening

        ' With no rows only registration and file paste can apply, so every command that needs a
        ' shape is disabled.
        If dgvImage.Rows.Count = 0 Then
            'セルが表示されていない

            'フォルダに図形ファイルがない場合
            If m_bProduct Then
                tsmiPasteFromClipboard.Enabled = True
            Else
                tsmiPasteFromClipboard.Enabled = False
            End If

            If Clipboard.ContainsData(CLIPBOARD_ITEM_NAME) = False Then
                tsmiFilePaste.Enabled = False
            Else
                tsmiFilePaste.Enabled = True
            End If

            tsmiTagEdit.Enabled = False
            tsmiFileCopy.Enabled = False
            tsmiFileCut.Enabled = False
            tsmiRemove.Enabled = False
            tsmiSaveImage.Enabled = False
            tsmiReplaceImage.Enabled = False

            Exit Sub

        End If

        Dim ai As cAutoShapeInfo
        ' With rows present, CurrentCell is read directly; a blank slot of the last row carries a
        ' Tag whose xmlDocAutoShape the test below checks.
        ai = dgvImage.CurrentCell.Tag

        If m_bProduct Then
            tsmiPasteFromClipboard.Enabled = True
        Else
            tsmiPasteFromClipboard.Enabled = False
        End If

        ' A blank cell disables every file command, including paste, even when a ClipFile record
        ' is on the clipboard.
        If ai Is Nothing OrElse ai.xmlDocAutoShape Is Nothing Then

            tsmiSaveImage.Enabled = False
            tsmiRemove.Enabled = False
            tsmiTagEdit.Enabled = False
            tsmiReplaceImage.Enabled = False
            tsmiFileCopy.Enabled = False
            tsmiFileCut.Enabled = False
            tsmiFilePaste.Enabled = False
        Else
            tsmiSaveImage.Enabled = True
            tsmiRemove.Enabled = True
            tsmiTagEdit.Enabled = True
            tsmiReplaceImage.Enabled = True
            tsmiFileCopy.Enabled = True
            tsmiFileCut.Enabled = True

            If Clipboard.ContainsData(CLIPBOARD_ITEM_NAME) = False Then
                tsmiFilePaste.Enabled = False
            Else
                tsmiFilePaste.Enabled = True
            End If
        End If
    End Sub

    Private Sub tsmiPasteFromClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPasteFromClipboard.Click
        FromClipboard()
    End Sub

    Private Sub tsmiTagEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiTagEdit.Click
        TagEdit()
    End Sub

    Private Sub tsmiFileCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFileCopy.Click
        ClipFile(CLIP_FILE_OPER_COPY)
    End Sub

    Private Sub tsmiFileCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFileCut.Click
        ClipFile(CLIP_FILE_OPER_CUT)
    End Sub

    Private Sub tsmiFilePaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiFilePaste.Click
        PasteClipFile()
    End Sub

    Private Sub tsmiRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiRemove.Click
        RemoveAutoShape()
    End Sub

    Private Sub tsmiSaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveImage.Click
        SaveAsImage()
    End Sub

    Private Sub tsmiReplaceImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiReplaceImage.Click
        ReplaceImage()
    End Sub

    '-----------------------------------------
    ' 選択ノードの下に現在選択されている図形を追加
    ' PowerPointオブジェクトでは図形が複数選択可能
    '---------------------------------------
    Private Sub FromClipboard()

        If Not m_bProduct Then
            MsgBox("未認証のため登録できません。", MsgBoxStyle.Exclamation, "部品登録")
        End If

        'クリップボードにコピーする
        Try
            ' Copying the slide selection puts the shape formats and a preview image on the
            ' clipboard, where CreatePartsXML reads them. With nothing selected the copy throws
            ' and the user is asked to select a shape.
            Globals.ThisAddIn.Application.ActiveWindow.Selection.Copy()
        Catch ex As Exception
            MsgBox("登録する図形を選択して下さい。", MsgBoxStyle.Exclamation, "部品登録")
            Exit Sub
        End Try

        Dim ret As New evnobex.evnobexReturns
        ret = AddFromClipboard()
        ' A Code of zero or below, such as from a cancelled save dialog, ends quietly. A positive
        ' Code shows the first collected error message, if there is one.
        If ret.Code <= 0 Then
            Exit Sub
        End If
        If ret.ErrorMessages.Count <= 0 Then
            Exit Sub
        End If
        MsgBox(ret.ErrorMessages(0), MsgBoxStyle.Exclamation, "部品登録")
    End Sub

    Private Function AddFromClipboard() As evnobex.evnobexReturns
        Dim ret As New evnobex.evnobexReturns
        ' On success the returned ret carries Value -1 and a Code this function never sets; on
        ' failure the inner call's result is returned instead.
        ret.Value = -1

        If tvFolder.SelectedNode Is Nothing Then
            Return ret
        End If

        Dim retParts As evnobex.evnobexReturns
        Dim xml As evnobex.evnobexXml
        '部品(xml document)作成
        retParts = CreatePartsXML()
        If retParts.Code <> 0 Then
            ' CreatePartsXML failures are reported here through ErrorMessage. Their Code of -1
            ' then stops FromClipboard from showing a second message.
            MsgBox(retParts.ErrorMessage, MsgBoxStyle.Critical, "図形登録")
            Return retParts
        End If
        xml = retParts.Value

        'xml document書き込み
        retParts = AddPartsToFolder(xml.xmlDocument)
        ' The save dialog decides the outcome. Cancel returns Code -1; otherwise the grid is
        ' rebuilt so that a file written into the selected folder shows up.
        If retParts.Code <> 0 Then
            Return retParts
        End If

        '一覧再表示(bild)
        BuildCellsFromFile()

        Return ret
    End Function

    '-------------------------------
    'xmlDocumentの作成　　returns xml
    '-------------------------------
    Private Function CreatePartsXML() As evnobex.evnobexReturns
        Dim ret As New evnobex.evnobexReturns
        Dim xml As evnobex.evnobexXml
        Dim oDataObject As Windows.Forms.IDataObject
        Dim sFormat As String
        Dim img As Bitmap
        ret.Value = Nothing

        'クリップボード情報取得
        oDataObject = Windows.Forms.Clipboard.GetDataObject()
        ' A preview bitmap is required. The slide copy supplies it, and without one no part is
        ' created.
        img = Windows.Forms.Clipboard.GetImage
        If img Is Nothing Then
            ret.Code = -1
            Return ret
        End If

        'Document createは新規部材（現在の選択シェイプ、セルフォルダーセレクトの後にシェイプ選択）
        '対象選択がない場合New部品は作成されないとチェック

        '優先度 通常１形式(version14, 12), 形式２(powerpoint.14.0)

        Select Case True
            '選択されたシェイプが通常１形式(version14, 12)
            Case oDataObject.GetDataPresent("Art::GVML ClipFormat")
            ' Either shape format, GVML or Slides Package, is enough to continue; the first two
            ' cases are empty and only let execution fall out of the Select.
            Case oDataObject.GetDataPresent("PowerPoint 14.0 Slides Package")
            Case Else
                ret.AddErrorMessage("図形を選択して下さい。")
                ret.Code = -1
                Return ret
        End Select
        ' The attributes added below are the ones the grid, paste, save and replace code later
        ' read from the AutoShape element. Theme is stored only when present, and the preview is
        ' always stored.
        xml = New evnobex.evnobexXml
        '部品(xml document)作成
        xml.CreateElement(xml.ElementRoot, "AutoShape")

        'クリップボードデータ追加(AddAttributes)
        If oDataObject.GetDataPresent("Art::GVML ClipFormat") Then
            sFormat = ClipDataToBase64("Art::GVML ClipFormat")
            ' An empty string means the format was listed but GetData returned no stream; this
            ' aborts the whole registration with Code -1.
            If sFormat.Length = 0 Then
                ret.Code = -1
                Return ret
            End If
            xml.AddAttribute("value", sFormat)
        End If
        '別形式２(附加)
        If oDataObject.GetDataPresent("PowerPoint 14.0 Slides Package") Then
            sFormat = ClipDataToBase64("PowerPoint 14.0 Slides Package")
            If sFormat.Length = 0 Then
                ret.Code = -1
                Return ret
            End If
            xml.AddAttribute("SlidesPackage", sFormat)
        End If
        '別形式１(附加)
        If oDataObject.GetDataPresent("PowerPoint 12.0 Internal Theme") Then
            sFormat = ClipDataToBase64("PowerPoint 12.0 Internal Theme")
            If sFormat.Length = 0 Then
                ret.Code = -1
                Return ret
            End If
            xml.AddAttribute("Theme", sFormat)
        End If
        'イメージデータ追加(AddAttribute)
        sFormat = ImageToBase64(img)
        ' The preview is re-encoded as PNG by ImageToBase64 before it is stored.
        xml.AddAttribute("image", sFormat)

        ret.Value = xml
        Return ret
    End Function

    '-------------------------------------
    'Cell追加(フォルダーへの部品保存)
    '-------------------------------------
    Private Function AddPartsToFolder(ByVal xmlDoc As XmlDocument) As evnobex.evnobexReturns
        Dim ret As New evnobex.evnobexReturns
        ret.Value = Nothing

        'Add File to folder
        Dim Form As ATSPfrmSaveAsOasx
        Dim img As Image
        img = Nothing
        Dim retImage As evnobex.evnobexReturns

        'icon image作成
        retImage = GetImageFromOasX(xmlDoc)
        ' The preview is decoded back from the new document, which checks the stored image before
        ' the save dialog opens; a failure returns Code &H64.
        If Not retImage.Code = 0 Then
            MsgBox("イメージの作成に失敗しました。", MsgBoxStyle.Critical, "oasx保存")
            ret.Code = &H64
            Return ret
        End If
        img = retImage.Value

        Form = New ATSPfrmSaveAsOasx()
        Form.sMode = "Save"
        Form.sFile = ""
        Form.xmlDocAutoShape = xmlDoc
        ' The root node passes m_sRootFolder and other nodes pass their own path; these are the
        ' same string for the root, since its Tag is m_sRootFolder.
        If tvFolder.SelectedNode Is tvFolder.Nodes.Item(0) Then
            Form.RootFolder = m_sRootFolder
        Else
            Form.RootFolder = tvFolder.SelectedNode.Tag
        End If
        Form.imgOasxe = img
        ' Only Cancel counts as an abort; any other dialog result returns the file name text as
        ' Value.
        If Form.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
            ret.Code = -1
            Return ret
        End If

        ret.Value = Form.txbFileName.Text

        Return ret
    End Function

    '--------------------------------------------------------
    'クリップボードデータを取得してBase64へ変換　(returns string)
    '--------------------------------------------------------
    Private Function ClipDataToBase64(ByVal sFormat As String) As String
        Dim ms As System.IO.MemoryStream
        ' GetData returns Nothing when the format is absent, and this becomes the empty string
        ' that callers test for; the payload is expected to be a MemoryStream.
        ms = Windows.Forms.Clipboard.GetDataObject().GetData(sFormat)
        If ms Is Nothing Then
            Return ""
        End If
        ClipDataToBase64 = System.Convert.ToBase64String(ms.ToArray())
    End Function

    '------------------------------
    'Folderをエクスプローラでひらく
    '------------------------------
    Private Sub LaunchFolder()
        'フォルダを開く
        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If tvFolder.SelectedNode.Tag Is Nothing Then
            Exit Sub
        End If
        Dim sFolder As String
        sFolder = tvFolder.SelectedNode.Tag
        Try
            ' Starting a folder path opens it in the shell's default folder view; any failure is
            ' shown to the user.
            Process.Start(sFolder)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "フォルダ起動")
        End Try
    End Sub
    '-------------------------------
    'フォルダーをマイフォルダーに設定
    '-------------------------------
    Private Sub SetMyFolder()
        'マイフォルダ選択
        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If tvFolder.SelectedNode.Tag Is Nothing Then
            Exit Sub
        End If

        ' The node and the path are both updated and the path is saved at once, so the choice
        ' survives a restart as long as the folder is still in the tree.
        m_tvNodeMyFolder = tvFolder.SelectedNode
        m_sMyFolder = m_tvNodeMyFolder.Tag
        p_SysSettings.SetValue("MyFolder", m_sMyFolder)
        p_SysSettings.Save()
    End Sub

    '------------------------------------
    'Tags and properties edit
    '------------------------------------
    Private Sub TagEdit()
        Dim ai As cAutoShapeInfo
        Dim xmlDocAutoShape As XmlDocument

        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ' Set Cell image properties edit
        If tvFolder.SelectedNode Is tvFolder.Nodes.Item(0) Then
            ' Editing is refused while the root node is selected, even for shapes listed from the
            ' root folder.
            Exit Sub
        End If

        If dgvImage.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If dgvImage.CurrentCell.Tag Is Nothing Then
            Exit Sub
        End If

        ai = dgvImage.CurrentCell.Tag
        xmlDocAutoShape = ai.xmlDocAutoShape

        If xmlDocAutoShape Is Nothing Then
            Exit Sub
        End If

        'icon image作成
        Dim img As Image
        img = Nothing
        Dim retImage As evnobex.evnobexReturns
        ' The preview for the edit dialog is decoded fresh from the document instead of being
        ' taken from ai.img.
        retImage = GetImageFromOasX(xmlDocAutoShape)
        If Not retImage.Code = 0 Then
            MsgBox("イメージの作成に失敗しました。", MsgBoxStyle.Critical, "oasx保存")
            Exit Sub
        End If
        img = retImage.Value

        Dim Form As New ATSPfrmSaveAsOasx()
        Form.sMode = "Edit"
        Form.sFile = ai.sFile
        Form.xmlDocAutoShape = xmlDocAutoShape
        ' The dialog receives the root folder and the file path; the grid is not rebuilt here
        ' after the dialog closes.
        Form.RootFolder = m_sRootFolder
        Form.imgOasxe = img
        Form.ShowDialog(Me)
    End Sub

    '-----------------------------------
    'Copy/Cut PasteのCell操作処理
    '-----------------------------------
    Private Sub PasteClipFile()
        Dim sClipData, sFileSrc, sFileDst, sOper As String

        If Clipboard.ContainsData(CLIPBOARD_ITEM_NAME) = False Then
            MsgBox("クリップボードにデータがありません。", MsgBoxStyle.Critical, "ファイル貼り付け")
            Exit Sub
        End If
        If tvFolder.SelectedNode Is Nothing Then
            MsgBox("フォルダが選択されていません。", MsgBoxStyle.Critical, "ファイル貼り付け")
            Exit Sub
        End If

        Dim xmlDoc As XmlDocument
        Dim xmlElmData As XmlElement

        ' The clipboard record is the XML written by ClipFile: a DATA element with the source path
        ' in file and Copy or Cut in oper.
        sClipData = Clipboard.GetData(CLIPBOARD_ITEM_NAME)
        xmlDoc = New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.LoadXml(sClipData)
        ' The clipboard is cleared once the file has been copied, so one copy or cut can be pasted
        ' only once.

        xmlElmData = xmlDoc.DocumentElement.SelectSingleNode("DATA")

        sOper = xmlElmData.GetAttribute("oper")
        sFileSrc = xmlElmData.GetAttribute("file")
        ' The destination keeps the source file name inside the selected folder. Example:
        ' C:\A\x.oasx pasted while C:\B is selected goes to C:\B\x.oasx.
        sFileDst = IO.Path.Combine(tvFolder.SelectedNode.Tag, IO.Path.GetFileName(sFileSrc))

        ' Pasting into the source's own folder would copy a file onto itself, so it is refused.
        If sFileSrc = sFileDst Then
            MsgBox("同じフォルダにはコピーできません。", MsgBoxStyle.Critical, "ファイル貼り付け")
            Exit Sub
        End If

        If File.Exists(sFileDst) Then
            Dim dlg As New ATSPfrmFileOverlap
            dlg._sFileSrc = sFileSrc
            dlg._sFileDst = sFileDst
            ' An existing target file is overwritten only after the overlap dialog returns OK.
            If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If

        Try
            File.Copy(sFileSrc, sFileDst, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "エラー")
            Exit Sub
        End Try
        Clipboard.Clear()

        ' The source is deleted only after the copy has succeeded, so a failed cut leaves the
        ' original in place.
        If sOper = CLIP_FILE_OPER_CUT Then
            File.Delete(sFileSrc)
        End If

        '   一覧再表示
        BuildCellsFromFile()

        Exit Sub

    End Sub

    '-----------------------------------
    'Copy/Cutされたファイル情報をクリップボードに格納
    '-----------------------------------
    Private Sub ClipFile(ByVal sOper As String)
        Dim ai As cAutoShapeInfo
        Dim xml As evnobex.evnobexXml
        Dim sData As String
        Dim oDataObject As DataObject

        'ファイル格納
        If dgvImage.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' Records only the file path and the operation. Nothing is moved or deleted until
        ' PasteClipFile runs, so a Cut changes no file until it is pasted.
        ai = dgvImage.CurrentCell.Tag
        xml = New evnobex.evnobexXml
        xml.CreateElement(xml.ElementRoot, "DATA")
        xml.AddAttribute("file", ai.sFile)
        xml.AddAttribute("oper", sOper)

        sData = xml.xmlDocument.OuterXml

        oDataObject = New DataObject
        oDataObject.SetData(CLIPBOARD_ITEM_NAME, sData)
        ' True keeps the record on the clipboard after the process exits.
        Clipboard.SetDataObject(oDataObject, True)
    End Sub

    '---------------------------------------------------
    '選択している図形を削除する
    '---------------------------------------------------
    Private Sub RemoveAutoShape()
        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If

        ' OrElse stops before the Tag is read when there is no current cell. Blank cells carry a
        ' cAutoShapeInfo and are stopped by the document check.
        If dgvImage.CurrentCell Is Nothing OrElse DirectCast(dgvImage.CurrentCell.Tag, cAutoShapeInfo).xmlDocAutoShape Is Nothing Then
            Exit Sub
        End If

        If MsgBox("図形ファイルを削除します。" & vbCrLf &
                  "よろしいですか？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "oasx削除") = MsgBoxResult.No Then
            Exit Sub
        End If

        'ファイル削除
        RemoveCurrentCellFile()

    End Sub

    '-------------------------------
    'セルの対応ファイル削除
    '-------------------------------
    Private Sub RemoveCurrentCellFile()
        Dim sFile As String
        sFile = DirectCast(dgvImage.CurrentCell.Tag, cAutoShapeInfo).sFile
        Try
            ' Relies on RemoveAutoShape having checked the current cell. The file goes to the
            ' recycle bin; any exception, such as cancelling the error dialog, skips the rebuild,
            ' so the cell stays until the next refresh.
            My.Computer.FileSystem.DeleteFile(sFile, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        Catch ex As Exception
            Exit Sub
        End Try

        '再表示
        BuildCellsFromFile()
    End Sub

    '-------------------------------------------
    'OASXファイルのImageを画像ファイルとして保存
    '-------------------------------------------
    Private Sub SaveAsImage()
        If dgvImage.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If DirectCast(dgvImage.CurrentCell.Tag, cAutoShapeInfo).xmlDocAutoShape Is Nothing Then
            Exit Sub
        End If

        Dim sfdOasx As New SaveFileDialog
        Dim sInitDir As String
        sInitDir = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

        sfdOasx.InitialDirectory = sInitDir
        sfdOasx.Filter = "PNG(*.png)|*.png|GIF(*.gif)|*.gif|JPEG(*.jpg)|*.jpg|ビットマップ(*.bmp)|*.bmp"
        sfdOasx.Title = "画像ファイルとして保存"
        sfdOasx.RestoreDirectory = True

        'ダイアログを表示する
        If sfdOasx.ShowDialog() <> DialogResult.OK Then
            Exit Sub
        End If

        'base 64 image
        Dim strBase As String
        ' The stored preview is decoded at full size, not the cell thumbnail; ChildNodes(0) of the
        ' root is taken to be the AutoShape element.
        strBase = CType(DirectCast(dgvImage.CurrentCell.Tag, cAutoShapeInfo).xmlDocAutoShape.DocumentElement.ChildNodes(0), XmlElement).GetAttribute("image")
        'imageファイル作成
        Dim bytes As Byte()
        bytes = Convert.FromBase64String(strBase)
        Dim img As Image
        img = Image.FromStream(New MemoryStream(bytes), True)

        '保存処理
        Try
            ' The extension selects the encoder; an extension outside the four filter choices
            ' saves nothing and shows no message.
            Select Case IO.Path.GetExtension(sfdOasx.FileName).ToLower()
                Case ".png"
                    img.Save(sfdOasx.FileName, System.Drawing.Imaging.ImageFormat.Png)
                Case ".gif"
                    img.Save(sfdOasx.FileName, System.Drawing.Imaging.ImageFormat.Gif)
                Case ".jpg"
                    img.Save(sfdOasx.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case ".bmp"
                    img.Save(sfdOasx.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "イメージ保存")
        End Try
    End Sub

    '-------------------------------------------
    'OASXファイルのImage変更
    '-------------------------------------------
    Private Sub ReplaceImage()
        If tvFolder.SelectedNode Is Nothing Then
            Exit Sub
        End If

        If dgvImage.CurrentCell Is Nothing Then
            Exit Sub
        End If

        Dim form As New ATSPfrmReplaceImage
        Dim ai As cAutoShapeInfo
        ai = dgvImage.CurrentCell.Tag
        Dim xmlDocAutoShape As XmlDocument
        xmlDocAutoShape = ai.xmlDocAutoShape
        If xmlDocAutoShape Is Nothing Then
            Exit Sub
        End If

        form.AutoShapeInfoSrc = ai
        ' Nothing changes unless the replace dialog returns OK.
        If Not form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        ' The new picture is stored as PNG in the first AutoShape element and in ai.img before the
        ' file is overwritten.
        Dim sNewImage As String = ImageToBase64(form.pbxOasxImageNew.Image)

        CType(xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape[1]"), XmlElement).SetAttribute("image", sNewImage)
        ai.img = form.pbxOasxImageNew.Image

        Try
            'ファイルの上書き
            xmlDocAutoShape.Save(ai.sFile)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "oasxファイル保存")
            Exit Sub
        End Try

        'イメージの更新
        Dim img As Image
        ' Only the current cell is redrawn, with the same scaling and slide badge that
        ' BuildCellsFromFile applies, instead of rebuilding the whole grid.
        img = ImageToCellImage(ai.img, dgvImage.Columns(0).Width, dgvImage.CurrentRow.Height).Value
        'slideアイコン
        If CType(xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape[1]"), XmlElement).HasAttribute("SlidesPackage") Then
            SetSlideIcon(img)
        End If

        '画面に反映
        dgvImage.CurrentCell.Value = img

    End Sub

#End Region

End Class
