Imports System.Drawing.Imaging
Imports System.IO

Public Class LibraryTests

    ''' <summary>
    ''' A fresh path in the temp folder, made of a GUID in N format with the extension appended;
    ''' with an empty extension it names a folder that does not exist.
    ''' </summary>
    Private Shared Function TempFile(sExt As String) As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & sExt)
    End Function

    <Fact>
    Public Sub Settings_RoundTripThroughFile_AndMissingKeyIsEmpty()
        Dim sFile As String = TempFile(".xml")
        Dim settings As New evnobexSettings(sFile)
        ' A key never set reads as an empty string, and still does after the reload.
        Assert.Equal("", settings.GetValue("AGIF_ProcWaitTime"))
        settings.SetValue("MyFolder", "C:\parts\日本語")
        ' Setting the same key twice keeps the last value, and the saved XML holds a single
        ' MyFolder element.
        settings.SetValue("MyFolder", "C:\parts\2")
        settings.Save()
        ' Result.Code 0 marks success across these library classes; the failures below leave it
        ' nonzero.
        Assert.Equal(0, settings.Result.Code)

        Dim reread As New evnobexSettings(sFile)
        Assert.Equal("C:\parts\2", reread.GetValue("MyFolder"))
        Assert.Equal("", reread.GetValue("Products"))
        Dim doc As New XmlDocument
        doc.Load(sFile)
        Assert.Equal(1, doc.DocumentElement.SelectNodes("MyFolder[@value]").Count)
    End Sub

    <Fact>
    Public Sub Settings_SaveToMissingFolderReportsFailure()
        ' The parent is a folder that was never created, so Save fails and reports through Result
        ' rather than throwing.
        Dim settings As New evnobexSettings(Path.Combine(TempFile(""), "x.xml"))
        settings.SetValue("k", "v")
        settings.Save()
        Assert.NotEqual(0, settings.Result.Code)
        Assert.NotEqual("", settings.Result.ErrorMessage)
    End Sub

    <Fact>
    Public Sub Xml_NestedElementsAndAttributesRoundTrip()
        Dim sFile As String = TempFile(".xml")
        Dim xml As New evnobexXml With {.DefaultFileName = sFile}
        ' CreateElement makes the new element the focus and AddAttribute writes to that focus;
        ' elmProfile keeps the profile so that Layer goes under it.
        xml.CreateElement(xml.ElementRoot, "PROFILE")
        xml.AddAttribute("name", "標準")
        Dim elmProfile As XmlElement = xml.xmlElmFocus
        xml.CreateElement(elmProfile, "Layer")
        ' Given as an integer and read back as the string "128".
        xml.AddAttribute("threshold", 128)
        xml.Save()
        Assert.Equal(0, xml.Result.Code)

        Dim reread As New evnobexXml
        reread.Load(sFile)
        Assert.Equal(0, reread.Result.Code)
        ' The XPath finds Layer only if it was nested under the PROFILE with the name set above.
        Dim elmLayer As XmlElement = reread.ElementRoot.SelectSingleNode("PROFILE[@name='標準']/Layer")
        Assert.Equal("128", elmLayer.GetAttribute("threshold"))

        ' A path to a file that does not exist, so Load reports a nonzero code.
        reread.Load(TempFile(".xml"))
        Assert.NotEqual(0, reread.Result.Code)
    End Sub

    <Fact>
    Public Sub Cryptor_DecryptsWhatItEncrypted_AndReportsBadInput()
        ' Decryption succeeds in a second instance built with the same four constructor arguments,
        ' so nothing needs to carry over inside one object.
        Dim cry As ICryptor = New evnobexCryptor3DES("test-key", 192, 64, "test-salt")
        cry.Encrypt("<root>ホワイトボード</root>")
        Assert.Equal(0, cry.Result.Code)
        Assert.NotEqual("<root>ホワイトボード</root>", cry.EncryptedSourceBase64)

        Dim cry2 As ICryptor = New evnobexCryptor3DES("test-key", 192, 64, "test-salt")
        cry2.Decrypt(cry.EncryptedSourceBase64)
        Assert.Equal(0, cry2.Result.Code)
        Assert.Equal("<root>ホワイトボード</root>", cry2.SourceTextPlane)

        Dim cryOther As ICryptor = New evnobexCryptor3DES("other-key", 192, 64, "test-salt")
        cryOther.Decrypt(cry.EncryptedSourceBase64)
        ' A different key does not give back the plain text, though no code is asserted for it.
        Assert.NotEqual("<root>ホワイトボード</root>", cryOther.SourceTextPlane)
        ' Text that is not Base64 sets a nonzero code and leaves the plain text empty.
        cryOther.Decrypt("not base64 !")
        Assert.NotEqual(0, cryOther.Result.Code)
        Assert.Equal("", cryOther.SourceTextPlane)
    End Sub

    <Fact>
    Public Sub GifAnimation_TwoFramesDecodeWithTheirDelays()
        Dim lst As New List(Of cAnimationFrame)
        For Each c As Color In {Color.Red, Color.Blue}
            Dim bmp As New Bitmap(8, 6)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            ' Red gets a delay of 10 and blue a delay of 50, both with the packed byte &H8.
            lst.Add(New cAnimationFrame(bmp, If(c = Color.Red, 10US, 50US), &H8))
        Next
        Dim ms As MemoryStream = evnobexGifAnimation.SaveAnimatedGif("", lst, 0)
        Dim bytGif As Byte() = ms.ToArray()

        Using img As Image = Image.FromStream(New MemoryStream(bytGif))
            Assert.Equal(New Size(8, 6), img.Size)
            ' Decoded back through GDI+, the file has both frames at the 8 by 6 size.
            Assert.Equal(2, img.GetFrameCount(FrameDimension.Time))
        End Using
        ' Each frame's Graphic Control Extension holds its delay in 1/100 s and its disposal bits.
        Dim lstDelay As New List(Of Integer)
        ' The scan stops at Length - 8 so that index i + 5 stays inside the array.
        For i As Integer = 0 To bytGif.Length - 8
            ' A Graphic Control Extension starts with 0x21 0xF9 and block size 4, then the packed
            ' byte, then the delay, low byte first.
            If bytGif(i) = &H21 AndAlso bytGif(i + 1) = &HF9 AndAlso bytGif(i + 2) = 4 Then
                Assert.Equal(&H8, bytGif(i + 3))
                ' Little-endian: a delay of 50 is stored as 50, 0 and read as 50 + 0 * 256.
                lstDelay.Add(bytGif(i + 4) + bytGif(i + 5) * 256)
            End If
        Next
        Assert.Equal({10, 50}, lstDelay)
    End Sub

    <Fact>
    Public Sub Bitmap_MosaicAveragesBlocks_AndGrayscaleThresholdSplitsColors()
        Dim bmp As New Bitmap(4, 2, PixelFormat.Format24bppRgb)
        bmp.SetPixel(0, 0, Color.FromArgb(0, 0, 0))
        bmp.SetPixel(1, 0, Color.FromArgb(200, 100, 40))
        bmp.SetPixel(0, 1, Color.FromArgb(0, 0, 0))
        bmp.SetPixel(1, 1, Color.FromArgb(200, 100, 40))
        For y As Integer = 0 To 1
            bmp.SetPixel(2, y, Color.White)
            bmp.SetPixel(3, y, Color.White)
        Next

        ' With blocks of 2, the left block averages black with (200, 100, 40) to (100, 50, 20) in
        ' every pixel, and the all-white right block stays white.
        Dim bmpMosaic As Bitmap = evnobexBitmap.Mosaic(bmp, 2)
        Assert.Equal(Color.FromArgb(100, 50, 20).ToArgb(), bmpMosaic.GetPixel(1, 1).ToArgb())
        Assert.Equal(Color.White.ToArgb(), bmpMosaic.GetPixel(2, 0).ToArgb())

        ' Lighter pixels take the first colour and darker ones the second: black and (200, 100,
        ' 40) both fall dark and become navy, and white becomes yellow.
        Dim bmp2 As Bitmap = evnobexBitmap.Create2ColorImageGrayscale(bmp, 128, Color.Yellow, Color.Navy)
        Assert.Equal(Color.Navy.ToArgb(), bmp2.GetPixel(0, 0).ToArgb())
        Assert.Equal(Color.Navy.ToArgb(), bmp2.GetPixel(1, 0).ToArgb())
        Assert.Equal(Color.Yellow.ToArgb(), bmp2.GetPixel(3, 1).ToArgb())
    End Sub

    Private Shared Function Flat(nWidth As Integer, nHeight As Integer, cl As Color) As Bitmap
        ' A bitmap of one uniform colour for the filter checks.
        Dim bmp As New Bitmap(nWidth, nHeight)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(cl)
        End Using
        Return bmp
    End Function

    <Fact>
    Public Sub Bitmap_FiltersKeepTheSizeAndTheBlursKeepTheLevelAndThePlace()
        ' A flat picture has no edges: the Laplacian is white throughout, the Gaussian keeps its grey.
        Dim bmpGrey As Bitmap = Flat(7, 5, Color.FromArgb(100, 100, 100))
        Dim bmpLaplacian As Bitmap = evnobexBitmap.ApplyLaplacianFilter(bmpGrey)
        Assert.Equal(New Size(7, 5), bmpLaplacian.Size)
        Assert.Equal(Color.White.ToArgb(), bmpLaplacian.GetPixel(6, 4).ToArgb())
        Dim bmpGaussian As Bitmap = evnobexBitmap.ApplyGaussianFilter(bmpGrey)
        Assert.Equal(New Size(7, 5), bmpGaussian.Size)
        Assert.Equal(100, bmpGaussian.GetPixel(3, 2).R)

        ' Level 2 is a 5x5 window of ones with 2 at its centre (weight 26), written at its centre;
        ' the two-pixel frame it cannot reach keeps the background.
        Dim bmpDot As Bitmap = Flat(9, 9, Color.Black)
        bmpDot.SetPixel(4, 4, Color.White)
        Dim bmpBlur As Bitmap = evnobexBitmap.Blur2(bmpDot, 2, Color.Red)
        ' The window has 24 ones plus a centre of 2, a weight of 26; the centre pixel gets 2 * 255
        ' = 510 and 510 \ 26 = 19, and a diagonal neighbour with weight 1 gets 255 \ 26 = 9.
        Assert.Equal(510 \ 26, bmpBlur.GetPixel(4, 4).R)
        Assert.Equal({255 \ 26, 255 \ 26}, {bmpBlur.GetPixel(3, 3).R, bmpBlur.GetPixel(5, 5).R})
        ' Column 1 lies in the two-pixel frame, which comes out in the colour passed as the third
        ' argument, red.
        Assert.Equal(Color.Red.ToArgb(), bmpBlur.GetPixel(1, 4).ToArgb())
    End Sub

End Class
