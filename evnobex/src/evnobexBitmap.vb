' Shared helpers that transform System.Drawing bitmaps: thresholding, grayscale, negative, mosaic,
' blurs, convolution and median filters, cartoon and emboss effects, gamma, contrast, brightness,
' transparency and GIF or JPEG re-encoding. Pixels are reached in three ways: through BitmapPlus
' wrappers bracketed by BeginAccess and EndAccess, through LockBits copies into 32bpp ARGB byte
' arrays (blue, green, red, alpha per pixel), or through GDI+ drawing with ImageAttributes. The
' gray filters chain BitmapToGrayByte, ApplyFilter and ByteToBitmap. CartoonEffectFilter smooths
' via SmoothingFilter first, and Emboss runs ApplyKernel then Monotone. Most functions return a
' new bitmap, but SetBackColorBmp paints its argument in place.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Public Class evnobexBitmap

#Region "2 Color Image : 二値化"
    ''' <summary>
    ''' グレースケール値を閾値として二値化します.
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <param name="nThreshhold">閾値</param>
    ''' <param name="clWhite">閾値以上の色</param>
    ''' <param name="clBlack">閾値未満の色</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function Create2ColorImageGrayscale(bmpSrc As Bitmap, nThreshhold As Integer, clWhite As Color, clBlack As Color) As Bitmap
        ' The result takes the source's size and pixel format, and every pixel is then written, so
        ' nothing of the blank bitmap remains. p0 only reads the source and p1 only writes the
        ' result, and both stay between BeginAccess and EndAccess for the whole loop.
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height, bmpSrc.PixelFormat)
        Dim p0 As BitmapPlus = New BitmapPlus(bmpSrc)
        Dim p1 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        p1.BeginAccess()
        For x As Integer = 0 To bmpSrc.Width - 1
            For y As Integer = 0 To bmpSrc.Height - 1
                ' ConvertToGrayscale yields 0 to 255, so nThreshhold is on that scale. With a
                ' threshold of 128, the pixel (200, 100, 50) grays to 124 and becomes clBlack,
                ' while a threshold of 124 would make it clWhite because the test is >=.
                If ConvertToGrayscale(p0.GetPixel(x, y)) >= nThreshhold Then
                    p1.SetPixel(x, y, clWhite)
                Else
                    p1.SetPixel(x, y, clBlack)
                End If
            Next
        Next
        p1.EndAccess()
        p0.EndAccess()
        Return bmp
    End Function

    ''' <summary>
    ''' 明度を閾値として二値化します.
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <param name="nThreshhold">閾値 0 ~ 100</param>
    ''' <param name="clWhite">閾値以上の色</param>
    ''' <param name="clBlack">閾値未満の色</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function Create2ColorImageBrightness(bmpSrc As Bitmap, nThreshhold As Integer, clWhite As Color, clBlack As Color) As Bitmap
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height, bmpSrc.PixelFormat)
        Dim p0 As BitmapPlus = New BitmapPlus(bmpSrc)
        Dim p1 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        p1.BeginAccess()
        For x As Integer = 0 To bmpSrc.Width - 1
            For y As Integer = 0 To bmpSrc.Height - 1
                Dim clPixel As Color = p0.GetPixel(x, y)
                ' nThreshhold is a percentage. VB's / gives a floating result, so 50 becomes 0.5,
                ' and that is compared with Color.GetBrightness, which averages the largest and
                ' smallest channel on a 0 to 1 scale. The pixel (200, 100, 50) has brightness (200
                ' + 50) / 510 ≈ 0.49, so it falls below 50 and turns clBlack.
                If nThreshhold / 100 <= clPixel.GetBrightness() Then
                    p1.SetPixel(x, y, clWhite)
                Else
                    p1.SetPixel(x, y, clBlack)
                End If
            Next
        Next
        p1.EndAccess()
        p0.EndAccess()
        Return bmp
    End Function

    ''' <summary>
    ''' 黒のみを抽出し, それ以外を白にします.
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function Create2ColorImageExtractBlack(bmpSrc As Bitmap) As Bitmap
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height, bmpSrc.PixelFormat)
        Dim p0 As BitmapPlus = New BitmapPlus(bmpSrc)
        Dim p1 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        p1.BeginAccess()
        For x As Integer = 0 To bmpSrc.Width - 1
            For y As Integer = 0 To bmpSrc.Height - 1
                ' RGBCompaire ignores alpha, so only pixels whose red, green and blue are all 0
                ' stay black, whatever their transparency. A near-black such as (1, 0, 0) turns
                ' white, so the output holds only these two colours.
                If RGBCompaire(p0.GetPixel(x, y), Color.Black) Then
                    p1.SetPixel(x, y, Color.Black)
                Else
                    p1.SetPixel(x, y, Color.White)
                End If
            Next
        Next
        p1.EndAccess()
        p0.EndAccess()
        Return bmp
    End Function
#End Region

#Region "Grayscale Image"
    ''' <summary>
    ''' 効率的なグレースケール画像を作成します.
    ''' </summary>
    ''' <param name="img">変換元画像</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function CreateGrayscaleImage(ByVal img As Image) As Image
        Dim bmp As New Bitmap(img.Width, img.Height)
        ' Drawn through the ColorMatrix below, whose rows are input channels (red, green, blue,
        ' alpha, constant) and whose columns are output channels. Each output colour channel
        ' therefore gets 0.29912 R + 0.58661 G + 0.114478 B and alpha passes through, so (200,
        ' 100, 50) draws as roughly (124, 124, 124) in a new 32bpp ARGB bitmap.
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' グレースケール化のための ColorMatrix をつくる
        Dim cm As New System.Drawing.Imaging.ColorMatrix(New Single()() _
        {New Single() {0.29912, 0.29912, 0.29912, 0, 0}, _
        New Single() {0.58661, 0.58661, 0.58661, 0, 0}, _
        New Single() {0.114478, 0.114478, 0.114478, 0, 0}, _
        New Single() {0, 0, 0, 1, 0}, _
        New Single() {0, 0, 0, 0, 1}})

        ' ImageAttributes オブジェクトをつくる
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' ColorMatrix を設定する
        ia.SetColorMatrix(cm)

        ' ImageAttributes を使用して描画
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
        0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        g.Dispose()
        Return bmp
    End Function
#End Region

#Region "Grayscale conviersion"
    ''' <summary>
    ''' グレースケール変換
    ''' </summary>
    ''' <param name="clPixel"></param>
    ''' <returns>255(white) - 0(black)</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertToGrayscale(clPixel As Color) As Single
        ' The integer weights 306, 601 and 117 add up to 1024, so shifting the sum right by 10
        ' divides by 1024 and truncates. White stays 255, and (200, 100, 50) gives 127150 >> 10 =
        ' 124, the same scale Create2ColorImageGrayscale compares against.
        Dim intB As Integer = clPixel.B
        Dim intG As Integer = clPixel.G
        Dim intR As Integer = clPixel.R
        Return (intR * 306 + intG * 601 + intB * 117) >> 10
    End Function
#End Region

#Region "Make GifImage : 最適化アルゴリズムを利用し画像を軽量化"
    ''' <summary>
    ''' 最適化アルゴリズムを利用して画像を軽量化します.
    ''' </summary>
    ''' <param name="bmp">最適化する画像</param>
    ''' <returns>gif画像</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function GifImage(ByVal bmp As Bitmap) As Bitmap
        ' The bitmap is re-encoded in memory only: nothing is written to disk and the caller's
        ' bitmap is not altered.
        Dim gifImageStream As New MemoryStream
        ' gif形式で、ストリームへ格納
        bmp.Save(gifImageStream, System.Drawing.Imaging.ImageFormat.Gif)
        ' Save leaves the stream positioned at its end, and FromStream reads from the current
        ' position, so the rewind is needed before the reload.
        gifImageStream.Position = 0

        ' Saving through the GDI+ GIF encoder reduces the image to an indexed palette of at most
        ' 256 colours, and the reload returns that reduced image, copied out of its indexed format
        ' so that BitmapPlus can lock it as 24bpp (libgdiplus refuses to lock an indexed image so).
        Dim imgGif As Image = Bitmap.FromStream(gifImageStream)
        Dim retBitmap As New Bitmap(imgGif)
        imgGif.Dispose()
        gifImageStream.Close()
        gifImageStream.Dispose()
        Return retBitmap
    End Function
    ''' <summary>
    ''' Writes the GIF to sFileName and returns the image loaded back from that file. Unlike the
    ''' in-memory overload, the result is not copied, so it keeps the GIF's indexed pixel format and
    ''' GDI+ holds the file open until the returned bitmap is disposed.
    ''' </summary>
    Public Shared Function GifImage(ByVal bmp As Bitmap, ByVal sFileName As String) As Bitmap
        ' gif形式でディスクに格納
        bmp.Save(sFileName, System.Drawing.Imaging.ImageFormat.Gif)

        Return CType(Bitmap.FromFile(sFileName), Bitmap)
    End Function
#End Region

#Region "JpgImage : jpg画像を生成（圧縮率を指定可能"
    ''' <summary>
    ''' jpg画像を生成
    ''' </summary>
    ''' <param name="bmp">変換元画像</param>
    ''' <param name="nCompressRate">圧縮率 0 ~ 100</param>
    ''' <returns>圧縮変換後画像</returns>
    ''' <remarks></remarks>
    ''' 
    Public Shared Function JpgImage(ByVal bmp As Bitmap, ByVal nCompressRate As Long) As Bitmap
        ' nCompressRate is passed unchanged as the JPEG encoder's Quality parameter. On that 0 to
        ' 100 scale, larger values keep more detail and give larger output.
        Dim info As System.Drawing.Imaging.ImageCodecInfo
        info = GetEncoder(System.Drawing.Imaging.ImageFormat.Jpeg)
        Dim qualityParam As System.Drawing.Imaging.Encoder
        qualityParam = System.Drawing.Imaging.Encoder.Quality
        Dim qualityParams As New System.Drawing.Imaging.EncoderParameters(1)
        Dim qualityParam2 As New System.Drawing.Imaging.EncoderParameter(qualityParam, nCompressRate)
        qualityParams.Param(0) = qualityParam2
        Dim jpgImageStream As New System.IO.MemoryStream
        bmp.Save(jpgImageStream, info, qualityParams)
        ' Read back from the start, and copied so the result does not need the stream closed below.
        jpgImageStream.Position = 0
        Dim imgJpg As Image = Bitmap.FromStream(jpgImageStream)
        Dim retBitmap As New Bitmap(imgJpg)
        imgJpg.Dispose()
        jpgImageStream.Close()
        jpgImageStream.Dispose()
        Return retBitmap
    End Function
    ''' <summary>
    ''' Walks the list returned by GetImageDecoders and returns the first codec whose FormatID
    ''' equals the format's Guid, or Nothing when none matches. JpgImage passes the result straight
    ''' to Bitmap.Save.
    ''' </summary>
    Private Shared Function GetEncoder(ByVal format As System.Drawing.Imaging.ImageFormat) As System.Drawing.Imaging.ImageCodecInfo
        Dim codecs As System.Drawing.Imaging.ImageCodecInfo() = System.Drawing.Imaging.ImageCodecInfo.GetImageDecoders()
        Dim codec As System.Drawing.Imaging.ImageCodecInfo
        For Each codec In codecs
            If codec.FormatID = format.Guid Then
                Return codec
            End If
        Next codec
        Return Nothing
    End Function
