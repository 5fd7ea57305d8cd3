' Takes the image on the clipboard, shows a scaled copy, lets the user drag out a rectangle on it
' with the left mouse button, and inserts the matching part of the full-size image into the slide.
' Load reads the clipboard into m_imgAtom and builds the scaled display copy m_imgOrigin through
' MakeOrigin, and every later coordinate conversion relies on the width ratio between those two.
' MouseDown creates a child PictureBox over pbxSource, MouseMove redraws it as a red-framed
' preview, and MouseUp ends the drag. The insert buttons crop m_imgAtom at the box's position
' scaled back up and pass the crop to cShapeUtil.InsertToSlide with the path set through
' sTempFile.
Imports System.ComponentModel

Public Class frmIamgeFilter0degree
    ''' <summary>
    ''' Set by the caller before showing the form; it is only read when a crop is inserted into the
    ''' slide.
    ''' </summary>
    Private m_sTempFile As String
    Public WriteOnly Property sTempFile() As String
        Set(ByVal value As String)
            m_sTempFile = value
        End Set
    End Property


    ''' <summary>
    ''' Full-size clipboard image; the inserted crop is cut from this one, not from the displayed
    ''' copy.
    ''' </summary>
    Dim m_imgAtom As Image
    ''' <summary>
    ''' Scaled copy shown in pbxSource; its width against m_imgAtom's width is the factor that maps
    ''' the preview box back to full size.
    ''' </summary>
    Dim m_imgOrigin As Image
    ''' <summary>
    ''' Preview box for the current selection, a child of pbxSource; Nothing until the first
    ''' left-button drag.
    ''' </summary>
    Dim m_pbxSelectedArea As PictureBox
    Dim m_lstRectSelectedArea As List(Of Rectangle)
    Dim m_bMouseRight As Boolean
    ''' <summary>
    ''' True only between a left-button MouseDown and the next MouseUp, and gates the MouseMove
    ''' preview.
    ''' </summary>
    Dim m_bMouseLeft As Boolean
    Dim m_ptMouseStart As Point

    Private Sub frmIamgeFilter0degree_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

    End Sub

    Private Sub frmIamgeFilter0degree_Load(sender As Object, e As EventArgs) Handles Me.Load


        m_imgAtom = Clipboard.GetImage()
        ' Without an image the form closes at once, so the rest of Load never runs.
        If m_imgAtom Is Nothing Then
            MsgBox("クリップボードに画像がありません。", MsgBoxStyle.Critical, "画像フィルター")
            Me.Close()
            Exit Sub
        End If

        m_imgOrigin = MakeOrigin()
        pbxSource.Width = m_imgOrigin.Width
        pbxSource.Height = m_imgOrigin.Height
        pbxSource.Image = m_imgOrigin

        pbxSourceThumbnail.Image = m_imgOrigin
        ' Centres the picture in the panel, e.g. panel height 600 and picture height 400 give Top
        ' 100.
        pbxSource.Top = (SplitContainer1.Panel1.Height - pbxSource.Height) / 2
        pbxSource.Left = (SplitContainer1.Panel1.Width - pbxSource.Width) / 2
        m_lstRectSelectedArea = New List(Of Rectangle)

        m_bMouseRight = False
        m_bMouseLeft = False

        txbOriginWidth.Text = m_imgOrigin.Width
        txbOriginHeight.Text = m_imgOrigin.Height


        ' Nothing here makes the insert buttons do nothing until a selection has been dragged.
        m_pbxSelectedArea = Nothing


    End Sub
    Private Sub frmIamgeFilter0degree_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        tbpSource.Focus()
    End Sub
    ''' <summary>
    ''' Scales the clipboard image down to fit the panel while keeping its aspect ratio; the longer
    ''' side is capped first, then the other side if it still overflows. Example: 2000x1000 with a
    ''' panel 800 wide gives height 1000*800/2000 = 400 and width 800. Images already small enough
    ''' are copied at their own size. Square images take the second branch.
    ''' </summary>
    Private Function MakeOrigin() As Bitmap
        Dim width As Integer = m_imgAtom.Width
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

        ' The "/" divisions above yield Double values, which are rounded when stored back into the
        ' Integer sizes.
        Dim m_bmp As New Bitmap(width, height)
        Dim g2 As Graphics = Graphics.FromImage(m_bmp)

        g2.DrawImage(m_imgAtom, 0, 0, width, height)
        g2.Dispose()

        Return m_bmp
    End Function

    Private Sub pbxSource_MouseDown(sender As Object, e As MouseEventArgs) Handles pbxSource.MouseDown
        m_bMouseLeft = False
        If e.Button = Windows.Forms.MouseButtons.Left Then
            m_bMouseLeft = True

            ' Anchor corner; ColorSelectedArea measures every later point against it.
            m_ptMouseStart = New Point(e.X, e.Y)

            ' The previous box and its bitmap are disposed so each drag leaves exactly one box on
            ' pbxSource.
            If m_pbxSelectedArea IsNot Nothing Then
                Me.pbxSource.Controls.Remove(m_pbxSelectedArea)
                Dim imgPrev As Image = m_pbxSelectedArea.Image
                m_pbxSelectedArea.Dispose()
                If imgPrev IsNot Nothing Then imgPrev.Dispose()
            End If
            m_pbxSelectedArea = New PictureBox()
            ' Clicking the box removes it from pbxSource, which leaves its Parent Nothing so
            ' ZeroDegreeImageInsertToSlide returns without inserting.
            AddHandler m_pbxSelectedArea.Click, AddressOf pbxSelectedArea_MouseDown
            ' The box stays hidden until the first MouseMove.
            m_pbxSelectedArea.Bounds = ColorSelectedArea(m_ptMouseStart)
            m_pbxSelectedArea.Visible = False
            Me.pbxSource.Controls.Add(m_pbxSelectedArea)
            m_pbxSelectedArea.BringToFront()
        End If
    End Sub
    Private Sub pbxSelectedArea_MouseDown(sender As Object, e As MouseEventArgs)
        Me.pbxSource.Controls.Remove(m_pbxSelectedArea)
    End Sub
    Private Sub pbxSource_MouseMove(sender As Object, e As MouseEventArgs) Handles pbxSource.MouseMove
        If m_bMouseLeft Then
            Dim rt As Rectangle = ColorSelectedArea(New Point(e.X, e.Y))

            ' The preview is filled red and the source pixels are copied in one pixel from each
            ' edge, leaving a 1-pixel red frame; for a 6x11 box, a 4x9 area is copied from (X+1,
            ' Y+1).
            Dim bit As Bitmap = New Bitmap(rt.Width, rt.Height)
            Dim rt2 As Rectangle = New Rectangle(rt.X + 1, rt.Y + 1, rt.Width - 2, rt.Height - 2)
            Dim g2 As Graphics = Graphics.FromImage(bit)
            g2.FillRectangle(Brushes.Red, New Rectangle(0, 0, bit.Width, bit.Height))
            g2.DrawImage(pbxSource.Image, New Rectangle(1, 1, rt.Width - 2, rt.Height - 2), rt2, GraphicsUnit.Pixel)
            g2.Dispose()

            m_pbxSelectedArea.Left = rt.Left
            m_pbxSelectedArea.Top = rt.Top
            m_pbxSelectedArea.Width = rt.Width
            m_pbxSelectedArea.Height = rt.Height
            ' The old bitmap is disposed only after the new one is assigned, so the box never
            ' shows a disposed image.
            Dim imgOld As Image = m_pbxSelectedArea.Image
            m_pbxSelectedArea.Image = bit
            If imgOld IsNot Nothing Then imgOld.Dispose()
            m_pbxSelectedArea.Visible = True
        End If
    End Sub
    Private Sub pbxSource_MouseUp(sender As Object, e As MouseEventArgs) Handles pbxSource.MouseUp
        If m_bMouseLeft Then
            ' Clearing the flag freezes the box where it is; later mouse moves no longer resize
            ' it.
            m_bMouseLeft = False


            Dim rt As Rectangle = ColorSelectedArea(New Point(e.X, e.Y))


        End If
    End Sub

    ''' <summary>
    ''' Builds the rectangle spanned by the anchor and the given point, counting both end pixels:
    ''' anchor (10,20) and end (5,30) give X 5, Y 20, width 10-5+1 = 6, height 30-20+1 = 11. Passing
    ''' the anchor itself gives a 1x1 box.
    ''' </summary>
    Private Function ColorSelectedArea(ByVal ptMouseEnd As Point) As Rectangle


        Dim nMinX As Integer = m_ptMouseStart.X
        Dim nMaxX As Integer = ptMouseEnd.X

        If m_ptMouseStart.X > ptMouseEnd.X Then
            nMinX = ptMouseEnd.X
            nMaxX = m_ptMouseStart.X
        End If

        Dim nMinY As Integer = m_ptMouseStart.Y
        Dim nMaxY As Integer = ptMouseEnd.Y

        If m_ptMouseStart.Y > ptMouseEnd.Y Then
            nMinY = ptMouseEnd.Y
            nMaxY = m_ptMouseStart.Y
        End If


        Return New Rectangle(nMinX, nMinY, nMaxX - nMinX + 1, nMaxY - nMinY + 1)


    End Function

    Private Sub pbxBinaryInsertToSlide_Click(sender As Object, e As EventArgs) Handles pbxBinaryInsertToSlide.Click
        ZeroDegreeImageInsertToSlide()
    End Sub

    Private Sub pbxExit_Click(sender As Object, e As EventArgs) Handles pbxExit.Click
        Me.Close()
    End Sub

    Private Sub pbxBinaryInsertToSlideExit_Click(sender As Object, e As EventArgs) Handles pbxBinaryInsertToSlideExit.Click
        ' Inserting runs before closing so the form's images are still available to the crop.
        ZeroDegreeImageInsertToSlide()
        Me.Close()
    End Sub
    Private Sub ZeroDegreeImageInsertToSlide()
        ' No insert without a box still attached to pbxSource.
        If m_pbxSelectedArea Is Nothing OrElse m_pbxSelectedArea.Parent Is Nothing Then
            Exit Sub
        End If
        ' All four values use the width ratio only; with m_imgAtom 2000 wide and m_imgOrigin 800
        ' wide the factor is 2.5, so Left 40 and Width 100 become 100 and 250.
        Dim rt As New Rectangle(m_pbxSelectedArea.Left * m_imgAtom.Width / m_imgOrigin.Width, m_pbxSelectedArea.Top * m_imgAtom.Width / m_imgOrigin.Width, m_pbxSelectedArea.Width * m_imgAtom.Width / m_imgOrigin.Width, m_pbxSelectedArea.Height * m_imgAtom.Width / m_imgOrigin.Width)
        Dim bit As New Bitmap(rt.Width, rt.Height)
        Dim g2 As Graphics = Graphics.FromImage(bit)
        ' White fill first, so any part of the rectangle lying past the source image stays white.
        g2.FillRectangle(Brushes.White, New Rectangle(0, 0, rt.Width, rt.Height))
        g2.DrawImage(m_imgAtom, New Rectangle(0, 0, rt.Width, rt.Height), rt, GraphicsUnit.Pixel)
        g2.Dispose()

        ' The object returned by InsertToSlide is selected at once; the bitmap is disposed only
        ' after this call returns.
        cShapeUtil.InsertToSlide(bit, ckbxTransparent.Checked, Color.White, m_sTempFile).Select(Microsoft.Office.Core.MsoTriState.msoTrue)

        bit.Dispose()
    End Sub

End Class
