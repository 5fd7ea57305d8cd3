' Marks isolated specks in an edge image. The original picture is run through a Laplacian filter
' and thresholded twice. Pixels where the two thresholds disagree are set black on a white scratch
' bitmap. Any such black pixel whose surrounding 5x5 ring on the scratch bitmap is entirely white
' counts as dust, and the matching 3x3 block in the big-threshold image is painted red. The
' big-threshold bitmap is returned to the caller, and the other bitmaps are disposed here, each
' after its accessor is ended.
Imports evnobex
Imports evnobex.evnobexBitmap

Partial Public Class frmImageFilterSimilarColor
    Inherits System.Windows.Forms.Form

    Private Function RemoveContourDust(ByVal nThresholdBig As Integer, ByVal nThresholdSmall As Integer) As Bitmap

        Dim bmpSrcLaplacian As Bitmap = ApplyLaplacianFilter(p_bmpSrc.bmpOrigin, -8.0R)
        Dim bmpBig As Bitmap = Create2ColorImageGrayscale(bmpSrcLaplacian, nThresholdBig, Color.White, Color.Black)
        Dim bmpSmall As Bitmap = Create2ColorImageGrayscale(bmpSrcLaplacian, nThresholdSmall, Color.White, Color.Black)
        Dim bmpResult As Bitmap = New Bitmap(bmpSrcLaplacian.Width, bmpSrcLaplacian.Height)
        ' The Laplacian bitmap only feeds the two thresholded copies, so it is released once they
        ' and the same-sized result bitmap exist.
        bmpSrcLaplacian.Dispose()

        Dim g2 As Drawing.Graphics = Graphics.FromImage(bmpResult)
        ' Starting all white means that after the loop below, only pixels where the thresholds
        ' disagree are black.
        g2.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpResult.Width, bmpResult.Height))
        g2.Dispose()

        Dim bp1 As BitmapPlus = New BitmapPlus(bmpBig)
        Dim bp2 As BitmapPlus = New BitmapPlus(bmpSmall)
        Dim bp3 As BitmapPlus = New BitmapPlus(bmpResult)
        bp1.BeginAccess()
        bp2.BeginAccess()
        bp3.BeginAccess()
        For y As Integer = 0 To bmpBig.Height - 1
            For x As Integer = 0 To bmpBig.Width - 1
                Dim color1 As Color = bp1.GetPixel(x, y)
                Dim color2 As Color = bp2.GetPixel(x, y)

                If Not RGBCompaire(color1, color2) Then bp3.SetPixel(x, y, Color.Black)
            Next
        Next
        bp2.EndAccess()
        bmpSmall.Dispose()

        Dim i As Integer = 1
        Dim j As Integer = 1
        ' The bounds leave a two-pixel margin so the ring checks at distance j+1 stay inside the
        ' bitmap; for a width of 10, x runs from 2 to 7, and x+2 reaches column 9, the last one.
        For y As Integer = j + 1 To bmpResult.Height - (j + 2)
            For x As Integer = i + 1 To bmpResult.Width - (i + 2)
                If RGBCompaire(bp3.GetPixel(x, y), Color.Black) Then
                    Dim cnt As Integer = 0
                    For yy As Integer = y - j To y + j
                        For xx As Integer = x - i To x + i
                            If RGBCompaire(bp3.GetPixel(xx, yy), Color.Black) Then cnt += 1
                        Next
                    Next
                    If cnt <> 0 Then
                        For xx As Integer = x - i - 1 To x + i + 1
                            ' A non-white pixel anywhere on the ring means the black pixel touches
                            ' other marks, so it is not isolated and the jump moves on to the next
                            ' x.
                            If Not RGBCompaire(bp3.GetPixel(xx, y - (j + 1)), Color.White) Then
                                GoTo continue1
                            End If
                        Next
                        For xx As Integer = x - i - 1 To x + i + 1
                            If Not RGBCompaire(bp3.GetPixel(xx, y + (j + 1)), Color.White) Then
                                GoTo continue1
                            End If
                        Next
                        For yy As Integer = y - j - 1 To y + j + 1
                            If Not RGBCompaire(bp3.GetPixel(x - (i + 1), yy), Color.White) Then
                                GoTo continue1
                            End If
                        Next
                        For yy As Integer = y - j - 1 To y + j + 1
                            If Not RGBCompaire(bp3.GetPixel(x + (i + 1), yy), Color.White) Then
                                GoTo continue1
                            End If
                        Next

                        For yy As Integer = y - j To y + j
                            For xx As Integer = x - i To x + i
                                ' Red goes into bp1 rather than bp3, so the scratch image used by
                                ' later ring tests stays unchanged.
                                If RGBCompaire(bp1.GetPixel(x, y), Color.Black) Then bp1.SetPixel(xx, yy, Color.Red)
                            Next
                        Next
                    End If
                End If
continue1:
            Next
        Next
        bp3.EndAccess()
        bp1.EndAccess()
        bmpResult.Dispose()

        ' bmpBig is still undisposed here, and the caller must dispose it.
        Return bmpBig

    End Function

End Class
