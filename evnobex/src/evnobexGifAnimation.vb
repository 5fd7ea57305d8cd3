Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' アニメーション GIF のコマ.
''' </summary>
Public Class cAnimationFrame

    ''' <summary>コマ画像</summary>
    Public ReadOnly Property bmp As Bitmap
    ''' <summary>表示時間 (1/100 秒)</summary>
    Public ReadOnly Property nDelay As UShort
    ''' <summary>Graphic Control Extension のパックフィールド (処理方法 &lt;&lt; 2)</summary>
    Public ReadOnly Property nPackedFields As Byte

    Public Sub New(bmpFrame As Bitmap, nDelayTime As UShort, nPacked As Byte)
        bmp = bmpFrame
        nDelay = nDelayTime
        nPackedFields = nPacked
    End Sub

End Class

''' <summary>
''' アニメーション GIF の作成. Each frame is encoded as a single GIF by System.Drawing, and its
''' colour table and image data are joined into one GIF89a with a NETSCAPE2.0 loop block and a
''' Graphic Control Extension per frame. The GIF is returned as a stream; the caller saves it
''' under sFileName itself.
''' </summary>
Public Class evnobexGifAnimation

    ''' <summary>アニメーション GIF を作成します.</summary>
    ''' <param name="nRepeat">繰り返し回数 (0 = 無限)</param>
    Public Shared Function SaveAnimatedGif(sFileName As String, lstFrame As List(Of cAnimationFrame), nRepeat As Integer) As MemoryStream
        Return CreateAnimatedGif(lstFrame, nRepeat, Nothing)
    End Function

    ''' <summary>透過色付きのアニメーション GIF を作成します.</summary>
    Public Shared Function SaveAnimatedGifTransparent(sFileName As String, lstFrame As List(Of cAnimationFrame), nRepeat As Integer, clTransparent As Color) As MemoryStream
        Return CreateAnimatedGif(lstFrame, nRepeat, clTransparent)
    End Function

#Region "Private Method"
    Private Shared Function CreateAnimatedGif(lstFrame As List(Of cAnimationFrame), nRepeat As Integer, clTransparent As Color?) As MemoryStream
        Dim msGif As New MemoryStream
        Dim bw As New BinaryWriter(msGif)
        'Header and logical screen without a global colour table
        bw.Write(Text.Encoding.ASCII.GetBytes("GIF89a"))
        bw.Write(CUShort(lstFrame(0).bmp.Width))
        bw.Write(CUShort(lstFrame(0).bmp.Height))
        bw.Write(New Byte() {0, 0, 0})
        'Loop
        bw.Write(New Byte() {&H21, &HFF, 11})
        bw.Write(Text.Encoding.ASCII.GetBytes("NETSCAPE2.0"))
        bw.Write(New Byte() {3, 1})
        bw.Write(CUShort(nRepeat))
        bw.Write(CByte(0))
        For Each frame As cAnimationFrame In lstFrame
            WriteFrame(bw, frame, clTransparent)
        Next
        bw.Write(CByte(&H3B))
        bw.Flush()
        msGif.Position = 0
        Return msGif
    End Function

    ''' <summary>
    ''' Writes one frame: its GCE, then its image descriptor with the single GIF's global colour
    ''' table moved into a local one, then the LZW data as it is.
    ''' </summary>
    Private Shared Sub WriteFrame(bw As BinaryWriter, frame As cAnimationFrame, clTransparent As Color?)
        Dim bytGif As Byte()
        Using ms As New MemoryStream
            frame.bmp.Save(ms, ImageFormat.Gif)
            bytGif = ms.ToArray()
        End Using
        Dim nFlags As Integer = bytGif(10)
        Dim nTableSize As Integer = If((nFlags And &H80) <> 0, 3 * (2 << (nFlags And 7)), 0)
        Dim nPos As Integer = 13 + nTableSize
        'Skip the extensions up to the image descriptor
        Do While bytGif(nPos) = &H21
            nPos += 2
            Do While bytGif(nPos) <> 0
                nPos += bytGif(nPos) + 1
            Loop
            nPos += 1
        Loop
        'Transparent colour index
        Dim nPacked As Byte = frame.nPackedFields
        Dim nTransIndex As Integer = 0
        If clTransparent.HasValue Then
            'Compared at 5 bits a channel: the encoder may keep no more (white comes back as 248,248,248)
            Dim c As Color = clTransparent.Value
            For i As Integer = 0 To nTableSize \ 3 - 1
                If ((bytGif(13 + i * 3) Xor c.R) Or (bytGif(14 + i * 3) Xor c.G) Or (bytGif(15 + i * 3) Xor c.B)) < 8 Then
                    nTransIndex = i
                    nPacked = nPacked Or CByte(1)
                    Exit For
                End If
            Next
        End If
        bw.Write(New Byte() {&H21, &HF9, 4, nPacked})
        bw.Write(frame.nDelay)
        bw.Write(New Byte() {CByte(nTransIndex), 0})
        'Image descriptor with the local colour table
        Dim nLocalFlags As Integer = bytGif(nPos + 9)
        If nTableSize > 0 AndAlso (nLocalFlags And &H80) = 0 Then
            nLocalFlags = (nLocalFlags And &H40) Or &H80 Or (nFlags And 7)
            bw.Write(bytGif, nPos, 9)
            bw.Write(CByte(nLocalFlags))
            bw.Write(bytGif, 13, nTableSize)
            nPos += 10
        End If
        bw.Write(bytGif, nPos, bytGif.Length - 1 - nPos)
    End Sub
#End Region

End Class
