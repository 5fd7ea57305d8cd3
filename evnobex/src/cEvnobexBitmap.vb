' Keeps an untouched source bitmap and a working bitmap that each effect method replaces. Every
' Apply method builds new bitmaps through evnobexBitmap helpers, disposes each intermediate once
' the next step exists, then disposes the old working bitmap and stores the result. The class owns
' both bitmaps: ResetBmps disposes the current source and working bitmaps, and a bitmap passed to
' ReplaceBmpAppliedEffect is stored as given rather than copied.
Imports System.Drawing

Public Class cEvnobexBitmap
    #Region "Private Members"
    Private m_bmpOrigin As Bitmap
    Private m_bmpAppliedEffect As Bitmap
    #End Region

    #Region "Public Properties"
    Public ReadOnly Property bmpOrigin() As Bitmap
        Get
            Return m_bmpOrigin
        End Get
    End Property
    Public ReadOnly Property bmpAppliedEffect() As Bitmap
        Get
            Return m_bmpAppliedEffect
        End Get
    End Property
    #End Region

    #Region "Public Sub"

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New(bmpOrigin As Bitmap)
        Me.m_bmpOrigin = bmpOrigin
        ' The working bitmap starts as an independent copy, so effects never alter the source
        ' bitmap passed in.
        Me.m_bmpAppliedEffect = New Bitmap(bmpOrigin)
    End Sub

    Public Sub ResetBmps(bmpReplace As Bitmap)
        ' The caller hands over bmpReplace, and the previous source is disposed, so callers must
        ' not keep using it.
        m_bmpOrigin.Dispose()
        m_bmpOrigin = bmpReplace
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = New Bitmap(m_bmpOrigin)
    End Sub

    Public Sub ReplaceBmpAppliedEffect(bmpReplace As Bitmap)
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = bmpReplace
    End Sub

    ''' <summary>
    ''' Each call restarts from the source image, so repeated calls do not stack;
    ''' ApplyBasicEffectAfter works on the current working bitmap instead.
    ''' </summary>
    Public Sub ApplyBasicEffectBefore(nBrightness As Integer, nContrast As Integer, nGammer As Integer)
        'Apply Brightness.
        Dim bmpRound1 As New Bitmap(m_bmpOrigin)
        ' White becomes transparent before the three steps, and the result is later drawn over a
        ' white fill, so pixels still transparent at the end show as white.
        bmpRound1.MakeTransparent(Color.White)
        Dim bmpRound2 As Bitmap = evnobexBitmap.CreateBmpAppliedBrightness(bmpRound1, nBrightness)
        bmpRound1.Dispose()
        'Apply Contrast.
        Dim bmpRound3 As Bitmap = evnobexBitmap.CreateBmpAppliedContrast(bmpRound2, nContrast)
        bmpRound2.Dispose()
        'Apply Gamer.
        bmpRound2 = evnobexBitmap.CreateBmpAppliedGamma(bmpRound3, nGammer / 10)
        bmpRound3.Dispose()
        'Apply
        Dim bmpApply1 As Bitmap = bmpRound2
        Dim bmpApply2 As New Bitmap(m_bmpOrigin.Width, m_bmpOrigin.Height)
        Dim g As Graphics = Graphics.FromImage(bmpApply2)
        g.FillRectangle(Brushes.White, New Rectangle(0, 0, m_bmpOrigin.Width, m_bmpOrigin.Height))
        g.DrawImage(bmpApply1, 0, 0)
        g.Dispose()
        bmpApply1.Dispose()
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = bmpApply2
    End Sub

    ''' <summary>
    ''' Works on the current working bitmap, so effects accumulate across calls.
    ''' </summary>
    Public Sub ApplyBasicEffectAfter(nBrightness As Integer, nContrast As Integer, nGammer As Integer)
        'Apply Brightness.
        Dim bmpRound1 As New Bitmap(m_bmpAppliedEffect)
        bmpRound1.MakeTransparent(Color.White)
        Dim bmpRound2 As Bitmap = evnobexBitmap.CreateBmpAppliedBrightness(bmpRound1, nBrightness)
        bmpRound1.Dispose()
        'Apply Contrast.
        Dim bmpRound3 As Bitmap = evnobexBitmap.CreateBmpAppliedContrast(bmpRound2, nContrast)
        bmpRound2.Dispose()
        'Apply Gamer.
        Dim bmpApply1 As Bitmap = evnobexBitmap.CreateBmpAppliedGamma(bmpRound3, nGammer / 10)
        bmpRound3.Dispose()
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = bmpApply1
    End Sub

    Public Sub ApplyGammer(nGammer As Double)
        ' Recreates a working copy from the source if none exists, then applies gamma with nGammer
        ' divided by 10.
        If m_bmpAppliedEffect Is Nothing Then
            m_bmpAppliedEffect = New Bitmap(m_bmpOrigin)
        End If
        Dim bmpApply As Bitmap = evnobexBitmap.CreateBmpAppliedGamma(m_bmpAppliedEffect, nGammer / 10)
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = bmpApply
    End Sub

    ''' <summary>
    ''' nIncreseColor selects the mode: 255 and 256 pick the two fixed-colour variants, and any
    ''' other value is a colour shift passed to CreateColorContour.
    ''' </summary>
    Public Sub ApplyConture(bmpSrc As Bitmap, bmpContourSrc As Bitmap, nContour As Integer, nThreshold As Integer, nTransparency As Integer, nIncreseColor As Integer)
        'Do Edge detection
        Dim bmpApply1 As Bitmap
        Select Case nIncreseColor
            Case 255
                'If Contour=255 --> Color White
                Dim bmpGrayscale As Bitmap = evnobexBitmap.ApplyLaplacianFilter(bmpContourSrc, ((-1) * (800 + nContour)) / 100)
                bmpApply1 = evnobexBitmap.Create2ColorImageGrayscale(bmpGrayscale, nThreshold, Color.White, Color.Black)
                bmpGrayscale.Dispose()
            Case 256
                'If Contour=256 --> Extract Black
                Dim bmpGrayscale As Bitmap = evnobexBitmap.ApplyLaplacianFilter(bmpContourSrc, ((-1) * (800 + nContour)) / 100)
                bmpApply1 = evnobexBitmap.Create2ColorImageExtractBlack(bmpGrayscale)
                bmpGrayscale.Dispose()
            Case Else
                ' The sign is flipped, so nIncreseColor 40 lowers each channel of edge pixels by
                ' 40.
                bmpApply1 = Me.CreateColorContour(bmpContourSrc, nThreshold, nIncreseColor * (-1))
        End Select
        Dim bmpApply2 As Bitmap
        ' A positive nTransparency overlays the edge image on a copy of bmpSrc; zero or less
        ' stores the edge image itself.
        If nTransparency > 0 Then
            'Apply transparency
            Dim bmpApplyTransparency As Bitmap = New Bitmap(bmpSrc.Width, bmpSrc.Height)
            Dim bgBrush As New SolidBrush(Color.FromArgb(0, 0, 33))
            Dim g As Graphics = Graphics.FromImage(bmpApplyTransparency)
            g.FillRectangle(bgBrush, New Rectangle(0, 0, bmpApplyTransparency.Width, bmpApplyTransparency.Height))
            g.DrawImage(bmpApply1, 0, 0)
            g.Dispose()
            bgBrush.Dispose()
            ' The factor is 1 - nTransparency/100, e.g. nTransparency 30 gives 0.7.
            Dim bmpApplyTransparency2 As Bitmap = evnobexBitmap.CreateTransparencyImage(bmpApplyTransparency, 1 - (nTransparency / 100))
            bmpApplyTransparency.Dispose()
            bmpApply1.Dispose()
            'Apply Effect to bitmap.
            bmpApplyTransparency2.MakeTransparent(Color.White)
            bmpApply2 = New Bitmap(bmpSrc)
            Dim g2 As Graphics = Graphics.FromImage(bmpApply2)
            g2.DrawImage(bmpApplyTransparency2, 0, 0)
            g2.Dispose()
            'Dispose
            bmpApplyTransparency2.Dispose()
        Else
            bmpApply2 = bmpApply1
        End If
        If m_bmpAppliedEffect IsNot Nothing Then m_bmpAppliedEffect.Dispose()
        m_bmpAppliedEffect = bmpApply2
    End Sub

    #End Region

    #Region "Private Method"

    ''' <summary>
    ''' Builds a two-colour edge mask from bmpSrc, then, for each mask pixel where
    ''' evnobexBitmap.RGBCompaire with black is true, writes the matching source pixel shifted by
    ''' nColorIncrece on every channel and clamped to 0..255; all other pixels keep the mask colour.
    ''' The mask bitmap is returned.
    ''' </summary>
    Private Function CreateColorContour(bmpSrc As Bitmap, nThreshold As Integer, nColorIncrece As Integer) As Bitmap
        Dim bmpExtract As Bitmap = evnobexBitmap.Create2ColorImageGrayscale(evnobexBitmap.ApplyLaplacianFilter(bmpSrc, -8), nThreshold, Color.White, Color.Black)
        Dim bitmap1 As New BitmapPlus(bmpSrc)
        Dim bitmap2 As New BitmapPlus(bmpExtract)
        ' Both bitmaps stay locked for the whole loop and are unlocked only afterwards, so the
        ' direct memory reads and writes inside the loop stay valid.
        bitmap1.BeginAccess()
        bitmap2.BeginAccess()
        For y As Integer = 0 To bmpSrc.Height - 1
            For x As Integer = 0 To bmpSrc.Width - 1
                Dim tempPx2 As Color = bitmap2.GetPixel(x, y)
                Dim tempPx1 As Color = bitmap1.GetPixel(x, y)
                If evnobexBitmap.RGBCompaire(tempPx2, Color.Black) Then
                    'Apply Color.
                    Dim R As Integer = tempPx1.R + nColorIncrece
                    ' Clamping keeps Color.FromArgb in range; e.g. a red of 230 plus 40 is stored
                    ' as 255.
                    If R > 255 Then R = 255
                    If R < 0 Then R = 0
                    Dim G As Integer = tempPx1.G + nColorIncrece
                    If G > 255 Then G = 255
                    If G < 0 Then G = 0
                    Dim B As Integer = tempPx1.B + nColorIncrece
                    If B > 255 Then B = 255
                    If B < 0 Then B = 0
                    bitmap2.SetPixel(x, y, Color.FromArgb(R, G, B))
                End If
            Next
        Next
        bitmap1.EndAccess()
        bitmap2.EndAccess()
        Return bmpExtract
    End Function

    #End Region

End Class