#End Region

#Region "Negative Image"
    ''' <summary>
    ''' ネガティブイメージ
    ''' </summary>
    ''' <param name="img">変換元画像</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    ''' 
    Public Shared Function CreateNegativeImage(ByVal img As Image) As Image
        Dim bmp As New Bitmap(img.Width, img.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' ネガポジ反転するためのColorMatrixをつくる
        Dim cm As New System.Drawing.Imaging.ColorMatrix()
        ' Row 4 of a ColorMatrix is a constant added after scaling, in 0 to 1 units, so each
        ' colour becomes 1 - value, which is 255 - value on the byte scale: 200 becomes 55 and
        ' black becomes white. Matrix33 = 1 keeps alpha unchanged.
        cm.Matrix00 = -1
        cm.Matrix11 = -1
        cm.Matrix22 = -1
        cm.Matrix33 = 1
        cm.Matrix40 = 1
        cm.Matrix41 = 1
        cm.Matrix42 = 1
        cm.Matrix44 = 1

        ' ImageAttributes オブジェクトをつくる
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' ColorMatrix を設定する
        ia.SetColorMatrix(cm)

        ' ImageAttributes を使用して描画
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        g.Dispose()
        Return bmp
    End Function
#End Region

#Region "Mosaic Image"
    ''' <summary>
    ''' モザイク処理
    ''' </summary>
    ''' <param name="bmpSrc">モザイクをかける元の bitmap</param>
    ''' <param name="nMosaicSize">モザイクサイズ</param>
    ''' <returns>モザイクかけたbitmap イメージ重ね合わせる</returns>
    ''' <remarks></remarks>
    ''' <example>
    ''' dim clMainBmp as new bmp(pictureboxMain.image)
    ''' clMainBmp=mosaic(clMainBmp,15)
    ''' mosaic = mosaic(mosaic,15)の二度掛けが可能になる
    ''' </example>
    Public Shared Function Mosaic(bmpSrc As Bitmap, nMosaicSize As Integer) As Bitmap
        ' The output is a new 32bpp ARGB bitmap. Every pixel is covered by some block, and each
        ' block is written opaque because Color.FromArgb with three arguments sets alpha to 255.
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim nCountR As Integer
        Dim nCountG As Integer
        Dim nCountB As Integer
        Dim nAveR As Integer
        Dim nAveG As Integer
        Dim nAveB As Integer
        Dim yy As Integer
        Dim xx As Integer
        Dim y As Integer
        Dim x As Integer
        Dim clPixel As Color
        Dim p0 As BitmapPlus = New BitmapPlus(bmpSrc)
        Dim p1 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        p1.BeginAccess()
        ' nMosaicSize is the block edge in pixels and must be at least 1 for the Step loops to
        ' advance. Blocks start at multiples of it, and those on the right and bottom edges are
        ' clipped to the image.
        For y = 0 To bmpSrc.Height - 1 Step nMosaicSize
            For x = 0 To bmpSrc.Width - 1 Step nMosaicSize
                nCountR = 0
                nCountG = 0
                nCountB = 0
                For i As Integer = 0 To nMosaicSize - 1
                    If bmpSrc.Height <= y + i Then
                        Exit For
                    End If

                    ' yy and xx keep the last row and column index reached inside the block. The
                    ' inner loop always runs at least once because x and y lie inside the image,
                    ' so after the +1 below they are the block's height and width.
                    yy = i
                    For j As Integer = 0 To nMosaicSize - 1
                        If bmpSrc.Width <= x + j Then
                            Exit For
                        End If

                        clPixel = p0.GetPixel(x + j, y + i)
                        nCountR += clPixel.R
                        nCountG += clPixel.G
                        nCountB += clPixel.B
                        xx = j
                    Next
                Next
                ' Example: a width of 10 and a size of 4 give blocks at x = 0, 4 and 8. The last
                ' block stops when x + j reaches 10, leaving xx = 1, so after this step it spans 2
                ' columns and the average divides by yy * 2.
                yy += 1
                xx += 1
                ' The / produces a Double, which CType rounds to the nearest Integer, with halves
                ' going to the even neighbour. The alpha of the source pixels is not averaged.
                nAveR = CType(nCountR / (yy * xx), Integer)
                nAveG = CType(nCountG / (yy * xx), Integer)
                nAveB = CType(nCountB / (yy * xx), Integer)
                clPixel = Color.FromArgb(nAveR, nAveG, nAveB)

                ' The averaged colour fills exactly the clipped block measured above, so SetPixel
                ' never reaches past the image.
                For i As Integer = 0 To yy - 1
                    For j As Integer = 0 To xx - 1
                        p1.SetPixel(x + j, y + i, clPixel)
                    Next
                Next
            Next
        Next
        p0.EndAccess()
        p1.EndAccess()

        Return bmp
    End Function
#End Region


#Region "相互参照"

    ''' <summary>
    ''' 背景色の適用 // 全く別の実装法で(_clView.BackColor)
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <param name="cl"></param>
    ''' <remarks></remarks>
    Public Shared Sub SetBackColorBmp(bmpSrc As Bitmap, cl As Color)
        ' Paints cl over the whole of bmpSrc in place. With an opaque cl the previous content is
        ' lost, and nothing is returned because the caller's bitmap is itself the result.
        Dim sb As SolidBrush = New SolidBrush(cl)
        Dim g As Graphics = Graphics.FromImage(bmpSrc)
        g.FillRectangle(sb, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height))
        g.Dispose()
        sb.Dispose()
    End Sub

#End Region

