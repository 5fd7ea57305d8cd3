' Shows a filtered image in a preview window, lets the user compare it with the original and pick
' a preview background, and inserts it into a PowerPoint slide or saves it to a file. The caller
' must set imgProcess before the form loads, because Load reads m_imgProcess at once; imgSource,
' sTempFile and sQuickFile are read only by the features that use them. Each preview frame comes
' from CreateDisplayImage, which draws the processed image over a checker pattern or a solid
' colour depending on m_bColorBackTransparent. Each handler that replaces pbxSource.Image disposes
' the old frame first, while inserting and saving flatten the processed image onto white.
Imports Microsoft.Office.Core
Imports evnobex.evnobexBitmap

Imports System.Drawing.Imaging
Imports System.IO

Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class frmImageFilterPreviewWhole

    '***************************
    '*メンバー変数宣言
    '***************************
    Dim m_imgSource As Image
    ''' <summary>
    ''' Filtered image: it is composited for the preview and flattened onto white for insert and
    ''' save.
    ''' </summary>
    Dim m_imgProcess As Image
    ''' <summary>
    ''' Passed unchanged to cShapeUtil.InsertToSlide when inserting into a slide.
    ''' </summary>
    Dim m_sTempFile As String
    ''' <summary>
    ''' Fixed target of quick save; FileMode.Create overwrites any existing file there.
    ''' </summary>
    Dim m_sQuickFile As String

    ''' <summary>
    ''' True while pbxSource shows the original rather than the processed image; each non-right
    ''' click flips it.
    ''' </summary>
    Dim m_bSource As Boolean
    ''' <summary>
    ''' True selects the checker pattern as preview background, False the colour in
    ''' pbxColorBack.BackColor.
    ''' </summary>
    Dim m_bColorBackTransparent As Boolean

    WriteOnly Property imgSource() As Image
        Set(ByVal value As Image)
            m_imgSource = value
        End Set
    End Property
    WriteOnly Property imgProcess() As Image
        Set(ByVal value As Image)
            m_imgProcess = value
        End Set
    End Property

    WriteOnly Property sTempFile() As String
        Set(ByVal value As String)
            m_sTempFile = value
        End Set
    End Property

    WriteOnly Property sQuickFile() As String
        Set(ByVal value As String)
            m_sQuickFile = value
        End Set
    End Property

    '***********************************
    '*　フォームロード時処理
    '***********************************
    Private Sub frmIamgeFilterPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Centres the image only when it fits both ways; width is compared with Panel1 but height
        ' with the whole SplitContainer1, and otherwise the designer's SizeMode stays.
        If m_imgProcess.Width < Me.SplitContainer1.Panel1.Width AndAlso m_imgProcess.Height < Me.SplitContainer1.Height Then
            pbxSource.SizeMode = PictureBoxSizeMode.CenterImage
        End If

        'プレビュー変数を初期化
        m_bSource = False
        ' The preview opens on the processed image over the checker pattern.
        m_bColorBackTransparent = True

        'プレビュー画面を設定
        Me.pbxSource.Image = Me.CreateDisplayImage(CType(m_imgProcess, Bitmap))

    End Sub

    '***************************************************
    '*ピクチャーボックス表示用の背景付き画像を作成
    '***************************************************
    Private Function CreateDisplayImage(ByVal bmpSrc As Bitmap) As Bitmap

        ' Same size as the source, so the image drawn at 0,0 below fills it without scaling.
        Dim bmpDisp As New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim bmpTemp As New Bitmap(bmpSrc)
        ' MakeTransparent works on a copy, so m_imgProcess is untouched; pure white pixels then
        ' show the background, as transparent ones do.
        bmpTemp.MakeTransparent(Color.White)

        Dim g As Graphics = Graphics.FromImage(bmpDisp)

        If m_bColorBackTransparent = True Then
            DrawCheckPattern(bmpDisp)
        Else
            Dim sb As New SolidBrush(Me.pbxColorBack.BackColor)
            g.FillRectangle(sb, New Rectangle(0, 0, bmpDisp.Width, bmpDisp.Height))
            sb.Dispose()
        End If

        g.DrawImage(bmpTemp, 0, 0)
        g.Dispose()
        bmpTemp.Dispose()

        ' The caller owns the returned bitmap; the handlers dispose it when they next replace
        ' pbxSource.Image.
        Return bmpDisp

    End Function

    '********************************
    '*プレビュー画像の切り替え
    '********************************
    Private Sub pbxSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseDown

        ' Any button but the right toggles the view; the right button is left to MouseUp, which
        ' closes the form.
        If e.Button <> System.Windows.Forms.MouseButtons.Right Then
            If Me.pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()

            If m_bSource Then
                m_bSource = False
                Me.pbxSource.Image = Me.CreateDisplayImage(CType(m_imgProcess, Bitmap))
            Else
                m_bSource = True
                ' A copy is shown, so disposing pbxSource.Image on the next toggle leaves
                ' m_imgSource usable.
                Me.pbxSource.Image = New Bitmap(m_imgSource)
            End If
        End If

    End Sub

    Private Sub pbxSource_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then Me.Close()
    End Sub

    Private Sub pbxColorBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxColorBack.Click

        ' Opens on the current background colour with the custom colour section expanded.
        Dim dlg As New ColorDialog
        dlg.Color = Me.pbxColorBack.BackColor
        dlg.AllowFullOpen = True
        dlg.FullOpen = True
        dlg.SolidColorOnly = False

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Choosing a colour leaves checker mode; Image is cleared so the chosen BackColor
            ' shows instead of the transparency icon.
            m_bColorBackTransparent = False
            Me.pbxColorBack.BackColor = dlg.Color
            Me.pbxColorBack.Image = Nothing

            If Me.pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()
            Me.pbxSource.Image = Me.CreateDisplayImage(CType(m_imgProcess, Bitmap))
        End If

    End Sub

    Private Sub pbxColorTransParent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxColorTransParent.Click

        m_bColorBackTransparent = True
        Me.pbxColorBack.BackColor = Color.White
        ' The "Transparent" icon from ImageList1 marks checker mode in the background swatch.
        Me.pbxColorBack.Image = Me.ImageList1.Images("Transparent")

        If pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()

        Me.pbxSource.Image = Me.CreateDisplayImage(CType(m_imgProcess, Bitmap))

    End Sub

    Private Sub pbxColorWhite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxColorWhite.Click

        ' A solid white background: white pixels, made transparent in CreateDisplayImage, show
        ' white again here.
        m_bColorBackTransparent = False
        Me.pbxColorBack.BackColor = Color.White
        Me.pbxColorBack.Image = Nothing

        If pbxSource.Image IsNot Nothing Then Me.pbxSource.Image.Dispose()

        pbxSource.Image = CreateDisplayImage(CType(m_imgProcess, Bitmap))

    End Sub

    '***************************************************
    '*加工画像ファイルのスライドへの挿入（テンプレートファイル使用）
    '***************************************************
    Private Sub pbxBinaryInsertToSlide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbxBinaryInsertToSlide.Click

        Dim shp As Microsoft.Office.Interop.PowerPoint.Shape

        Dim bmpTemp As Bitmap = evnobex.evnobexBitmap.WhiteTranslucentToComplete(CType(m_imgProcess, Bitmap))
        Dim g As Graphics = Graphics.FromImage(bmpTemp)
        ' The bitmap from WhiteTranslucentToComplete is wholly painted white before m_imgProcess
        ' is drawn on it, so transparent areas of the processed image come out white in the
        ' inserted picture.
        g.FillRectangle(Brushes.White, New RectangleF(0, 0, bmpTemp.Width, bmpTemp.Height))
        g.DrawImage(m_imgProcess, 0, 0)
        g.Dispose()

        ' A Nothing result is the failure signal reported below.
        shp = cShapeUtil.InsertToSlide(bmpTemp, True, Color.White, m_sTempFile)
        bmpTemp.Dispose()

        If shp IsNot Nothing Then
            shp.Select(MsoTriState.msoTrue)
            ' 0 + 64 means an OK button with the information icon; 0 + 16 below uses the critical
            ' icon.
            MsgBox("スライドへ挿入しました。", 0 + 64, "スライドへ挿入")
        Else
            MsgBox("スライドへの挿入時にエラーが発生しました。", 0 + 16, "スライドへ挿入")
        End If

    End Sub

    '***************************************************
    '*加工画像ファイルを保存
    '***************************************************
    Private Sub pbxImageSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxImageSave.Click

        Dim sfdSave As New SaveFileDialog()
        sfdSave.Filter = "jpg(*.jpg)|*.jpg|png(*.png)|*.png|gif(*.gif)|*.gif|bmp(*.bmp)|*.bmp"
        sfdSave.Title = "ファイル名を入力して下さい"
        sfdSave.RestoreDirectory = True

        If sfdSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            Dim eFormat As ImageFormat = System.Drawing.Imaging.ImageFormat.Jpeg

            ' The format comes from the extension, lower-cased so ".PNG" works; any other
            ' extension, such as ".jpeg", is refused.
            Select Case System.IO.Path.GetExtension(sfdSave.FileName).ToLower

                Case ".jpg"
                    eFormat = ImageFormat.Jpeg
                Case ".png"
                    eFormat = ImageFormat.Png
                Case ".gif"
                    eFormat = ImageFormat.Gif
                Case ".bmp"
                    eFormat = ImageFormat.Bmp
                Case Else
                    MsgBox("対応していない画像フォーマットです。", MsgBoxStyle.Exclamation, "画像保存")
                    Return
            End Select

            ' Flattened onto white so transparent areas save as white, which matters for JPEG and
            ' BMP, which keep no alpha.
            Dim bmpTemp As New Bitmap(m_imgProcess.Width, m_imgProcess.Height)
            Dim g As Graphics = Graphics.FromImage(bmpTemp)
            g.FillRectangle(Brushes.White, New RectangleF(0, 0, bmpTemp.Width, bmpTemp.Height))
            g.DrawImage(m_imgProcess, 0, 0)
            g.Dispose()

            Try
                ' A failed write, for example to a locked file, is shown to the user; the bitmap
                ' is still disposed afterwards.
                bmpTemp.Save(sfdSave.FileName, eFormat)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "画像保存")
            End Try
            bmpTemp.Dispose()

        End If

    End Sub

    Private Sub pbxImageSaveQuick_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxImageSaveQuick.Click

        Dim bmpTemp As New Bitmap(m_imgProcess.Width, m_imgProcess.Height)
        Dim g As Graphics = Graphics.FromImage(bmpTemp)
        g.FillRectangle(Brushes.White, New RectangleF(0, 0, bmpTemp.Width, bmpTemp.Height))
        g.DrawImage(m_imgProcess, 0, 0)
        g.Dispose()

        Try
            ' Always written as PNG, whatever extension m_sQuickFile has.
            ' Through a FileStream, which maps the backslash path under Mono (MONO_IOMAP).
            Using fs As New IO.FileStream(m_sQuickFile, IO.FileMode.Create)
                bmpTemp.Save(fs, System.Drawing.Imaging.ImageFormat.Png)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "画像クイック保存")
            ' Return skips the success message, while Finally still disposes the bitmap.
            Return
        Finally
            bmpTemp.Dispose()
        End Try

        MsgBox("クイック保存しました。", vbInformation, "クイック保存")

    End Sub

    '***************************************************
    '*プレビュー背景へのチェックパターンの作成
    '***************************************************
    Private Sub DrawCheckPattern(ByVal bmpSrc As Bitmap)

        ' Columns step in 20 px pairs and rows in 10 px; both loops run to the bound inclusive so
        ' partial edge cells are covered, and squares past the edge are clipped. For 45×25, ew = 3
        ' and eh = 3: even rows get grey squares at x 0, 20, 40, 60, odd rows at 10, 30, 50, 70,
        ' on rows y 0, 10, 20, 30.
        Dim ew As Integer = bmpSrc.Width \ 20 + 1
        Dim eh As Integer = bmpSrc.Height \ 10 + 1

        Dim rect As New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height)

        Dim g As Graphics = Graphics.FromImage(bmpSrc)
        ' The white base makes the unpainted squares alternate with the light grey ones.
        g.FillRectangle(Brushes.White, rect)
        For y As Integer = 0 To eh
            For x As Integer = 0 To ew
                If y Mod 2 = 0 Then
                    rect = New Rectangle(x * 20, y * 10, 10, 10)
                Else
                    rect = New Rectangle(10 + x * 20, y * 10, 10, 10)
                End If
                g.FillRectangle(Brushes.LightGray, rect)
            Next
        Next
        g.Dispose()

    End Sub

    ''' <summary>
    ''' Same result as a right click on the preview.
    ''' </summary>
    Private Sub pbxClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pbxClose.Click
        Me.Close()
    End Sub

End Class
