' Lets the user drag rectangles over a copy of the clipboard image to pixelate those regions, then
' inserts the result into a slide. On load, the clipboard image is kept at full size and a second
' copy is scaled to fit the left panel for display. Each left-button drag shows a framed overlay,
' and on release the region is mosaicked on the display copy and its rectangle is recorded in
' display coordinates. On insert, those rectangles are scaled back and applied in order to a fresh
' copy of the full-size image. Reset rebuilds the display copy and clears the record.
Imports System.ComponentModel

Public Class frmImageFilterMosaic

    ''' <summary>テンプファイルのセット</summary>
    Public WriteOnly Property sTempFile As String
        Set(value As String)
            m_sTempFile = value
        End Set
    End Property
    'テンプファイル
    Private m_sTempFile As String

    'コピー元の画像
    Private m_imgAtom As Image

    'オリジナルの画像
    Private m_imgOrigin As Image

    'モザイク対象部分エリア
    Private m_pbxSelectedArea As PictureBox
    '画面上のモザイク対象部分を保持する
    Private m_lstRectSelectedArea As List(Of Rectangle)

    'マウス右クリック操作
    Private m_bMouseRight As Boolean
    'マウス左クリック操作
    Private m_bMouseLeft As Boolean

    'マウス左クリック操作のスタート地点
    Private m_ptMouseStart As Point

    Private Sub frmImageFilterMosaic_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
    End Sub

    Private Sub frmImageFilterMosaic_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load


        'クリップボードから原画像の取得
        m_imgAtom = Clipboard.GetImage
        ' With no image on the clipboard the form closes, and Exit Sub skips the rest, which would
        ' otherwise dereference Nothing.
        If m_imgAtom Is Nothing Then
            MsgBox("クリップボードに画像がありません。", MsgBoxStyle.Critical, "画像フィルター")
            Me.Close()
            Exit Sub
        End If
        'オリジナルのを作成
        m_imgOrigin = MakeOrigin()

        'Picuterboxのサイズ変更
        pbxSource.Width = m_imgOrigin.Width
        pbxSource.Height = m_imgOrigin.Height

        pbxSource.Image = m_imgOrigin

        'サムネイルの画像を作成
        pbxSourceThumbnail.Image = New Bitmap(m_imgOrigin)

        '中央寄り
        pbxSource.Top = (SplitContainer1.Panel1.Height - pbxSource.Height) / 2
        pbxSource.Left = (SplitContainer1.Panel1.Width - pbxSource.Width) / 2

        'モザイク対象エリアリスト作成
        m_lstRectSelectedArea = New List(Of Rectangle)

        'マウス右左クリック操作制御
        m_bMouseRight = False
        m_bMouseLeft = False

        '寸法の表示
        txbOriginWidth.Text = m_imgOrigin.Width
        txbOriginHeight.Text = m_imgOrigin.Height

    End Sub

    Private Sub frmImageFilterMosaic_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        'TabPageにフォーカス移動
        tbpSource.Focus()
    End Sub

    ''' <summary>オリジナルの画像生成</summary>
    Private Function MakeOrigin() As Bitmap
        'サイズ計算
        Dim width As Integer = m_imgAtom.Width
        ' The "/" expressions below yield Doubles that are rounded back into these Integers, and
        ' the aspect ratio is kept. For example, a 1600x900 source in an 800-wide panel becomes
        ' height 900*800/1600 = 450 and width 800.
        Dim height As Integer = m_imgAtom.Height
        If m_imgAtom.Width > m_imgAtom.Height Then
            If m_imgAtom.Width > SplitContainer1.Panel1.Width Then
                height = m_imgAtom.Height * SplitContainer1.Panel1.Width / m_imgAtom.Width
                width = SplitContainer1.Panel1.Width
                If height > SplitContainer1.Height Then
                    width = width * SplitContainer1.Height / height
                    height = SplitContainer1.Height
                End If
            End If
        Else
            If m_imgAtom.Height > SplitContainer1.Panel1.Height Then
                width = m_imgAtom.Width * SplitContainer1.Height / m_imgAtom.Height
                height = SplitContainer1.Panel1.Height
                If width > SplitContainer1.Width Then
                    height = height * SplitContainer1.Width / width
                    width = SplitContainer1.Width
                End If
            End If
        End If
        'サイズ変更後のサイズで画像作成
        Dim bmpNew As New Bitmap(width, height)
        Dim grpNew As Graphics = Graphics.FromImage(bmpNew)
        grpNew.DrawImage(m_imgAtom, 0, 0, width, height)
        grpNew.Dispose()
        MakeOrigin = bmpNew
    End Function

    ''' <summary>画像上でマウスダウン</summary>
    Private Sub pbxSource_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseDown

        'マウスボタンのチェック
        m_bMouseLeft = False
        If e.Button = Windows.Forms.MouseButtons.Left Then
            'マウススタート座標の保持
            m_bMouseLeft = True
            m_ptMouseStart = New Point(e.X, e.Y)

            'オーバーレイのための選択エリア表示用PictureBoxの生成
            m_pbxSelectedArea = New PictureBox
            m_pbxSelectedArea.Visible = False

            'Controlへの追加・フォーカス
            pbxSource.Controls.Add(m_pbxSelectedArea)
            m_pbxSelectedArea.BringToFront()

        End If
    End Sub

    ''' <summary>モザイク対象選択中</summary>
    Private Sub pbxSource_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseMove
        If m_bMouseLeft Then
            '画面選択エリアの取得
            Dim rectSelectedArea = ColorSelectedArea(New Point(e.X, e.Y))

            'マスク画像作成
            Dim bmpArea As New Bitmap(rectSelectedArea.Width, rectSelectedArea.Height)
            ' This is the source rectangle, inset by one pixel on each side, so the copied image
            ' fills the inside of a one-pixel red frame drawn first.
            Dim rectAreaOnImage As Rectangle = New Rectangle(rectSelectedArea.X + 1, rectSelectedArea.Y + 1, rectSelectedArea.Width - 2, rectSelectedArea.Height - 2)
            Dim grpAreaDraw As Graphics = Graphics.FromImage(bmpArea)
            'まず周囲に赤
            grpAreaDraw.FillRectangle(Brushes.Red, New Rectangle(0, 0, bmpArea.Width, bmpArea.Height))
            '内側はイメージのコピー
            grpAreaDraw.DrawImage(pbxSource.Image, New Rectangle(1, 1, rectSelectedArea.Width - 2, rectSelectedArea.Height - 2), rectAreaOnImage, GraphicsUnit.Pixel)
            grpAreaDraw.Dispose()

            'オーバーレイのためのPictureBoxの調整
            m_pbxSelectedArea.Left = rectSelectedArea.Left
            m_pbxSelectedArea.Top = rectSelectedArea.Top
            m_pbxSelectedArea.Width = rectSelectedArea.Width
            m_pbxSelectedArea.Height = rectSelectedArea.Height
            ' The new image is assigned before the old one is disposed, so the box never shows a
            ' disposed bitmap, and moves do not pile up undisposed bitmaps.
            Dim imgOldArea As Image = m_pbxSelectedArea.Image
            m_pbxSelectedArea.Image = bmpArea
            If imgOldArea IsNot Nothing Then imgOldArea.Dispose()
            m_pbxSelectedArea.Visible = True
        End If
    End Sub

    ''' <summary>モザイク対象選択完了</summary>
    Private Sub pbxSource_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxSource.MouseUp
        If m_bMouseLeft Then
            m_bMouseLeft = False
            'オーバーレイされていた選択エリア表示用PictureBoxの除去
            pbxSource.Controls.Remove(m_pbxSelectedArea)
            If m_pbxSelectedArea.Image IsNot Nothing Then m_pbxSelectedArea.Image.Dispose()
            m_pbxSelectedArea.Dispose()

            '最終位置で色付け
            Dim rectSelectedArea = ColorSelectedArea(New Point(e.X, e.Y))
            ' The rectangle is stored in display coordinates. MosaicInsertToSlide scales it to the
            ' full-size image later.
            m_lstRectSelectedArea.Add(rectSelectedArea)

            'モザイク化
            Dim bmpNew As Bitmap = Nothing
            Cursor.Current = Cursors.WaitCursor
            bmpNew = ApplyMosaic(pbxSource.Image, rectSelectedArea)
            Cursor.Current = Cursors.Default

            If bmpNew IsNot Nothing Then
                ' m_imgOrigin and pbxSource.Image are the same object here, so both are repointed
                ' at the new bitmap after the old one is disposed.
                pbxSource.Image.Dispose()
                m_imgOrigin = bmpNew
                pbxSource.Image = m_imgOrigin
            End If
        End If
    End Sub

    ''' <summary>ドラッグ中の色付け</summary>
    Private Function ColorSelectedArea(ByVal ptMouseEnd As Point) As Rectangle

        '方向の判定
        Dim xSmall As Integer = m_ptMouseStart.X
        Dim xBig As Integer = ptMouseEnd.X
        If m_ptMouseStart.X > ptMouseEnd.X Then
            xSmall = ptMouseEnd.X
            xBig = m_ptMouseStart.X
        End If
        Dim ySmall As Integer = m_ptMouseStart.Y
        Dim yBig As Integer = ptMouseEnd.Y
        If m_ptMouseStart.Y > ptMouseEnd.Y Then
            ySmall = ptMouseEnd.Y
            yBig = m_ptMouseStart.Y
        End If

        Return New Rectangle(xSmall, ySmall, xBig - xSmall + 1, yBig - ySmall + 1)
    End Function

    ''' <summary>モザイク適用</summary>
    Private Function ApplyMosaic(bmpSrc As Bitmap, rectSelectedArea As Rectangle)
        'カラー 選択されたエリアを切り抜き
        Dim bmpArea As New Bitmap(rectSelectedArea.Width, rectSelectedArea.Height)
        Dim grpArea As Graphics = Graphics.FromImage(bmpArea)
        grpArea.DrawImage(bmpSrc, New Rectangle(0, 0, rectSelectedArea.Width, rectSelectedArea.Height), rectSelectedArea, GraphicsUnit.Pixel)
        grpArea.Dispose()

        'モザイク
        Dim bmpForGray As Bitmap = evnobex.evnobexBitmap.Mosaic(bmpArea, Convert.ToInt32(nudMosaicPIxel.Value()))
        'ベースにコピー
        bmpArea.Dispose()
        ' The drawing goes onto a copy, so bmpSrc is left unchanged, and disposing it is up to the
        ' caller.
        Dim bmpBase As New Bitmap(bmpSrc)
        Dim grpBase As Graphics = Graphics.FromImage(bmpBase)
        grpBase.DrawImage(bmpForGray, rectSelectedArea, New Rectangle(0, 0, rectSelectedArea.Width, rectSelectedArea.Height), GraphicsUnit.Pixel)
        grpBase.Dispose()

        bmpForGray.Dispose()
        Return bmpBase

    End Function

    Private Sub pbxBinaryInsertToSlide_Click(sender As System.Object, e As System.EventArgs) Handles pbxBinaryInsertToSlide.Click
        'スライドに画像を追加
        Me.MosaicInsertToSlide()
    End Sub

    Private Sub pbxExit_Click(sender As System.Object, e As System.EventArgs) Handles pbxExit.Click
        Close()
    End Sub

    Private Sub pbxBinaryInsertToSlideExit_Click(sender As System.Object, e As System.EventArgs) Handles pbxBinaryInsertToSlideExit.Click
        'スライドに画像を追加
        Me.MosaicInsertToSlide()
        Close()
    End Sub
    
    Private Sub MosaicInsertToSlide()
        '座標変換して、スライドに画像を追加
        Dim bmpTrans As Bitmap = New Bitmap(m_imgAtom)
        Dim RectUpdateArea As Rectangle
        Dim bmpNew As Bitmap

        For intCount As Integer = 0 To m_lstRectSelectedArea.Count - 1
            ' Every coordinate, Y and Height included, is scaled by the width ratio. With a
            ' 1600-wide source shown at 800, a rectangle of (10,20,30,40) becomes (20,40,60,80).
            RectUpdateArea = New Rectangle(m_lstRectSelectedArea(intCount).X * m_imgAtom.Width / m_imgOrigin.Width, m_lstRectSelectedArea(intCount).Y * m_imgAtom.Width / m_imgOrigin.Width, m_lstRectSelectedArea(intCount).Width * m_imgAtom.Width / m_imgOrigin.Width, m_lstRectSelectedArea(intCount).Height * m_imgAtom.Width / m_imgOrigin.Width)
            bmpNew = ApplyMosaic(bmpTrans, RectUpdateArea)
            ' Each pass works from the previous result, so overlapping regions are mosaicked again
            ' in the same order as on screen, and every intermediate bitmap is disposed.
            bmpTrans.Dispose()
            bmpTrans = bmpNew
        Next

        'スライドに画像を追加
        cShapeUtil.InsertToSlide(bmpTrans, True, Color.White, m_sTempFile).Select(Microsoft.Office.Core.MsoTriState.msoTrue)

    End Sub

    ''' <summary>リセットボタン</summary>
    Private Sub btnReset_Click(sender As System.Object, e As System.EventArgs) Handles btnReset.Click
        If pbxSource.Image IsNot Nothing Then
            pbxSource.Image.Dispose()
        End If
        ' The display image is rebuilt from the untouched clipboard copy, and the rectangle list
        ' is cleared, so a later insert applies no mosaic.
        m_imgOrigin = MakeOrigin()
        pbxSource.Image = m_imgOrigin
        m_lstRectSelectedArea.Clear()

    End Sub

End Class