#Region "Smoothing Filters : Gaussian Blur"
    ''' <summary>
    ''' ガウス ブラー フィルタ
    ''' (ガウス分布を利用した平滑化)
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function ApplyGaussianFilter(bmpSrc As Bitmap) As Bitmap
        '２次元データに変換
        Dim cImage As Byte(,) = BitmapToGrayByte(bmpSrc)
        'マスクデータの作成（ガウス分布）
        Dim mask As Double(,) = New Double(,) {
            {0.0625, 0.125, 0.0625},
            {0.125, 0.25, 0.125},
            {0.0625, 0.125, 0.0625}
        }
        '２次元データをBitmapに変換
        Dim ret As Bitmap = ByteToBitmap(ApplyFilter(cImage, mask))
        ' ret is the smoothed gray image. The mask weights sum to 1, so flat areas keep their
        ' level; unlike the edge filters below, a blur is not inverted.
        Return ret
    End Function
#End Region

#Region "Smoothing Filters : Laplacian Filter"
    ''' <summary>
    ''' ラプラシアン フィルタ
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function ApplyLaplacianFilter(bmpSrc As Bitmap, Optional nLevel As Double = -8) As Bitmap
        '２次元データに変換
        Dim cImage As Byte(,) = BitmapToGrayByte(bmpSrc)
        'マスクデータの作成（ラプラシアン）
        Dim mask As Double(,) = New Double(,) {
            {1, 1, 1},
            {1, nLevel, 1},
            {1, 1, 1}
        }
        '２次元データをBitmapに変換
        Dim tmp As Bitmap = ByteToBitmap(ApplyFilter(cImage, mask))
        '真っ黒なBitmap * -1（ネガフィルタ）
        Dim ret As Bitmap = CreateNegativeImage(tmp)
        ' By this point ret is the negative of the clipped Laplacian. With the default nLevel of
        ' -8 the mask sums to 0, so flat areas give 0 and turn white. A pixel of 0 among eight
        ' neighbours of 100 gives 800, clipped to 255, and turns black, while a bright pixel among
        ' dark ones goes negative, clips to 0 and turns white. tmp is disposed because
        ' CreateNegativeImage drew it into a new bitmap.
        tmp.Dispose()
        Return ret
    End Function
#End Region

#Region "Smoothing Filters : Derivative Filter"
    ''' <summary>
    ''' 一次微分フィルタ
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ApplyFirstDerivativeFilter(bmpSrc As Bitmap) As Bitmap
        '２次元データに変換
        Dim cImage As Byte(,) = BitmapToGrayByte(bmpSrc)
        'マスクデータの作成（一次微分）
        Dim mask As Double(,) = New Double(,) {
            {0, -1, 0},
            {-1, 0, 1},
            {0, 1, 0}
        }
        '２次元データをBitmapに変換
        Dim tmp As Bitmap = ByteToBitmap(ApplyFilter(cImage, mask))
        '真っ黒なBitmap * -1（ネガフィルタ）
        Dim ret As Bitmap = CreateNegativeImage(tmp)
        ' ApplyFilter indexes the mask as (x offset, y offset), so this mask weighs the right and
        ' lower neighbours +1 and the left and upper neighbours -1. The sum is positive only where
        ' brightness rises rightward or downward. Other edges clip to 0 and, like flat areas, come
        ' out white after the negative.
        tmp.Dispose()
        Return ret
    End Function
#End Region

#Region "Smoothing Filter : 変換"

    ''' <summary>
    ''' 濃淡画像をDouble配列に変換する
    ''' </summary>
    ''' <param name="img">変換元画像</param>
    ''' <returns>２次元配列 値は単純平均</returns>
    ''' <remarks></remarks>
    Private Shared Function BitmapToGrayByte(ByVal img As Bitmap) As Byte(,)
        '画像のサイズ取得
        Dim Width As Integer = img.Width
        ' The array is indexed (x, y), width first, which matches how ApplyFilter and ByteToBitmap
        ' read it.
        Dim Height As Integer = img.Height
        '出力用２次元データの作成
        Dim data As Byte(,) = New Byte(Width - 1, Height - 1) {}

        With New BitmapPlus(img)
            .BeginAccess()
            For j = 0 To Height - 1
                For i = 0 To Width - 1
                    ' CInt on the red channel makes the addition Integer, since adding Byte values
                    ' in VB stays Byte and would overflow above 255. The / then gives a Double
                    ' that CByte rounds, so (200, 100, 50) becomes 350 / 3 ≈ 116.7 and stores 117;
                    ' alpha is ignored.
                    data(i, j) = CByte((CInt(.GetPixel(i, j).R) + .GetPixel(i, j).B + .GetPixel(i, j).G) / 3)
                Next
            Next
            .EndAccess()
        End With

        Return data
    End Function

    ''' <summary>
    ''' ２次元データてをBitmapに変換する
    ''' </summary>
    ''' <param name="src">２次元データ</param>
    ''' <returns>Bitmap</returns>
    ''' <remarks></remarks>
    Private Shared Function ByteToBitmap(src As Byte(,)) As Bitmap
        '配列の次元数を調べる
        Dim Width As Integer = src.GetLength(0)
        Dim Height As Integer = src.GetLength(1)
        ' Each value becomes an opaque gray pixel with equal red, green and blue, in a new 32bpp
        ' ARGB bitmap sized by the array's two dimensions.
        Dim bmp As Bitmap = New Bitmap(Width, Height)

        With New BitmapPlus(bmp)
            .BeginAccess()
            For j = 0 To Height - 1
                For i = 0 To Width - 1
                    .SetPixel(i, j, Color.FromArgb(src(i, j), src(i, j), src(i, j)))
                Next
            Next
            .EndAccess()
        End With
        Return bmp
    End Function
#End Region

#Region "Smoothing Filters : Apply"
    ''' <summary>
    ''' 畳み込み処理       // 汎用性のあるマスク処理, 平滑化
    ''' </summary>
    ''' <param name="src">変換元行列</param>
    ''' <param name="mask">マスクデータの８つの画像データを3x3行列のB/W分割しそこにマスク行列情報を掛け合わせたものを足す // Double配列([0-2],[0-2])</param>
    ''' <returns>変換後行列</returns>
    ''' <remarks></remarks>
    ''' 
    Public Overloads Shared Function ApplyFilter(src As Byte(,), mask As Double(,)) As Byte(,)
        '行列の大きさ(縦，横)を取得
        Dim Width As Integer = src.GetLength(0)
        Dim Height As Integer = src.GetLength(1)
        'マスクのサイズを取得
        Dim MaskSize As Integer = mask.GetLength(0)
        'データ格納用２次元データの作成
        Dim data As Byte(,) = New Byte(Width - 1, Height - 1) {}

        ' Only mask.GetLength(0) is read, so the mask is taken as square, and it must have an odd
        ' size. Fix(±MaskSize / 2) gives offsets -1 to 1 for size 3, which index 0 to 2 after the
        ' shift below.
        For j = 0 To Height - 1
            For i = 0 To Width - 1
                Dim sum As Double = 0
                For u = CInt(Fix(-MaskSize / 2)) To CInt(Fix(MaskSize / 2))
                    For v = CInt(Fix(-MaskSize / 2)) To CInt(Fix(MaskSize / 2))
                        ' Neighbours outside the array are skipped rather than replaced, so their
                        ' weight is simply lost. With the Gaussian mask over an even area of 200,
                        ' a corner pixel keeps only 0.25 + 2 × 0.125 + 0.0625 = 0.5625 of the
                        ' weight, giving 112.5, which is stored as 112.
                        If i + v >= 0 AndAlso i + v < Width _
                                AndAlso j + u >= 0 AndAlso j + u < Height Then
                            ' The mask's first index is the x offset v and its second is the y
                            ' offset u, the transpose of ConvolutionFilter's (row, column) order.
                            ' Symmetric masks are unaffected by this, but the first-derivative
                            ' mask is not.
                            sum += src(i + v, j + u) * mask(CInt(v + Math.Truncate(MaskSize / 2)), CInt(u + Math.Truncate(MaskSize / 2)))
                        End If
                    Next
                Next
                '結果の格納
                data(i, j) = DoubleToByte(sum)
            Next
        Next
        Return data
    End Function

#End Region

#Region "Smoothing Filters : Private Members Of Extension Apply"

    ''' <summary>
    ''' 強制的にByte範囲内の値に変換する
    ''' </summary>
    ''' <param name="num">変換元の値</param>
    ''' <returns>0～255の間の値</returns>
    ''' <remarks></remarks>
    Private Shared Function DoubleToByte(num As Double) As Byte
        ' Out-of-range sums are clipped rather than wrapped. In-range values go through CByte,
        ' which rounds halves to the even neighbour, so 2.5 gives 2 and 3.5 gives 4.
        If num > 255 Then
            Return 255
        ElseIf num < 0 Then
            Return 0
        Else
            Return CByte(num)
        End If
    End Function
#End Region

#Region "AddedBackColorBmp : 好きな単一色と画像を重ねてOuput"

    ''' <summary>
    ''' 背景色を設定
    ''' AddedColor
    ''' </summary>
    ''' <param name="bmpSrc">適用する元Bitmap</param>
    ''' <param name="cl">設定する背景色</param>
    ''' <returns>変換された新しいBitmap</returns>
    ''' <remarks>
    ''' </remarks>
    Public Shared Function AddedBackColorBmp(bmpSrc As Bitmap, cl As Color) As Bitmap
        ' The new bitmap is first filled with cl, then bmpSrc is drawn over it with normal alpha
        ' blending. Fully transparent source pixels show cl, half-transparent ones mix with it,
        ' and bmpSrc itself is left as it was.
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)

        Dim sb As SolidBrush = New SolidBrush(cl)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.FillRectangle(sb, New Rectangle(0, 0, bmp.Width, bmp.Height))
        g.DrawImage(bmpSrc, 0, 0)
        g.Dispose()
        sb.Dispose()

        Return bmp
    End Function
#End Region

#Region "White To Translucent Recovery : 半透明を復元"

    ''' <summary>
    ''' WhiteBMPをTranslucentに影響されない本来の半透明状態へ復元
    ''' AlphaToWhiteBlendedとのNotNull関係 !!
    ''' </summary>
    ''' <param name="bmpSrc">WhiteBMP </param>
    ''' <returns>bmp</returns>
    ''' <remarks></remarks>
    Public Shared Function WhiteTranslucentToComplete(bmpSrc As Bitmap) As Bitmap
        ' Works on a copy of bmpSrc, so the caller's bitmap is not changed.
        Dim clOutput As Bitmap = New Bitmap(bmpSrc)
        With New BitmapPlus(clOutput)
            .BeginAccess()
            Dim cPixel As Color

            'pixel操作
            For y = 0 To clOutput.Height - 1
                For x As Integer = 0 To clOutput.Width - 1
                    cPixel = .GetPixel(x, y)
                    ' Pixels whose red, green and blue are all 255, all 254 or all 253 are set to
                    ' opaque pure white, whatever their alpha was. Every other pixel, including
                    ' (254, 255, 255), is left as copied.
                    If RGBCompaire(cPixel, Color.White) OrElse RGBCompaire(cPixel, Color.FromArgb(254, 254, 254)) OrElse RGBCompaire(cPixel, Color.FromArgb(253, 253, 253)) Then
                        .SetPixel(x, y, Color.FromArgb(255, 255, 255, 255))
                    End If
                Next
            Next
            .EndAccess()
        End With
        Return clOutput
    End Function

    ''' <summary>
    ''' cl0とcl1のRGB値を比較
    ''' </summary>
    ''' <param name="cl0"></param>
    ''' <param name="cl1"></param>
    ''' <returns>True:RGB値は一致/False:RGB値は不一致</returns>
    ''' <remarks></remarks>
    Public Shared Function RGBCompaire(cl0 As Color, cl1 As Color) As Boolean
        'RGB値の比較
        If cl0.R = cl1.R AndAlso cl0.G = cl1.G AndAlso cl0.B = cl1.B Then
            ' Alpha is not compared, so (0, 0, 0, 0) and opaque black count as equal. In
            ' Create2ColorImageExtractBlack and WhiteTranslucentToComplete, transparency therefore
            ' does not affect the match.
            Return True
        Else
            Return False
        End If
    End Function
