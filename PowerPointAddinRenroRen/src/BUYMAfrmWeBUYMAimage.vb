' Lets the user load every PNG and JPG from one folder, optionally crop a uniform border off each,
' and combine two or three of them into a square collage in one of five tab layouts. Each loaded
' bitmap object is shared by one row in each of grids A, B and C and by the preview boxes, so the
' folder-open handler detaches them all before disposing the old set. Layouts are worked out on a
' 1000-unit square. Saving draws straight into a 1000x1000 bitmap. Sending to PowerPoint first
' calls InitSlide to add and select a new slide, then calls SendToPp for each picture; SendToPp
' shrinks the picture, writes a temporary PNG and places it on the slide that ActiveSlide finds
' through that selection.
Imports evnobex
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Imports Office = Microsoft.Office

''' <summary>
''' BUYMA_MAT_WIDTH works out to 480 and is the side, in slide points, of the white background
''' square. Every layout position in 1000-unit space is scaled by 480/1000 on its way to PowerPoint.
''' </summary>
Public Class BUYMAfrmWeBUYMAimage

    '
    ' WeBUYMA図生成用画像の書き出し
    '

    '
    'パワポに出力するもの(250*4)を基本にする。
    Const BUYMA_MAT_WIDTH As Integer = 250 * 2 - 20

    Dim m_sSrcFolder As String


    ''' <summary>
    ''' Runs once when the form opens. It gives each grid its single image column, which the rows
    ''' added later by the folder handler depend on.
    ''' </summary>
    Private Sub WeBUYMAimage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'フォルダをクリア
        m_sSrcFolder = ""
        tslblMessage.Text = ""

        'ロゴ幅は未選択でOFFにしておく
        nudLogoSpan.Enabled = False

        'DGVの設定
        DgvColumnBuild(Me.dgvA)
        DgvColumnBuild(Me.dgvB)
        DgvColumnBuild(Me.dgvC)
        dgvB.RowTemplate.Height = 96
        dgvB.ColumnHeadersVisible = False
        dgvB.RowHeadersVisible = False
        dgvB.RowHeadersWidth = 30
        dgvB.AllowUserToResizeColumns = False
        dgvB.AllowUserToResizeRows = False

    End Sub


    Private Sub tsbtnFolderOpen_Click(sender As System.Object, e As System.EventArgs) Handles tsbtnFolderOpen.Click

        'WeBUYMA用の写真を収めているソースフォルダを選択させる
        Dim frm As New BUYMAfrmInitImage

        ' Nothing is cleared or loaded unless the dialog returns OK, so cancelling keeps the
        ' current pictures.
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Bitmaps are collected first and disposed only after every grid row and preview box
            ' has let go of them, so no control repaints a disposed image. Each bitmap sits in all
            ' three grids, so taking them from dgvA alone disposes each one exactly once.
            Dim lstOld As New List(Of Image)
            For Each rOld As Windows.Forms.DataGridViewRow In dgvA.Rows
                If TypeOf rOld.Cells(0).Value Is Image Then lstOld.Add(DirectCast(rOld.Cells(0).Value, Image))
            Next
            dgvA.Rows.Clear()
            dgvB.Rows.Clear()
            dgvC.Rows.Clear()
            For Each pbx As PictureBox In New PictureBox() {pbxImage21A, pbxImage21B, pbxImage22A, pbxImage22B, pbxImage23A, pbxImage23B, pbxImage31A, pbxImage31B, pbxImage31C, pbxImage32A, pbxImage32B, pbxImage32C}
                pbx.Image = Nothing
            Next
            For Each imgOld As Image In lstOld
                imgOld.Dispose()
            Next


            'ファイル情報を格納する配列を宣言する
            m_sSrcFolder = frm.txbFolderName.Text

            'ディレクトリにあるすべてのファイルを検索する
            Dim aryFInfo As String() =
                System.IO.Directory.GetFiles(
                    m_sSrcFolder, "*", System.IO.SearchOption.TopDirectoryOnly)

            Dim bmpTemp As Bitmap
            Dim bmpImage As Bitmap
            Dim rowA, rowB, rowC As Windows.Forms.DataGridViewRow
            For I As Integer = 0 To aryFInfo.Length - 1

                'ファイル種類確認
                Dim sExt As String = IO.Path.GetExtension(aryFInfo(I).ToLower)
                ' The path is lowercased first, so the test ignores case. Files ending in .jpeg
                ' and every other type are skipped.
                If sExt <> ".png" And sExt <> ".jpg" Then
                    'png,jpgのみOKとしてスキップ
                    Continue For
                End If

                ' Either trim box crops the picture. The double option crops the result again,
                ' using the new top-left colour, to strip a second frame found inside the first.
                If frm.ckbxImageTrim.Checked OrElse frm.ckbxImageTrimDouble.Checked Then
                    '写真が(ロゴ・枠)付きの場合、トリミングする
                    tslblMessage.Text = "画像をトリミングしています。"
                    ' DoEvents lets the status label repaint before the long pixel scan starts.
                    Application.DoEvents()
                    bmpTemp = New Bitmap(aryFInfo(I))
                    bmpImage = ImageTrim(bmpTemp) 'トリミング処理
                    If frm.ckbxImageTrimDouble.Checked Then
                        'もう一度実行して二重トリミング(ロゴ・枠が二重の場合がある想定)
                        tslblMessage.Text = "画像を二重トリミングしています。"
                        Application.DoEvents()
                        ' ImageTrim disposes its input, so the second call releases the
                        ' once-trimmed bitmap and only the final crop is kept.
                        bmpTemp = bmpImage
                        bmpImage = ImageTrim(bmpTemp) 'トリミング処理
                    End If
                Else
                    bmpImage = New Bitmap(aryFInfo(I))
                End If

                ' The same bitmap object goes into one new row in each grid, so grids A, B and C
                ' list the same pictures in file order.
                rowA = New Windows.Forms.DataGridViewRow
                rowA.Height = 96
                rowA.CreateCells(dgvA)
                rowA.Cells(0).Value = bmpImage
                rowA.Tag = aryFInfo(I)
                dgvA.Rows.Add(rowA)

                rowB = New Windows.Forms.DataGridViewRow
                rowB.Height = 96
                rowB.CreateCells(dgvA)
                rowB.Cells(0).Value = bmpImage
                rowA.Tag = aryFInfo(I)
                dgvB.Rows.Add(rowB)


                rowC = New Windows.Forms.DataGridViewRow
                rowC.Height = 96
                rowC.CreateCells(dgvA)
                rowC.Cells(0).Value = bmpImage
                rowA.Tag = aryFInfo(I)
                dgvC.Rows.Add(rowC)

            Next

            '最初の一枚は全体にプレビューを行う
            'DGV(0,0)は最初の写真を表す
            If dgvA.RowCount > 0 Then
                ' The first picture is previewed in the A and B boxes of every layout, and in the
                ' C boxes of the two three-picture layouts.
                pbxImage21A.Image = dgvA.Item(0, 0).Value '1列目
                pbxImage21B.Image = dgvB.Item(0, 0).Value '1列目

                pbxImage22A.Image = dgvA.Item(0, 0).Value '1列目
                pbxImage22B.Image = dgvB.Item(0, 0).Value '1列目

                pbxImage23A.Image = dgvA.Item(0, 0).Value '1列目
                pbxImage23B.Image = dgvB.Item(0, 0).Value '1列目

                pbxImage31A.Image = dgvA.Item(0, 0).Value '1列目
                pbxImage31B.Image = dgvB.Item(0, 0).Value '1列目
                pbxImage31C.Image = dgvC.Item(0, 0).Value '1列目

                pbxImage32A.Image = dgvA.Item(0, 0).Value '1列目
                pbxImage32B.Image = dgvB.Item(0, 0).Value '1列目
                pbxImage32C.Image = dgvC.Item(0, 0).Value '1列目
            End If

            tslblMessage.Text = "読込完了"
        End If

    End Sub


    ''' <summary>
    ''' Crops away the border whose colour matches the top-left pixel and returns a new bitmap of
    ''' what remains. The input bitmap is disposed, so callers must not use it afterwards.
    ''' </summary>
    Private Function ImageTrim(bmp As Bitmap) As Bitmap

        'G119で選択された背景色(透過色）を背景色透過用に取得
        Dim bmppCorner As New BitmapPlus(bmp)
        ' The corner read locks and unlocks the bitmap before GetTrimArea locks it again, because
        ' a bitmap cannot hold two locks at once.
        bmppCorner.BeginAccess()
        ' The pixel is read through the 24-bit lock, so its alpha is always 255. This matches what
        ' GetTrimArea reads for every pixel.
        Dim cTrans As Color = bmppCorner.GetPixel(0, 0)
        bmppCorner.EndAccess()

        'rectImageに移し替えてから次の工程に流す
        Dim rectImage As Rectangle = GetTrimArea(bmp, cTrans.R, cTrans.G, cTrans.B, cTrans.A).Value
        ' Example: a 100x80 image with a 10-pixel single-colour frame gives an 80x60 rectangle at
        ' (10,10) and an 80x60 result.
        Dim bmpBorderCut As New Bitmap(rectImage.Width, rectImage.Height)

        Dim g As Graphics = System.Drawing.Graphics.FromImage(bmpBorderCut)
        Dim rectAera As New Rectangle(0, 0, bmpBorderCut.Width, bmpBorderCut.Height)
        ' Copies only the content rectangle, pixel for pixel, to the origin of the new bitmap.
        g.DrawImage(bmp, rectAera, rectImage, GraphicsUnit.Pixel)

        g.Dispose()
        bmp.Dispose()

        'オリジナルを消してから返されます。
        Return bmpBorderCut

    End Function


    ''' <summary>
    ''' Scans every pixel and returns, in the Value of the result, the smallest rectangle that holds
    ''' every pixel whose R, G, B or A differs from the given colour.
    ''' </summary>
    Private Function GetTrimArea(ByVal bmp As Bitmap, nR As Integer, nG As Integer, nB As Integer, nA As Integer) As evnobexReturns
        Dim tr As New evnobexReturns
        '写真をトリミングする
        Dim iX, iY As Integer
        ' The minimum bounds start at MaxValue and the maximum bounds at 0, so the first differing
        ' pixel sets all four.
        Dim sx As Integer = Integer.MaxValue
        Dim ex As Integer = 0
        Dim sy As Integer = Integer.MaxValue
        Dim ey As Integer = 0
        Dim bmpp As New BitmapPlus(bmp)
        bmpp.BeginAccess()
        Dim col As Color
        Dim nRR, nGG, nBB, nAA As Integer
        For iY = 0 To bmp.Height - 1
            For iX = 0 To bmp.Width - 1
                col = bmpp.GetPixel(iX, iY)
                nRR = CInt(col.R)
                nGG = CInt(col.G)
                nBB = CInt(col.B)
                nAA = CInt(col.A)
                If nR <> nRR OrElse nG <> nGG OrElse nB <> nBB OrElse nA <> nAA Then
                    If iX < sx Then sx = iX
                    If iY < sy Then sy = iY
                    If iX > ex Then ex = iX
                    If iY > ey Then ey = iY
                End If
            Next
        Next
        bmpp.EndAccess()
        ' When no pixel differs, the start values stay crossed (sx greater than ex), and the whole
        ' image is returned instead of an empty rectangle.
        If sx > ex OrElse sy > ey Then
            sx = 0 : sy = 0 : ex = bmp.Width - 1 : ey = bmp.Height - 1
        End If

        ' The bounds are inclusive, hence the +1: sx 10 and ex 89 give a width of 80.
        tr.Value = New Rectangle(sx, sy, ex - sx + 1, ey - sy + 1)
        Return tr
    End Function


    ''' <summary>
    ''' Adds one zoomed image column named Image1 and fixes the grid's look: 96-pixel rows, no
    ''' headers and no resizing. The blank 100x100 bitmap is the column's image for cells that have
    ''' no value. The caller ignores the returned column.
    ''' </summary>
    Private Function DgvColumnBuild(ByVal dgv As System.Windows.Forms.DataGridView) As System.Windows.Forms.DataGridViewImageColumn

        Dim ImageColumn As New System.Windows.Forms.DataGridViewImageColumn()

        ImageColumn.Name = "Image1"
        ImageColumn.ValuesAreIcons = False
        ImageColumn.Image = New System.Drawing.Bitmap(100, 100)
        ImageColumn.ImageLayout = DataGridViewImageCellLayout.Zoom
        ImageColumn.Description = "イメージ"

        'データグリッドビューにカラムを追加する
        dgv.Columns.Add(ImageColumn)

        dgv.RowTemplate.Height = 96
        dgv.ColumnHeadersVisible = False
        dgv.RowHeadersVisible = False
        dgv.RowHeadersWidth = 30
        dgv.AllowUserToResizeColumns = False
        dgv.AllowUserToResizeRows = False


        Return ImageColumn

    End Function

    ''' <summary>
    ''' Clicking a cell in A puts that picture into the A box of every layout at once, so the choice
    ''' carries over when the tab changes.
    ''' </summary>
    Private Sub dgvA_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvA.CellMouseClick
        tslblMessage.Text = ""
        pbxImage21A.Image = dgvA.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage22A.Image = dgvA.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage23A.Image = dgvA.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage31A.Image = dgvA.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage32A.Image = dgvA.Item(e.ColumnIndex, e.RowIndex).Value
    End Sub
    Private Sub dgvB_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvB.CellMouseClick
        tslblMessage.Text = ""
        pbxImage21B.Image = dgvB.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage22B.Image = dgvB.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage23B.Image = dgvB.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage31B.Image = dgvB.Item(e.ColumnIndex, e.RowIndex).Value
        pbxImage32B.Image = dgvB.Item(e.ColumnIndex, e.RowIndex).Value
    End Sub
    ''' <summary>
    ''' Only the layouts on tabs 3 and 4 have a C box, so a click in C changes nothing on the other
    ''' tabs.
    ''' </summary>
    Private Sub dgvC_CellMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvC.CellMouseClick
        tslblMessage.Text = ""
        Select Case tcPattern.SelectedIndex
            Case 3, 4 '3-1/3-2
                pbxImage31C.Image = dgvC.Item(e.ColumnIndex, e.RowIndex).Value
                pbxImage32C.Image = dgvC.Item(e.ColumnIndex, e.RowIndex).Value
            Case Else

        End Select
    End Sub

    ''' <summary>
    ''' The border width shows in the previews only as a grey frame. It changes the real layout only
    ''' when pictures are sent to PowerPoint.
    ''' </summary>
    Private Sub nudborderSpan_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudborderSpan.ValueChanged
        If nudborderSpan.Value > 0 Then
            pbxBorder21.BackColor = Color.Gray
            pbxBorder22.BackColor = Color.Gray
            pbxBorder23.BackColor = Color.Gray
            pbxBorder31.BackColor = Color.Gray
            pbxBorder32.BackColor = Color.Gray
        Else
            pbxBorder21.BackColor = Color.Transparent
            pbxBorder22.BackColor = Color.Transparent
            pbxBorder23.BackColor = Color.Transparent
            pbxBorder31.BackColor = Color.Transparent
            pbxBorder32.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Logo width applies only to tab 2, the 2-3 layout, which reserves a band at the top for the
    ''' logo.
    ''' </summary>
    Private Sub tcPattern_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles tcPattern.SelectedIndexChanged
        Select Case tcPattern.SelectedIndex
            Case 2
                'ロゴ幅を選択可能にする
                nudLogoSpan.Enabled = True
            Case Else
                'ロゴ幅を選択不可にする
                nudLogoSpan.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Saves a composite only for tab 0 (2-1) and tab 3 (3-1); on any other tab the button does
    ''' nothing. CurrentCell holds the picture last selected in each grid.
    ''' </summary>
    Private Sub btnSavePattern1_Click(sender As System.Object, e As System.EventArgs) Handles btnSavePattern1.Click

        Dim imgA As Image
        Dim imgB As Image
        Dim imgC As Image
        Dim imgResult As Image
        Select Case tcPattern.SelectedIndex
            Case 0 '2-1
                If dgvA.CurrentCell Is Nothing OrElse dgvB.CurrentCell Is Nothing Then
                    MsgBox("画像A,Bを選択して下さい。", MsgBoxStyle.Exclamation, "画像未選択")
                    Exit Sub
                End If
                ' The values are the shared grid bitmaps. Only the composite is disposed after
                ' saving; the inputs never are.
                imgA = dgvA.CurrentCell.Value
                imgB = dgvB.CurrentCell.Value
                imgResult = ImageBuild2Area(imgA, imgB)
                ImageSave(imgResult)
                imgResult.Dispose()

            Case 3 '3-1
                If dgvA.CurrentCell Is Nothing OrElse _
                    dgvB.CurrentCell Is Nothing OrElse _
                    dgvC.CurrentCell Is Nothing Then
                    MsgBox("画像A,B,Cを選択して下さい。", MsgBoxStyle.Exclamation, "画像未選択")
                    Exit Sub
                End If
                imgA = dgvA.CurrentCell.Value
                imgB = dgvB.CurrentCell.Value
                imgC = dgvC.CurrentCell.Value
                imgResult = ImageBuild3Area1(imgA, imgB, imgC)
                ImageSave(imgResult)
                imgResult.Dispose()

        End Select

    End Sub

    ''' <summary>
    ''' Picks the image format from the chosen extension. Any other extension returns without saving
    ''' and without a status message.
    ''' </summary>
    Private Sub ImageSave(ByVal img As Image)
        Dim sfd As New SaveFileDialog

        sfd.Filter = "png(*.png)|*.png|jpg(*.jpg)|*.jpg"
        sfd.Title = "ファイル名を入力して下さい"
        sfd.RestoreDirectory = True

        If sfd.ShowDialog() = DialogResult.OK Then
            '拡張子で保存形式を決める
            Select Case IO.Path.GetExtension(sfd.FileName).ToLower
                Case ".png"
                    img.Save(sfd.FileName, Imaging.ImageFormat.Png)
                Case ".jpg"
                    img.Save(sfd.FileName, Imaging.ImageFormat.Jpeg)
                Case Else
                    Exit Sub
            End Select
            tslblMessage.Text = IO.Path.GetFileName(sfd.FileName) & "を保存しました。"
        End If
    End Sub


    ''' <summary>
    ''' Draws A into the left 500x1000 half and B into the right half of a white 1000x1000 bitmap.
    ''' ResizeImage shrinks each with no border, and each is anchored at the top-left of its half
    ''' rather than centred, so a landscape picture leaves white space below it.
    ''' </summary>
    Private Function ImageBuild2Area(imgA As Image, imgB As Image) As Bitmap
        Dim bmpResult As Bitmap
        Dim tr As New evnobexReturns

        bmpResult = New Bitmap(1000, 1000)
        Dim g As Graphics = Graphics.FromImage(bmpResult)
        g.FillRectangle(Brushes.White, 0, 0, 999, 999)

        Dim sz As Size

        sz = New Size(500, 1000)
        Dim sizeA As Size = ResizeImage(imgA, sz, 0)
        Dim rectImageA As New Rectangle(0, 0, sizeA.Width, sizeA.Height)
        g.DrawImage(imgA, rectImageA)

        sz = New Size(500, 1000)
        Dim sizeB As Size = ResizeImage(imgB, sz, 0)
        Dim rectImageB As New Rectangle(500, 0, sizeB.Width, sizeB.Height)
        g.DrawImage(imgB, rectImageB)

        g.Dispose()
        Return bmpResult

    End Function


    ''' <summary>
    ''' Uses the same white canvas: A fills the left half, while B and C go into the top-right and
    ''' bottom-right 500x500 quarters. Each is anchored at the top-left of its area.
    ''' </summary>
    Private Function ImageBuild3Area1(imgA As Image, imgB As Image, imgC As Image) As Bitmap
        Dim bmpResult As Bitmap
        Dim tr As New evnobexReturns

        bmpResult = New Bitmap(1000, 1000)
        Dim g As Graphics = Graphics.FromImage(bmpResult)
        g.FillRectangle(Brushes.White, 0, 0, 999, 999)

        Dim sz As Size

        sz = New Size(500, 1000)
        Dim sizeA As Size = ResizeImage(imgA, sz, 0)
        Dim rectImageA As New Rectangle(0, 0, sizeA.Width, sizeA.Height)
        g.DrawImage(imgA, rectImageA)

        sz = New Size(500, 500)
        Dim sizeB As Size = ResizeImage(imgB, sz, 0)
        Dim rectImageB As New Rectangle(0, 0, sizeB.Width, sizeB.Height)
        g.DrawImage(imgB, rectImageB.Left + 500, rectImageB.Top, rectImageB.Width, rectImageB.Height)


        sz = New Size(500, 500)
        Dim sizeC As Size = ResizeImage(imgC, sz, 0)
        Dim rectImageC As New Rectangle(0, 0, sizeC.Width, sizeC.Height)
        g.DrawImage(imgC, rectImageC.Left + 500, rectImageC.Top + 500, rectImageC.Width, rectImageC.Height)

        g.Dispose()
        Return bmpResult

    End Function


    ''' <summary>
    ''' Returns a size that fits the image inside the region after removing the border once from the
    ''' width and twice from the height, keeping the aspect ratio. An image that already fits keeps
    ''' its own size and is never enlarged.
    ''' </summary>
    Private Function ResizeImage(ByVal img As Image, _
        ByVal sizeRegion As Size, ByVal nBorderSpan As Integer) As Size

        '処理前処理
        Dim nX As Integer = img.Width
        Dim nY As Integer = img.Height

        '縮小画像サイズを求める
        Dim nAreaWidth As Integer = sizeRegion.Width - nBorderSpan
        Dim nAreaHeight As Integer = sizeRegion.Height - (nBorderSpan * 2)

        '縮小サイズ
        If nX > nAreaWidth OrElse nY > nAreaHeight Then

            ' A/Bとも一辺100pxあたりを考えている時にA>Bという前提があったら
            ' sysCalc = (200 / 300) * 300
            ' sysCalc = A_height * Bwidth / A_width とすべき
            nY = img.Height * nAreaWidth / img.Width
            ' Example with no border: 1200x800 into 500x1000 gives nY 333, which is under 1000, so
            ' the size is 500x333. For 600x1500, nY is 1250, which is too tall, so the height is
            ' clamped to 1000 and the width becomes 400.
            If nY < nAreaHeight Then
                nX = nAreaWidth
            Else
                ' Storing the Double result in an Integer variable rounds it to the nearest whole
                ' number.
                nX = img.Width * nAreaHeight / img.Height
                nY = nAreaHeight
            End If
        End If
        Return New Size(nX, nY)

    End Function

    ''' <summary>
    ''' Builds the selected layout on a new PowerPoint slide. Each rectangle is in 1000-unit space,
    ''' and its third and fourth arguments are width and height, so nR and nB hold sizes, not right
    ''' and bottom edges. Example for tab 0 with border 10: A gets (10,10,490,980) and B gets
    ''' (500,10,490,980).
    ''' </summary>
    Private Sub btnSendPpPattern1_Click(sender As System.Object, e As System.EventArgs) Handles btnSendPpPattern1.Click

        Dim sFileName As String

        Dim img As Image
        Dim sizeRegion As Size
        Dim rectSetImageArea As Rectangle
        Dim nL, nT, nR, nB As Integer

        ' Checks that each picture the layout needs is selected before anything is added to
        ' PowerPoint.
        Select Case tcPattern.SelectedIndex
            Case 0, 1, 2
                If dgvA.CurrentCell Is Nothing OrElse dgvB.CurrentCell Is Nothing Then
                    MsgBox("画像A,Bを選択して下さい。", MsgBoxStyle.Exclamation, "画像未選択")
                    Exit Sub
                End If
            Case 3, 4
                If dgvA.CurrentCell Is Nothing OrElse _
                    dgvB.CurrentCell Is Nothing OrElse _
                    dgvC.CurrentCell Is Nothing Then
                    MsgBox("画像A,B,Cを選択して下さい。", MsgBoxStyle.Exclamation, "画像未選択")
                    Exit Sub
                End If
        End Select

        'パワーポイントに展開
        InitSlide()

        ' By this point InitSlide has created and selected the new slide, which ActiveSlide in
        ' SendToPp relies on. For a tab index outside 0 to 4, the slide is still added, and the
        ' handler returns at Case Else without closing the form.
        Dim nBorderSpan As Integer = CInt(nudborderSpan.Value)


        ' One temporary PNG path is reused: each SendToPp call overwrites it after the previous
        ' picture has been embedded. The file is deleted once per layout.
        sFileName = System.IO.Path.GetTempPath & "WeBUYMATemp.png"
        Select Case tcPattern.SelectedIndex
            Case 0 '2-1
                img = dgvA.CurrentCell.Value
                sizeRegion = New Size(500, 1000)
                nL = nBorderSpan
                nT = nBorderSpan
                nR = 500 - nBorderSpan
                nB = 1000 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                img = dgvB.CurrentCell.Value
                sizeRegion = New Size(500, 1000)
                nL = 500
                nT = nBorderSpan
                nR = 500 - nBorderSpan
                nB = 1000 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                System.IO.File.Delete(sFileName)

            Case 1 '2-2
                img = dgvA.CurrentCell.Value
                sizeRegion = New Size(1000, 500)
                nL = nBorderSpan
                nT = nBorderSpan
                nR = 1000 - nBorderSpan
                nB = 500 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                img = dgvB.CurrentCell.Value
                sizeRegion = New Size(1000, 500)
                nL = nBorderSpan
                nT = 500
                nR = 1000 - nBorderSpan
                nB = 500 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                System.IO.File.Delete(sFileName)

            Case 2 '2-3
                img = dgvA.CurrentCell.Value
                ' The logo band is taken off the top of both halves: the region height shrinks by
                ' its width, and the pictures start at that offset instead of at the border.
                sizeRegion = New Size(500, 1000 - nudLogoSpan.Value)
                nL = nBorderSpan
                nT = nudLogoSpan.Value
                nR = 500 - nBorderSpan
                nB = 1000 - nudLogoSpan.Value - (nBorderSpan * 2)
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                img = dgvB.CurrentCell.Value
                sizeRegion = New Size(500, 1000 - nudLogoSpan.Value)
                nL = 500
                nT = nudLogoSpan.Value
                nR = 500 - nBorderSpan
                nB = 1000 - nudLogoSpan.Value - (nBorderSpan * 2)
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)

                ' The placeholder logo text box sits at the border offset scaled to slide points;
                ' for a border of 10 that is 4.8 points from the top-left corner.
                Dim shp As Microsoft.Office.Interop.PowerPoint.Shape = _
                    ActiveSlide.Shapes.AddTextbox(Microsoft.Office.Core.MsoTextOrientation.msoTextOrientationHorizontal,
                        nBorderSpan * BUYMA_MAT_WIDTH / 1000,
                        nBorderSpan * BUYMA_MAT_WIDTH / 1000,
                        250, 10)
                'ロゴテキスト入力
                shp.Name = "LogoTextBox"
                shp.TextFrame.TextRange.Text = "ロゴ"
                shp.TextEffect.FontSize = 20


                System.IO.File.Delete(sFileName)

            Case 3 '3-1
                img = dgvA.CurrentCell.Value
                sizeRegion = New Size(500, 1000)
                nL = nBorderSpan
                nT = nBorderSpan
                nR = 500 - nBorderSpan
                nB = 1000 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)

                img = dgvB.CurrentCell.Value
                ' B and C split the right half into two 500x500 quarters, one starting at the
                ' border and one at 500.
                sizeRegion = New Size(500, 500)
                nL = 500
                nT = nBorderSpan
                nR = 500 - nBorderSpan
                nB = 500 - nBorderSpan
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)

                img = dgvC.CurrentCell.Value
                sizeRegion = New Size(500, 500)
                nL = 500
                nT = 500
                nR = 500 - nBorderSpan
                nB = 500 - nBorderSpan
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                System.IO.File.Delete(sFileName)

            Case 4 '3-2
                img = dgvA.CurrentCell.Value
                sizeRegion = New Size(1000, 500)
                nL = nBorderSpan
                nT = nBorderSpan
                nR = 1000 - nBorderSpan
                nB = 500 - nBorderSpan * 2
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)

                img = dgvB.CurrentCell.Value
                sizeRegion = New Size(500, 500)
                ' A takes the top 1000x500 band, and B and C split the bottom band into left and
                ' right.
                nL = nBorderSpan
                nT = 500
                nR = 500 - nBorderSpan
                nB = 500 - nBorderSpan
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)

                img = dgvC.CurrentCell.Value
                sizeRegion = New Size(500, 500)
                nL = 500
                nT = 500
                nR = 500 - nBorderSpan
                nB = 500 - nBorderSpan
                rectSetImageArea = New Rectangle(nL, nT, nR, nB)
                Call SendToPp(sFileName, img, sizeRegion, rectSetImageArea, nBorderSpan)
                System.IO.File.Delete(sFileName)

            Case Else
                Exit Sub

        End Select

        ' The form closes only after a layout has been sent.
        Me.Close()

    End Sub

#Region "パワーポイント処理"

    ''' <summary>
    ''' Makes the active presentation's slides a square of about 480 points, matching
    ''' BUYMA_MAT_WIDTH. Then inserts a blank slide at the front with a light grey background of its
    ''' own.
    ''' </summary>
    Private Sub InitSlide()

        Dim pp As PowerPoint.Application
        Dim ppPresen As PowerPoint.Presentation
        pp = Globals.ThisAddIn.Application
        ppPresen = Globals.ThisAddIn.Application.ActivePresentation


        'スライドサイズそのもの
        ppPresen.PageSetup.SlideWidth = 479.87717F
        ppPresen.PageSetup.SlideHeight = 479.87717F

        Dim slide As PowerPoint.Slide
        slide = pp.ActivePresentation.Slides.Add(1, PowerPoint.PpSlideLayout.ppLayoutBlank)
        slide.FollowMasterBackground = Microsoft.Office.Core.MsoTriState.msoFalse


        'テンポラリーで作ったスライドをセレクトして最後全体表示
        'すると途中撮影ボックスの位置が更新されたようになる。
        'オプションがあってもいいけど。再度位置合わせのため
        slide.Background.Fill.Solid()
        slide.Background.Fill.ForeColor.RGB = RGB(230, 230, 230)
        ' Selecting the slide makes it the one ActiveSlide returns, so every later AddPicture
        ' lands on this slide.
        slide.Select()
        pp.ActiveWindow.View.Zoom = 70


        Dim Area As PowerPoint.Shape
        ' A 480-point white square at the origin marks the collage area, and the pictures'
        ' 1000-unit coordinates are mapped onto it.
        Area = slide.Shapes.AddShape(Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle,
                                     0, 0, BUYMA_MAT_WIDTH, BUYMA_MAT_WIDTH)
        Area.Name = "BUYMABackGround"
        Area.Line.Visible = Microsoft.Office.Core.MsoTriState.msoFalse
        Area.Select(Microsoft.Office.Core.MsoTriState.msoTrue)

        '背景シェープを白で塗りつぶす
        With pp.ActiveWindow.Selection.ShapeRange
            ' The fill is set through the current selection, which is the rectangle just selected.
            .Fill.Visible = Microsoft.Office.Core.MsoTriState.msoTrue
            .Fill.ForeColor.RGB = RGB(255, 255, 255)
            .Fill.Transparency = 0
            .Fill.Solid()
        End With


    End Sub

    ''' <summary>
    ''' Called once per picture after InitSlide. The file is written and then embedded, so the next
    ''' call can overwrite the same path.
    ''' </summary>
    Private Sub SendToPp(sFileNameSave As String, img As Image, sizeRegion As Size, rectImageMax As Rectangle, nBorderSpan As Integer)
        'imgとsizeRegionのサイズより
        'パワーポイントに必要なサイズに縮小し、一時ファイル名
        'sFileNameSaveのファイルを作り、パワーポイントに送る
        'Rectangleでパワーポイントの描く範囲を指定する

        'パワーポイントに出力する範囲にあったサイズの写真を作る。

        '写真枠付けサイズに縮小
        Dim sizeResize As Size = ResizeImage(img, sizeRegion, nBorderSpan)

        ' The resized copy is what gets embedded, so the slide holds the picture at its fitted
        ' pixel size, not the original one.
        Dim img2nd As Bitmap = New Bitmap(sizeResize.Width, sizeResize.Height)
        Dim g As Graphics = System.Drawing.Graphics.FromImage(img2nd)

        g.DrawImage(img, 0, 0, sizeResize.Width, sizeResize.Height)
        img2nd.Save(sFileNameSave,
                              System.Drawing.Imaging.ImageFormat.Png)
        g.Dispose()

        'Rectangleは写真A,B,Cの置く範囲を示していて、その範囲の左上に
        '整合性を取っていくと、画像は向きにあわせてくっつき、
        '回転した場合は上下左右の中央に寄り添っていく。
        '向きは気にせず、回転された場合は一端計算で吐き出してから作図する。
        Dim nL As Integer
        Dim nT As Integer

        '真ん中へ
        nL = rectImageMax.Left + (rectImageMax.Width - sizeResize.Width) / 2
        nT = rectImageMax.Top + (rectImageMax.Height - sizeResize.Height) / 2

        '実寸計算
        nL = CInt(nL * BUYMA_MAT_WIDTH / 1000)
        nT = CInt(nT * BUYMA_MAT_WIDTH / 1000)
        Dim nW As Integer = CInt(img2nd.Width * BUYMA_MAT_WIDTH / 1000)
        Dim nH As Integer = CInt(img2nd.Height * BUYMA_MAT_WIDTH / 1000)

        ' LinkToFile false and SaveWithDocument true embed the picture in the presentation, which
        ' is why the temporary file can be deleted afterwards.
        ActiveSlide.Shapes.AddPicture(sFileNameSave,
        Office.Core.MsoTriState.msoFalse,
        Office.Core.MsoTriState.msoTrue,
        nL, nT, nW, nH)
        img2nd.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the slide of the current selection in the active presentation's first window. If any
    ''' step throws, such as when nothing is selected or no presentation is open, it returns
    ''' Nothing.
    ''' </summary>
    Private Function ActiveSlide() As PowerPoint.Slide

        Dim oSlide As PowerPoint.Slide
        Try
            With Globals.ThisAddIn.Application.ActivePresentation
                oSlide = .Slides.FindBySlideID(.Windows(1).Selection.SlideRange.SlideID)
            End With
        Catch ex As Exception
            oSlide = Nothing
        End Try
        Return oSlide

    End Function

#End Region

    ''' <summary>
    ''' Wraps a bitmap for fast pixel access. Between BeginAccess and EndAccess the whole bitmap is
    ''' locked as 24-bit RGB and pixels are read and written directly in memory. Outside that window
    ''' the calls fall back to the bitmap's own GetPixel and SetPixel.
    ''' </summary>
    Private Class BitmapPlus

        Private _bmp As Bitmap = Nothing
        Private _img As System.Drawing.Imaging.BitmapData = Nothing

        Public Sub New(ByVal original As Bitmap)
            ' Keeps a reference to the caller's bitmap. Nothing is copied, and the wrapper never
            ' disposes it.
            _bmp = original
        End Sub

        Public Sub BeginAccess()

            ' Locking as Format24bppRgb presents 3 bytes per pixel, so alpha is lost for any read
            ' in this window. Calling BeginAccess again before EndAccess fails because the bitmap
            ' is already locked.
            _img = _bmp.LockBits(New Rectangle(0, 0, _bmp.Width, _bmp.Height),
                System.Drawing.Imaging.ImageLockMode.ReadWrite,
                System.Drawing.Imaging.PixelFormat.Format24bppRgb)

        End Sub

        Public Sub EndAccess()

            ' A second call does nothing, because _img is cleared after unlocking.
            If _img IsNot Nothing Then

                _bmp.UnlockBits(_img)
                _img = Nothing

            End If

        End Sub

        Public Function GetPixel(ByVal x As Integer, ByVal y As Integer) As Color

            If _img Is Nothing Then Return _bmp.GetPixel(x, y)

            Dim scan0 As IntPtr = _img.Scan0
            ' Each row is Stride bytes long, which can be more than Width*3 because rows are
            ' padded. Example: x 2 and y 1 with a stride of 300 give offset 306.
            Dim addr As Integer = x * 3 + _img.Stride * y

            ' In memory the bytes are stored blue, green, red.
            Dim b As Byte = System.Runtime.InteropServices.Marshal.ReadByte(scan0, addr + 0)
            Dim g As Byte = System.Runtime.InteropServices.Marshal.ReadByte(scan0, addr + 1)
            Dim r As Byte = System.Runtime.InteropServices.Marshal.ReadByte(scan0, addr + 2)

            ' FromArgb with three values always yields an opaque colour with alpha 255.
            Return Color.FromArgb(r, g, b)

        End Function

        Public Sub SetPixel(ByVal x As Integer, ByVal y As Integer, ByVal col As Color)

            ' When not locked, the write goes through Bitmap.SetPixel.
            If _img Is Nothing Then
                _bmp.SetPixel(x, y, col)
                Return
            End If

            Dim scan0 As IntPtr = _img.Scan0
            Dim addr As Integer = x * 3 + _img.Stride * y

            ' These writes go into the locked buffer and reach the bitmap when EndAccess unlocks
            ' it, because the lock is ReadWrite.
            System.Runtime.InteropServices.Marshal.WriteByte(scan0, addr + 0, col.B)
            System.Runtime.InteropServices.Marshal.WriteByte(scan0, addr + 1, col.G)
            System.Runtime.InteropServices.Marshal.WriteByte(scan0, addr + 2, col.R)

        End Sub

    End Class


End Class