#End Region

#Region "変換 : ２次元データを->Bitmap"

    ''' <summary>
    ''' ２次元データてをBitmapに変換する
    ''' </summary>
    ''' <param name="arrSrc">２次元データ</param>
    ''' <returns>Bitmap</returns>
    ''' <remarks></remarks>
    Private Shared Function ArrayToBmp(arrSrc As Byte(,)) As Bitmap
        '配列の次元数を調べる
        Dim nX As Integer = arrSrc.GetLength(0)
        Dim nY As Integer = arrSrc.GetLength(1)
        ' Same conversion as ByteToBitmap: the (x, y) array becomes an opaque gray bitmap with one
        ' pixel per element.
        Dim src As Bitmap = New Bitmap(nX, nY)

        With New BitmapPlus(src)
            .BeginAccess()
            For j As Integer = 0 To nY - 1
                For i As Integer = 0 To nX - 1
                    .SetPixel(i, j, Color.FromArgb(arrSrc(i, j), arrSrc(i, j), arrSrc(i, j)))
                Next
            Next
            .EndAccess()
        End With
        Return src
    End Function
#End Region

#Region "Median Filter"
    ''' <summary>
    ''' matrixSize is the odd window edge, and SmoothingFilter passes 3, 5, 7 or 9. LockBits is
    ''' asked for 32bpp ARGB, so the buffer holds four bytes per pixel in blue, green, red, alpha
    ''' order, and the result is a new bitmap of the same size.
    ''' </summary>
    Public Shared Function MedianFilter(ByVal sourceBitmap As Bitmap, ByVal matrixSize As Integer) As Bitmap

        Dim sourceData As BitmapData = sourceBitmap.LockBits(New Rectangle(0, 0, sourceBitmap.Width, sourceBitmap.Height),
                                                             ImageLockMode.[ReadOnly],
                                                             PixelFormat.Format32bppArgb)
        ' Create destination bitmap
        Dim pixelBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}
        Dim resultBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}

        Marshal.Copy(sourceData.Scan0, pixelBuffer, 0, pixelBuffer.Length)
        ' The source is unlocked as soon as its bytes are copied, so the loops below work only on
        ' pixelBuffer and the caller's bitmap is free again.
        sourceBitmap.UnlockBits(sourceData)

        ' filterOffset is the window radius: 3 gives 1 and 9 gives 4. Pixels closer than that to
        ' an edge are skipped, so their bytes in resultBuffer stay 0 and come out as transparent
        ' black.
        Dim filterOffset As Integer = CInt(matrixSize - 1) \ 2

        Dim calcOffset As Int32 = 0
        Dim byteOffset As Int32 = 0
        Dim argbValues As List(Of Int32) = New List(Of Integer)()

        For offsetY As Integer = filterOffset To sourceBitmap.Height - filterOffset - 1
            For offsetX As Integer = filterOffset To sourceBitmap.Width - filterOffset - 1
                ' In 32bpp rows a pixel's first byte sits at y × Stride + x × 4, and the neighbour
                ' at (filterX, filterY) lies filterX × 4 + filterY × Stride further on.
                byteOffset = offsetY * sourceData.Stride + offsetX * 4
                argbValues.Clear()

                For filterY As Integer = -filterOffset To filterOffset
                    For filterX As Integer = -filterOffset To filterOffset
                        calcOffset = byteOffset + filterX * 4 + filterY * sourceData.Stride
                        ' BitConverter packs the neighbour's four bytes into one Int32, so the
                        ' sort below orders whole pixels by that packed value rather than sorting
                        ' each channel on its own.
                        argbValues.Add(BitConverter.ToInt32(pixelBuffer, calcOffset))
                    Next
                Next
                argbValues.Sort()
                ' For an odd window, the value at Count \ 2 is the middle one (index 4 of 9 for
                ' size 3). Its bytes are unpacked unchanged, so every output pixel is an exact
                ' copy of one neighbour, alpha included.
                Dim argbBinarys As Byte() = BitConverter.GetBytes(argbValues(argbValues.Count \ 2))
                resultBuffer(byteOffset) = argbBinarys(0)
                resultBuffer(byteOffset + 1) = argbBinarys(1)
                resultBuffer(byteOffset + 2) = argbBinarys(2)
                resultBuffer(byteOffset + 3) = argbBinarys(3)
            Next
        Next

        Dim resultBitmap As Bitmap = New Bitmap(sourceBitmap.Width, sourceBitmap.Height)
        Dim resultData As BitmapData = resultBitmap.LockBits(New Rectangle(0, 0, resultBitmap.Width, resultBitmap.Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)
        Marshal.Copy(resultBuffer, 0, resultData.Scan0, resultBuffer.Length)
        resultBitmap.UnlockBits(resultData)

        Return resultBitmap
    End Function
#End Region

#Region "Smoothing Filter : For Convolution-base Smoothing"

    ''' <summary>
    ''' The choices for SmoothingFilter. The Gaussian, Mean, LowPass and Sharpen entries use
    ''' ConvolutionFilter with a Matrix kernel, the Median entries use MedianFilter with that window
    ''' size, and None passes the bitmap through.
    ''' </summary>
    Public Enum SmoothingFilterType
        None
        Gaussian3x3
        Gaussian5x5
        Gaussian7x7
        Median3x3
        Median5x5
        Median7x7
        Median9x9
        Mean3x3
        Mean5x5
        LowPass3x3
        LowPass5x5
        Sharpen3x3
    End Enum

    ''' <summary>
    ''' Kernels for ConvolutionFilter. Each property builds a new array on every read, so a caller
    ''' may change the returned values without affecting later reads. The weights are raw;
    ''' SmoothingFilter supplies the normalising factor.
    ''' </summary>
    Public Class Matrix
        ''' <summary>
        ''' The weights sum to 16, so SmoothingFilter pairs this kernel with 1 / 16. LowPass3x3
        ''' below holds the same values.
        ''' </summary>
        Public Shared ReadOnly Property Gaussian3x3 As Double(,)
            Get
                Return New Double(,) {
                        {1, 2, 1},
                        {2, 4, 2},
                        {1, 2, 1}
                }
            End Get
        End Property

        ''' <summary>
        ''' The rows sum to 17, 38, 49, 38 and 17, a total of 159, which SmoothingFilter divides out
        ''' with 1 / 159.
        ''' </summary>
        Public Shared ReadOnly Property Gaussian5x5 As Double(,)
            Get
                Return New Double(,) {
                        {2, 4, 5, 4, 2},
                        {4, 9, 12, 9, 4},
                        {5, 12, 15, 12, 5},
                        {4, 9, 12, 9, 4},
                        {2, 4, 5, 4, 2}
                }
            End Get
        End Property

        Public Shared ReadOnly Property Gaussian7x7 As Double(,)
            Get
                Return New Double(,) {
                        {1, 1, 2, 2, 2, 1, 1},
                        {1, 2, 2, 4, 2, 2, 1},
                        {2, 2, 4, 8, 4, 2, 2},
                        {2, 4, 8, 16, 8, 4, 2},
                        {2, 2, 4, 8, 4, 2, 2},
                        {1, 2, 2, 4, 2, 2, 1},
                        {1, 1, 2, 2, 2, 1, 1}
                }
            End Get
        End Property

        ''' <summary>
        ''' Nine ones, so with the factor 1 / 9 each output is the plain average of the 3 × 3
        ''' window.
        ''' </summary>
        Public Shared ReadOnly Property Mean3x3 As Double(,)
            Get
                Return New Double(,) {
                        {1, 1, 1},
                        {1, 1, 1},
                        {1, 1, 1}
                }
            End Get
        End Property

        Public Shared ReadOnly Property Mean5x5 As Double(,)
            Get
                Return New Double(,) {
                        {1, 1, 1, 1, 1},
                        {1, 1, 1, 1, 1},
                        {1, 1, 1, 1, 1},
                        {1, 1, 1, 1, 1},
                        {1, 1, 1, 1, 1}
                }
            End Get
        End Property

        Public Shared ReadOnly Property LowPass3x3 As Double(,)
            Get
                Return New Double(,) {
                        {1, 2, 1},
                        {2, 4, 2},
                        {1, 2, 1}
                }
            End Get
        End Property

        ''' <summary>
        ''' The rows sum to 5 + 14 + 22 + 14 + 5 = 60, matching the 1 / 60 factor in
        ''' SmoothingFilter.
        ''' </summary>
        Public Shared ReadOnly Property LowPass5x5 As Double(,)
            Get
                Return New Double(,) {
                        {1, 1, 1, 1, 1},
                        {1, 4, 4, 4, 1},
                        {1, 4, 12, 4, 1},
                        {1, 4, 4, 4, 1},
                        {1, 1, 1, 1, 1}
                }
            End Get
        End Property

        ''' <summary>
        ''' The centre 8.111 plus eight times -0.888 sums to 1, so flat areas keep their value while
        ''' differences from the neighbours are amplified. The kernel is applied with factor 1.
        ''' </summary>
        Public Shared ReadOnly Property Sharpen3x3 As Double(,)
            Get
                Return New Double(,) {
                        {-0.8888888888888888, -0.8888888888888888, -0.8888888888888888},
                        {-0.8888888888888888, 8.11111111111111, -0.8888888888888888},
                        {-0.8888888888888888, -0.8888888888888888, -0.8888888888888888}
                }
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Dispatches on smoothFilter. For None the same object that was passed in is returned, not a
    ''' copy, so disposing the result disposes the input. A value outside the enum matches no Case
    ''' and yields Nothing.
    ''' </summary>
    Public Shared Function SmoothingFilter(ByVal sourceBitmap As Bitmap, Optional smoothFilter As SmoothingFilterType = SmoothingFilterType.None) As Bitmap
        Dim resultBitmap As Bitmap = Nothing

        Select Case smoothFilter
            Case SmoothingFilterType.None
                resultBitmap = sourceBitmap
                Exit Select
            Case SmoothingFilterType.Gaussian3x3
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Gaussian3x3, 1.0 / 16.0)
                Exit Select
            Case SmoothingFilterType.Gaussian5x5
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Gaussian5x5, 1.0 / 159.0)
                Exit Select
            Case SmoothingFilterType.Gaussian7x7
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Gaussian7x7, 1.0 / 136.0)
                Exit Select
            Case SmoothingFilterType.Median3x3
                resultBitmap = MedianFilter(sourceBitmap, 3)
                Exit Select
            Case SmoothingFilterType.Median5x5
                resultBitmap = MedianFilter(sourceBitmap, 5)
                Exit Select
            Case SmoothingFilterType.Median7x7
                resultBitmap = MedianFilter(sourceBitmap, 7)
                Exit Select
            Case SmoothingFilterType.Median9x9
                resultBitmap = MedianFilter(sourceBitmap, 9)
                Exit Select
            Case SmoothingFilterType.Mean3x3
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Mean3x3, 1.0 / 9.0)
                Exit Select
            Case SmoothingFilterType.Mean5x5
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Mean5x5, 1.0 / 25.0)
                Exit Select
            Case SmoothingFilterType.LowPass3x3
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.LowPass3x3, 1.0 / 16.0)
                Exit Select
            Case SmoothingFilterType.LowPass5x5
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.LowPass5x5, 1.0 / 60)
                Exit Select
            Case SmoothingFilterType.Sharpen3x3
                resultBitmap = ConvolutionFilter(sourceBitmap, Matrix.Sharpen3x3, 1)
                Exit Select
        End Select

        Return resultBitmap
    End Function


#End Region

#Region "Convolution-base Smoothing Filters Main"
    ''' <summary>
    ''' 汎用畳み込み（コンボリューション）フィルタ
    ''' </summary>
    ''' <param name="sourceBitmap">変換元bitmap</param>
    ''' <param name="filterMatrix">フィルタ情報</param>
    ''' <param name="factor">調節係数</param>
    ''' <param name="bias">オフセット　色調明暗を加算減算推移変更</param>
    ''' <returns>変換後bitmap</returns>
    ''' <remarks></remarks>
    Public Overloads Shared Function ConvolutionFilter(ByVal sourceBitmap As Bitmap,
                                                        filterMatrix As Double(,),
                                                        Optional factor As Double = 1,
                                                        Optional bias As Integer = 0) As Bitmap

        ' The source is locked as 32bpp ARGB and copied out at once, and the arithmetic below runs
        ' on that byte copy. Only the blue, green and red bytes are filtered; source alpha is
        ' ignored and every written pixel gets alpha 255.
        Dim sourceData As BitmapData = sourceBitmap.LockBits(New Rectangle(0, 0, sourceBitmap.Width, sourceBitmap.Height),
                                            ImageLockMode.ReadOnly,
                                            PixelFormat.Format32bppArgb)

        Dim pixelBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}
        Dim resultBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}

        Marshal.Copy(sourceData.Scan0, pixelBuffer, 0, pixelBuffer.Length)
        sourceBitmap.UnlockBits(sourceData)

        Dim blue As Double = 0.0
        Dim green As Double = 0.0
        Dim red As Double = 0.0

        ' filterMatrix is read as (row, column) = (y, x) and taken as square and odd, because the
        ' radius comes from the width alone. A 5 × 5 matrix gives filterOffset 2 and window
        ' offsets -2 to 2.
        Dim filterWidth As Integer = filterMatrix.GetLength(1)
        Dim filterHeight As Integer = filterMatrix.GetLength(0)

        Dim filterOffset As Integer = (filterWidth - 1) \ 2
        Dim calcOffset As Integer = 0

        Dim byteOffset As Integer = 0

        ' Only pixels at least filterOffset away from every edge are computed, so the window never
        ' leaves the buffer. The frame of that width keeps its zero bytes and ends up transparent
        ' black.
        For offsetY As Integer = filterOffset To sourceBitmap.Height - filterOffset - 1
            For offsetX As Integer = filterOffset To sourceBitmap.Width - filterOffset - 1

                blue = 0
                green = 0
                red = 0

                byteOffset = offsetY * sourceData.Stride + offsetX * 4

                For filterY As Integer = -filterOffset To filterOffset
                    For filterX As Integer = -filterOffset To filterOffset

                        calcOffset = byteOffset + filterX * 4 + filterY * sourceData.Stride

                        blue += pixelBuffer(calcOffset) * filterMatrix(filterY + filterOffset, filterX + filterOffset)
                        green += pixelBuffer(calcOffset + 1) * filterMatrix(filterY + filterOffset, filterX + filterOffset)
                        red += pixelBuffer(calcOffset + 2) * filterMatrix(filterY + filterOffset, filterX + filterOffset)
                    Next
                Next

                ' Worked example with Mean3x3 and factor 1 / 9: eight neighbours of 90 and a
                ' centre of 180 sum to 900, giving 100. A bias of 20 would make it 120 before
                ' clamping.
                blue = factor * blue + bias
                green = factor * green + bias
                red = factor * red + bias

                ' The values are clamped before CByte, which would otherwise throw for anything
                ' outside 0 to 255. CByte then rounds halves to the even neighbour.
                blue = If((blue > 255), 255, If((blue < 0), 0, blue))
                green = If((green > 255), 255, If((green < 0), 0, green))
                red = If((red > 255), 255, If((red < 0), 0, red))

                resultBuffer(byteOffset) = CByte(blue)
                resultBuffer(byteOffset + 1) = CByte(green)
                resultBuffer(byteOffset + 2) = CByte(red)
                resultBuffer(byteOffset + 3) = 255
            Next
        Next

        Dim resultBitmap As Bitmap = New Bitmap(sourceBitmap.Width, sourceBitmap.Height)
        Dim resultData As BitmapData = resultBitmap.LockBits(New Rectangle(0, 0, resultBitmap.Width, resultBitmap.Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)

        Marshal.Copy(resultBuffer, 0, resultData.Scan0, resultBuffer.Length)
        resultBitmap.UnlockBits(resultData)

        Return resultBitmap
    End Function
#End Region

#Region "Other Filters"


    ''' <summary>
    ''' Marks edge pixels black and copies the rest, after the optional smoothing pass. threshold is
    ''' compared with the summed absolute differences over the first three bytes of each pixel. The
    ''' default of 0 marks every pixel with any difference across it, and raising it keeps only
    ''' stronger edges.
    ''' </summary>
    Public Shared Function CartoonEffectFilter(ByVal sourceBitmap As Bitmap,
                                                Optional threshold As Byte = 0,
                                                Optional smoothFilter As SmoothingFilterType = SmoothingFilterType.None) As Bitmap

        ' With None, SmoothingFilter returns the caller's bitmap itself, which is then only locked
        ' for reading. With any other choice, sourceBitmap now refers to a new smoothed bitmap.
        sourceBitmap = SmoothingFilter(sourceBitmap, smoothFilter)

        Dim sourceData As BitmapData = sourceBitmap.LockBits(New Rectangle(0, 0, sourceBitmap.Width, sourceBitmap.Height),
                                            ImageLockMode.ReadOnly,
                                            PixelFormat.Format32bppArgb)

        Dim pixelBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}
        Dim resultBuffer As Byte() = New Byte(sourceData.Stride * sourceData.Height - 1) {}

        Marshal.Copy(sourceData.Scan0, pixelBuffer, 0, pixelBuffer.Length)
        sourceBitmap.UnlockBits(sourceData)

        Dim rgbDiff As Integer = 0
        Dim rDiff As Integer = 0
        Dim gDiff As Integer = 0

        Dim rgbPix As Double = 0
        Dim gPix As Double = 0
        Dim bPix As Double = 0

        Dim write As Boolean = False
        Dim byteOffset As Integer = 0

        ' The loops start at 1 and stop one short of the last row and column, so every neighbour
        ' read at ±4 bytes or ±Stride stays inside the buffer. The one-pixel frame stays zero and
        ' comes out transparent black.
        For offsetY As Integer = 1 To sourceBitmap.Height - 1 - 1
            For offsetX As Integer = 1 To sourceBitmap.Width - 1 - 1
                byteOffset = offsetY * sourceData.Stride + offsetX * 4

                ' The three sums hold bytes 0, 1 and 2 of the pixel in turn, with byteOffset
                ' stepped by one between them. Each sum first adds the left-right and the up-down
                ' difference for that byte.
                rgbDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4)) + Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))
                byteOffset += 1
                rDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4))
                rDiff += Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))
                byteOffset += 1
                gDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4))
                gDiff += Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))

                ' The tests run in order: horizontal plus vertical, horizontal alone, vertical
                ' alone, then both diagonals, and the first whose total over the three bytes
                ' exceeds threshold sets write. Each branch leaves byteOffset two past the pixel
                ' start, which the -= 2 below undoes.
                If rgbDiff + rDiff + gDiff > threshold Then
                    write = True
                Else


                    byteOffset -= 2
                    rgbDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4))
                    byteOffset += 1
                    rDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4))
                    byteOffset += 1
                    gDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4)) - pixelBuffer(byteOffset + 4))

                    If rgbDiff + rDiff + gDiff > threshold Then
                        write = True
                    Else
                        byteOffset -= 2
                        rgbDiff = Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))
                        byteOffset += 1
                        rDiff = Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))
                        byteOffset += 1
                        gDiff = Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride)) - pixelBuffer(byteOffset + sourceData.Stride))

                        If rgbDiff + rDiff + gDiff > threshold Then
                            write = True
                        Else
                            byteOffset -= 2
                            ' The diagonal check pairs the upper-left with the lower-right
                            ' neighbour and the upper-right with the lower-left.
                            rgbDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4 - sourceData.Stride)) - pixelBuffer(byteOffset + 4 + sourceData.Stride))
                            rgbDiff += Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride + 4)) - pixelBuffer(byteOffset + sourceData.Stride - 4))
                            byteOffset += 1
                            rDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4 - sourceData.Stride)) - pixelBuffer(byteOffset + 4 + sourceData.Stride))
                            rDiff += Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride + 4)) - pixelBuffer(byteOffset + sourceData.Stride - 4))
                            byteOffset += 1
                            gDiff = Math.Abs(CInt(pixelBuffer(byteOffset - 4 - sourceData.Stride)) - pixelBuffer(byteOffset + 4 + sourceData.Stride))
                            gDiff += Math.Abs(CInt(pixelBuffer(byteOffset - sourceData.Stride + 4)) - pixelBuffer(byteOffset + sourceData.Stride - 4))

                            If rgbDiff + rDiff + gDiff > threshold Then
                                write = True
                            Else
                                write = False
                            End If
                        End If
                    End If
                End If

                ' Moves back to the pixel's first byte, so the copy or the black write covers
                ' bytes 0 to 3 of this pixel.
                byteOffset -= 2

                ' An edge pixel becomes opaque black. Any other pixel keeps its three colour bytes
                ' in the same positions, so its colour is preserved, and alpha is set to 255 in
                ' both cases.
                If write Then
                    rgbPix = 0
                    gPix = 0
                    bPix = 0
                Else
                    rgbPix = pixelBuffer(byteOffset)
                    gPix = pixelBuffer(byteOffset + 1)
                    bPix = pixelBuffer(byteOffset + 2)
                End If

                rgbPix = If((rgbPix > 255), 255, If((rgbPix < 0), 0, rgbPix))
                gPix = If((gPix > 255), 255, If((gPix < 0), 0, gPix))
                bPix = If((bPix > 255), 255, If((bPix < 0), 0, bPix))

                resultBuffer(byteOffset) = CByte(rgbPix)
                resultBuffer(byteOffset + 1) = CByte(gPix)
                resultBuffer(byteOffset + 2) = CByte(bPix)
                resultBuffer(byteOffset + 3) = 255
            Next
        Next

        Dim resultBitmap As Bitmap = New Bitmap(sourceBitmap.Width, sourceBitmap.Height)
        Dim resultData As BitmapData = resultBitmap.LockBits(New Rectangle(0, 0, resultBitmap.Width, resultBitmap.Height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb)

        Marshal.Copy(resultBuffer, 0, resultData.Scan0, resultBuffer.Length)
        resultBitmap.UnlockBits(resultData)

        Return resultBitmap
    End Function

#End Region

#Region "Blur"
    ''' <summary>
    ''' ぼかし処理
    ''' </summary>
    ''' <param name="bmpSrc">bitmap</param>
    ''' <param name="nBlur">1 - </param>
    ''' <param name="clBack">背景色</param>
    ''' <returns>変換後bitmap</returns>
    ''' <remarks></remarks>
    Public Shared Function Blur(bmpSrc As Bitmap, nBlur As Integer, clBack As Color) As Bitmap
        ' The source is first drawn over a clBack fill, so its transparent parts take the
        ' background colour before any averaging. bmpSrc itself is only read.
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim clOutput As Color
        Dim nR As Integer
        Dim nG As Integer
        Dim nB As Integer
        Dim clP01 As Color
        Dim clP10 As Color
        Dim clP11 As Color
        Dim clP12 As Color
        Dim clP21 As Color

        Dim sb As SolidBrush = New SolidBrush(clBack)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.FillRectangle(sb, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height))
        g.DrawImage(bmpSrc, 0, 0)
        g.Dispose()
        sb.Dispose()
        Dim p0 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        ' nBlur is the number of passes, and a value of 0 or less skips the loop and returns the
        ' composited copy. Each pass averages every interior pixel with its four direct
        ' neighbours, while the outer one-pixel frame keeps the composited colours.
        For m As Integer = 1 To nBlur
            For y As Integer = 1 To bmpSrc.Height - 2
                For x As Integer = 1 To bmpSrc.Width - 2
                    ' Pixels are updated in place, so the left and upper neighbours read here
                    ' already hold this pass's new values. The right and lower ones still hold the
                    ' previous values.
                    clP01 = p0.GetPixel(x - 1, y)
                    clP11 = p0.GetPixel(x, y)
                    clP21 = p0.GetPixel(x + 1, y)
                    clP10 = p0.GetPixel(x, y - 1)
                    clP12 = p0.GetPixel(x, y + 1)
                    ' Five values are summed as Integer and divided with /, which rounds: red
                    ' values of 100, 100, 200, 100 and 100 sum to 600 and give 120. CInt on the
                    ' first term keeps the Byte additions from overflowing.
                    nR = CType((CInt(clP01.R) + clP11.R + clP21.R + clP10.R + clP12.R) / 5, Integer)
                    nG = clP01.G
                    nG += clP11.G
                    nG += clP21.G
                    nG += clP10.G
                    nG += clP12.G
                    nG = CType(nG / 5, Integer)
                    nB = clP01.B
                    nB += clP11.B
                    nB += clP21.B
                    nB += clP10.B
                    nB += clP12.B
                    nB = CType(nB / 5, Integer)
                    ' Every written pixel gets alpha 255, since only red, green and blue are
                    ' passed to FromArgb.
                    clOutput = Color.FromArgb(nR, nG, nB)
                    p0.SetPixel(x, y, clOutput)
                Next
            Next
        Next

        p0.EndAccess()
        Return bmp
    End Function
#End Region

#Region "Blur 2"
    ''' <summary>
    ''' ぼかし (オリジナル作成)
    ''' </summary>
    ''' <param name="SourceImage">画像</param>
    ''' <param name="nBlur">2からはじまりぼかし率</param>
    ''' <returns>Bitmap</returns>
    ''' <remarks></remarks>
    Public Shared Function Blur2(ByVal SourceImage As Image, ByVal nBlur As Integer, clBack As Color) As Bitmap
        '1 ぼかし率計算
        nBlur = 3 + 2 * (nBlur - 1)
        '2 kernel作成
        Dim Kernel As Integer(,) = CType(Array.CreateInstance(GetType(Integer), nBlur, nBlur), Integer(,))
        '  中心からの再構築
        For y As Integer = 0 To nBlur - 1
            For x As Integer = 0 To nBlur - 1
                Kernel(x, y) = 1
            Next
        Next
        ' The size computed above is 2 × nBlur + 1, so nBlur 1 gives 3 and nBlur 2 gives 5. The
        ' kernel is filled with 1 and its centre raised to 2, so the weights total size² + 1,
        ' which is the Weight that ApplyKernel derives from the size passed to it as nBlur.
        Dim X_Center As Integer = nBlur \ 2
        Dim Y_Center As Integer = nBlur \ 2
        ' The cast in the call below needs SourceImage to be a Bitmap instance; any other Image
        ' subclass throws InvalidCastException.
        Kernel(X_Center, Y_Center) = 2

        '3 kernelを利用した処理適用
        Return ApplyKernel(CType(SourceImage, Bitmap), Kernel, nBlur, clBack)
    End Function

#End Region

#Region "Blur.ApplyKernel : 基本処理"

    ''' <summary>
    ''' ぼかし処理
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <param name="Kernel">処理カーネル</param>
    ''' <param name="nBlur">1以上ぼかし率int</param>
    ''' <param name="RUpper"></param>
    ''' <param name="GUpper"></param>
    ''' <param name="BUpper"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function ApplyKernel(bmpSrc As Bitmap, Kernel As Integer(,), nBlur As Integer, clBack As Color, Optional RUpper As Integer = 0, Optional GUpper As Integer = 0, Optional BUpper As Integer = 0) As Bitmap
        'カーネルウェイト
        Dim Weight As Integer = nBlur * nBlur + 1
        ' The Weight computed above is nBlur² + 1, which equals the sum of the Blur2 kernel when
        ' nBlur is the kernel size, and the result is divided by it with \, which truncates. With
        ' size 3, eight pixels of 100 around a centre of 200 give 800 + 400 = 1200, and 1200 \ 10
        ' = 120.
        Dim X As Integer
        Dim Y As Integer
        Dim M As Integer
        Dim N As Integer
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim BufColor As Color
        ' For odd sizes HelfBorder is the window size minus one (3 gives 2). It sets how far the
        ' loops below stop short of the right and bottom edges.
        Dim HelfBorder As Integer = (Kernel.GetLength(0) \ 2) * 2
        Dim Border As Integer = Kernel.GetLength(0)
        Dim BmpOutput As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        ' The frame that no window covers keeps the background colour.
        Dim grOutput As Graphics = Graphics.FromImage(BmpOutput)
        grOutput.Clear(clBack)
        grOutput.Dispose()

        With New BitmapPlus(bmpSrc)
            Dim pOutput As BitmapPlus = New BitmapPlus(BmpOutput)
            ' Lock down the two images for speed.
            .BeginAccess()
            pOutput.BeginAccess()

            ' These bounds keep the window inside the image. The window reads columns X-1 to
            ' X+Border-2, and the last X is Width-(Border-1), whose window ends at Width-1. The
            ' result is written at the window's centre, X-1+Border\2; pixels nearer the edge than
            ' Border\2 are never written.
            For Y = 1 To bmpSrc.Height - HelfBorder
                For X = 1 To bmpSrc.Width - HelfBorder
                    R = 0
                    G = 0
                    B = 0

                    For N = 0 To Border - 1
                        For M = 0 To Border - 1
                            ' Kernel is indexed (M, N) = (column, row) of the window, whose
                            ' top-left pixel is (X - 1, Y - 1).
                            BufColor = .GetPixel(X + M - 1, Y + N - 1)
                            R = BufColor.R * Kernel(M, N) + R
                            G = BufColor.G * Kernel(M, N) + G
                            B = BufColor.B * Kernel(M, N) + B
                        Next
                    Next

                    ' RUpper, GUpper and BUpper are offsets added before the division; Blur2
                    ' leaves them at 0.
                    R = RGBRange((R + RUpper) \ Weight)
                    G = RGBRange((G + GUpper) \ Weight)
                    B = RGBRange((B + BUpper) \ Weight)
                    pOutput.SetPixel(X - 1 + Border \ 2, Y - 1 + Border \ 2, Color.FromArgb(R, G, B))
                Next
            Next

            pOutput.EndAccess()
            .EndAccess()
        End With

        Return BmpOutput
    End Function

    ''' <summary>
    ''' RGB値を0から255の範囲に変換
    ''' </summary>
    ''' <param name="Value">RGB値</param>
    ''' <returns>0から255の範囲に変換されたRGB値</returns>
    ''' <remarks></remarks>
    Private Shared Function RGBRange(Value As Integer) As Integer
        ' Clamps to 0 to 255 so that Color.FromArgb, which rejects channel values outside that
        ' range, always receives a valid value.
        Select Case Value
            Case Is < 0
                Return 0
            Case Is > 255
                Return 255
            Case Else
                Return Value
        End Select
    End Function
#End Region

#Region "ReplaceColor"
    ''' <summary>
    ''' ある一定の色をあらゆる色と置換し出力
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <param name="clOld"></param>
    ''' <param name="clNew"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReplaceColor(bmpSrc As Bitmap, clOld As Color, clNew As Color) As Bitmap
        ' Draws bmpSrc through a colour remap table into a new bitmap of the same size, so the
        ' caller's bitmap is not changed.
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        'ColorMap作成
        Dim cm(1) As System.Drawing.Imaging.ColorMap
        cm(0) = New System.Drawing.Imaging.ColorMap()
        ' This entry maps clOld to clNew, so a source pixel is replaced only when its colour
        ' equals clOld exactly.
        cm(0).OldColor = clOld
        cm(0).NewColor = clNew
        cm(1) = New System.Drawing.Imaging.ColorMap()

        'ImageAttributesオブジェクトの作成
        Dim ia As New System.Drawing.Imaging.ImageAttributes()
        ia.SetRemapTable(cm)

        g.DrawImage(bmpSrc, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height), 0, 0, bmpSrc.Width, bmpSrc.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        Return bmp
    End Function
#End Region


#Region "BmpAppliedContrast　: 画像に明度変化"
    ''' <summary>
    ''' 変換されたコントラスト
    ''' </summary>
    ''' <param name="img"></param>
    ''' <param name="contrast">100-100</param>
    ''' <returns>Image</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBmpAppliedContrast(img As Image, contrast As Single) As Image
        Dim bmp As Bitmap = New Bitmap(img.Width, img.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        ' contrast is a percentage change. c = ((100 + contrast) / 100)² scales each channel and t
        ' = 0.5 × (1 - c) is added, so mid-gray 0.5 stays fixed. With contrast 50, c = 2.25 and t
        ' = -0.625, so 0.6 becomes 0.725 while 0.5 stays 0.5. Contrast -100 gives c = 0 and t =
        ' 0.5, a flat mid-gray.
        Dim c As Single = (100.0F + contrast) / 100.0F
        c *= c
        Dim t As Single = 0.5F * (1.0F - c)

        ' ColorMatrix をつくる
        Dim cm As New System.Drawing.Imaging.ColorMatrix(New Single()() _
        {New Single() {c, 0, 0, 0, 0},
        New Single() {0, c, 0, 0, 0},
        New Single() {0, 0, c, 0, 0},
        New Single() {0, 0, 0, 1, 0},
        New Single() {t, t, t, 0, 1}})

        ' ImageAttributes オブジェクトをつくる
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' ColorMatrix を設定する
        ia.SetColorMatrix(cm)

        ' ImageAttributes を使用して描画
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height),
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        g.Dispose()
        Return bmp
    End Function

    ''' <summary>
    ''' 変換された明るさ
    ''' </summary>
    ''' <param name="img"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBmpAppliedBrightness(img As Image, brightness As Integer) As Image
        ' brightness is on the 0 to 255 scale and becomes an offset in the ColorMatrix's 0 to 1
        ' units, added to red, green and blue. A value of 51 gives 0.2, so a channel of 200
        ' becomes 251 and one of 220 is clipped at 255. Negative values darken, and alpha is
        ' unchanged.
        Dim bmp As New Bitmap(img.Width, img.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)

        '明るさの割合
        Dim b As Single = brightness / 255.0F
        ' ColorMatrix をつくる
        Dim cm As New System.Drawing.Imaging.ColorMatrix(New Single()() _
            {New Single() {1, 0, 0, 0, 0},
            New Single() {0, 1, 0, 0, 0},
            New Single() {0, 0, 1, 0, 0},
            New Single() {0, 0, 0, 1, 0},
            New Single() {b, b, b, 0, 1}})

        ' ImageAttributes オブジェクトをつくる
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' ColorMatrix を設定する
        ia.SetColorMatrix(cm)

        ' ImageAttributes を使用して描画
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height),
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        g.Dispose()
        Return bmp
    End Function

#End Region

#Region "GammmaArray Function : Gammma補正"
    ''' <summary>
    ''' ガンマ変換の画像作成
    ''' </summary>
    ''' <param name="bmpSrc">変換元画像</param>
    ''' <param name="red">レッド</param>
    ''' <param name="green">グリーン</param>
    ''' <param name="blue">ブルー</param>
    ''' <returns>変換後画像</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBmpAppliedGammaX(bmpSrc As Bitmap, red As Double, green As Double, blue As Double) As Bitmap
        Dim bmp As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim clView As Color
        Dim p0 As BitmapPlus = New BitmapPlus(bmpSrc)
        Dim p1 As BitmapPlus = New BitmapPlus(bmp)
        p0.BeginAccess()
        p1.BeginAccess()
        Dim gammaR As Byte()
        Dim gammaG As Byte()
        Dim gammaB As Byte()
        ' One 256-entry lookup table is built per channel before the loop, so each pixel costs
        ' three array reads instead of three power computations.
        gammaR = CreateGammaArray(red)
        gammaG = CreateGammaArray(green)
        gammaB = CreateGammaArray(blue)
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                clView = p0.GetPixel(x, y)
                ' Color.FromArgb with three values gives alpha 255, so transparent source pixels
                ' become opaque.
                p1.SetPixel(x, y, Color.FromArgb(gammaR(clView.R), gammaG(clView.G), gammaB(clView.B)))
            Next
        Next
        p1.EndAccess()
        p0.EndAccess()
        Return bmp
    End Function

    ''' <summary>
    ''' Gamma補正 Sub
    ''' </summary>
    ''' <param name="color"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function CreateGammaArray(color As Double) As Byte()
        Dim gammaArray(255) As Byte

        For i As Integer = 0 To 255
            ' Entry i is 255 × (i / 255)^(1 / color), rounded half up by adding 0.5 before
            ' truncating, and capped at 255. With color 2, i = 64 gives 255 × 0.501 ≈ 127.75,
            ' stored as 128. A color above 1 brightens mid-tones and one below 1 darkens them; for
            ' any positive color, 0 and 255 map to themselves.
            gammaArray(i) = CByte(Math.Min(255, _
                                       Math.Truncate((255.0 * Math.Pow(i / 255.0, 1.0 / color)) + 0.5)))
        Next i

        Return gammaArray
    End Function
#End Region

#Region "CreateBmpAppliedGamma : Gamma補正"

    ''' <summary>
    ''' Gamma補正 Overloads
    ''' </summary>
    ''' <param name="bmpSrc"></param>
    ''' <param name="gammaValue"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CreateBmpAppliedGamma(bmpSrc As Bitmap, gammaValue As Single) As Image
        Dim bmpDest As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
        Dim g As Graphics = Graphics.FromImage(bmpDest)
        Dim ia As New System.Drawing.Imaging.ImageAttributes()
        ' The reciprocal of gammaValue is handed to GDI+, so gammaValue 2 is applied as a gamma of
        ' 0.5, and a value of 1 leaves the image unchanged.
        ia.SetGamma(1 / gammaValue)
        g.DrawImage(bmpSrc, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height), _
            0, 0, bmpSrc.Width, bmpSrc.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        Return bmpDest
    End Function

#End Region

#Region "Emboss : Emboss Filter"
    ''' <summary>
    ''' Names which side of the Emboss kernel gets +Depth; the opposite side gets -Depth.
    ''' </summary>
    Public Enum EmbossDirection As Integer
        UpLeft = 0
        Up
        UpRight
        Left
        Right
        DownLeft
        Down
        DownRight
    End Enum

    ''' <summary>
    ''' Depth scales the difference between the two opposite pixels. The kernel is indexed (column,
    ''' row), so for UpLeft, Kernel(0, 0) weighs the upper-left neighbour +Depth and Kernel(2, 2)
    ''' weighs the lower-right -Depth.
    ''' </summary>
    Public Shared Function Emboss(SourceImage As Image, Optional Direction As EmbossDirection = EmbossDirection.UpLeft, Optional Depth As Integer = 1) As Bitmap
        Dim Kernel As Integer(,) = CType(Array.CreateInstance(GetType(Integer), 3, 3), Integer(,))
        Select Case Direction
            Case EmbossDirection.UpLeft
                Kernel(0, 0) = Depth
                Kernel(2, 2) = -Depth
            Case EmbossDirection.Up
                Kernel(1, 0) = Depth
                Kernel(1, 2) = -Depth
            Case EmbossDirection.UpRight
                Kernel(2, 0) = Depth
                Kernel(0, 2) = -Depth
            Case EmbossDirection.Left
                Kernel(0, 1) = Depth
                Kernel(2, 1) = -Depth
            Case EmbossDirection.Right
                Kernel(0, 1) = -Depth
                Kernel(2, 1) = Depth
            Case EmbossDirection.DownLeft
                Kernel(2, 0) = -Depth
                Kernel(0, 2) = Depth
            Case EmbossDirection.Down
                Kernel(1, 0) = -Depth
                Kernel(1, 2) = Depth
            Case EmbossDirection.DownRight
                Kernel(0, 0) = -Depth
                Kernel(2, 2) = Depth
        End Select

        ' SourceImage is an Image and the fourth argument is a number, so this call binds to the
        ' Image overload of ApplyKernel, not the one taking a Color. Weight 1 and an offset of 127
        ' per channel put flat areas at mid-gray: for UpLeft with Depth 1, an upper-left value of
        ' 150 over a lower-right of 100 gives 50 + 127 = 177. Monotone then merges the channels
        ' into one gray.
        Return Monotone(ApplyKernel(SourceImage, Kernel, 1, 127, 127, 127))
    End Function

    ''' <summary>
    ''' Unlike the Bitmap overload, here the caller chooses Weight, the sum is written at (X, Y),
    ''' and pixels are read with Bitmap.GetPixel on the unlocked source. SourceImage must be a
    ''' Bitmap for the cast below to succeed.
    ''' </summary>
    Private Shared Function ApplyKernel(SourceImage As Image, Kernel As Integer(,), Weight As Integer, Optional RUpper As Integer = 0, Optional GUpper As Integer = 0, Optional BUpper As Integer = 0) As Bitmap
        Dim X As Integer
        Dim Y As Integer
        Dim M As Integer
        Dim N As Integer
        Dim R As Integer
        Dim G As Integer
        Dim B As Integer
        Dim HelfBorder As Integer = (Kernel.GetLength(0) \ 2) * 2
        Dim Border As Integer = Kernel.GetLength(0)
        Dim BufColor As Color

        Dim Source As Bitmap = CType(SourceImage, Bitmap)
        Dim Output As Bitmap = New Bitmap(Source.Width, Source.Height)

        Dim pOutput As BitmapPlus = New BitmapPlus(Output)
        ' Lock down the output image for speed.
        pOutput.BeginAccess()

        ' For a 3 × 3 kernel the loops cover X and Y from 1 to size - 2, so the window X - 1 to X
        ' + 1 stays inside the image and its centre is (X, Y). The one-pixel frame is never
        ' written and stays transparent in the new bitmap.
        For Y = 1 To Source.Height - HelfBorder
            For X = 1 To Source.Width - HelfBorder
                R = 0
                G = 0
                B = 0

                For N = 0 To Border - 1
                    For M = 0 To Border - 1
                        BufColor = Source.GetPixel(X + M - 1, Y + N - 1)
                        R = BufColor.R * Kernel(M, N) + R
                        G = BufColor.G * Kernel(M, N) + G
                        B = BufColor.B * Kernel(M, N) + B
                    Next
                Next

                ' \ truncates toward zero and RGBRange then clamps. With Weight 1 the division
                ' leaves the sum unchanged.
                R = RGBRange((R + RUpper) \ Weight)
                G = RGBRange((G + GUpper) \ Weight)
                B = RGBRange((B + BUpper) \ Weight)
                pOutput.SetPixel(X, Y, Color.FromArgb(R, G, B))
            Next
        Next

        pOutput.EndAccess()

        Return Output
    End Function
#End Region

    ''' <summary>
    ''' Draws SourceImage into a new bitmap through a matrix that gives each of red, green and blue
    ''' 0.333 of the sum of all three. So (177, 127, 127) becomes roughly 143.5 in every channel,
    ''' and alpha passes through unchanged.
    ''' </summary>
    Public Shared Function Monotone(ByVal SourceImage As Image) As Bitmap
        Dim DestBmp As New Bitmap(SourceImage.Width, SourceImage.Height)
        Dim g As Graphics = Graphics.FromImage(DestBmp)

        Dim ia As New Imaging.ImageAttributes()

        Dim cm As New Imaging.ColorMatrix()

        'モノクロ用のカラーマトリクス
        cm.Matrix00 = 0.333F
        cm.Matrix01 = 0.333F
        cm.Matrix02 = 0.333F
        cm.Matrix10 = 0.333F
        cm.Matrix11 = 0.333F
        cm.Matrix12 = 0.333F
        cm.Matrix20 = 0.333F
        cm.Matrix21 = 0.333F
        cm.Matrix22 = 0.333F
        cm.Matrix33 = 1.0F
        cm.Matrix44 = 1.0F

        ia.SetColorMatrix(cm)
        g.DrawImage(SourceImage,
            New Rectangle(New Point(0, 0), SourceImage.Size),
            0, 0, SourceImage.Width, SourceImage.Height,
            GraphicsUnit.Pixel, ia)

        Return DestBmp
    End Function

#Region "CreateTransparencyImage : 透過"

    Public Shared Function CreateTransparencyImage(bmpSrc As Bitmap, nConcentration As Single) As Bitmap
        Dim bmp As Bitmap
        ' nConcentration scales alpha, so 0.5 turns an opaque pixel's alpha from 255 to about 128.
        ' Values above 0.999, and exactly 0, skip the drawing and return a plain copy, so 0 leaves
        ' the image as opaque as it was rather than invisible.
        If nConcentration > 0.999 OrElse nConcentration = 0 Then
            bmp = New Bitmap(bmpSrc)
        Else
            bmp = New Bitmap(bmpSrc.Width, bmpSrc.Height)

            Dim g As Graphics = Graphics.FromImage(bmp)

            Dim cm As New System.Drawing.Imaging.ColorMatrix()
            cm.Matrix00 = 1
            cm.Matrix11 = 1
            cm.Matrix22 = 1
            ' Matrix33 multiplies alpha only. The colour rows stay identity, so red, green and
            ' blue are drawn unchanged.
            cm.Matrix33 = nConcentration
            cm.Matrix44 = 1

            ' ImageAttributes オブジェクトをつくる
            Dim ia As New System.Drawing.Imaging.ImageAttributes()

            ' ColorMatrixを設定する
            ia.SetColorMatrix(cm)

            ' ImageAttributesを使用して描画
            g.DrawImage(bmpSrc, New Rectangle(0, 0, bmpSrc.Width, bmpSrc.Height), _
                        0, 0, bmpSrc.Width, bmpSrc.Height, GraphicsUnit.Pixel, ia)


            g.Dispose()
        End If
        Return bmp
    End Function
#End Region

End Class
