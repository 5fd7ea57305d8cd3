' Implements a half-transparent frame that the user drags and resizes. WndProc answers
' WM_NCHITTEST with edge and corner codes for a 5-pixel band inside the client area, so the frame
' can be resized from there, and the mouse handlers move it while clamping it inside rectMovable.
' clBack and ptPosition must be set before the form loads, since Load reads them. Each Resize
' repaints the frame and rescales the picture in pbxPart from a kept copy of the last image set
' from outside; Initialize clears that picture.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmCartoonPartSelecter
    Inherits Form

#Region "Private"

#Region "Consts"
    ''' <summary>
    ''' Windows message and hit-test codes; WndProc answers with the edge and corner values so the
    ''' client edges act as resize handles.
    ''' </summary>
    Private Const WM_NCHITTEST As Integer = &H84

    Private Const HTERROR As Integer = (-2)
    Private Const HTTRANSPARENT As Integer = (-1)
    Private Const HTNOWHERE As Integer = 0
    Private Const HTCLIENT As Integer = 1
    Private Const HTCAPTION As Integer = 2
    Private Const HTSYSMENU As Integer = 3
    Private Const HTGROWBOX As Integer = 4
    Private Const HTSIZE As Integer = HTGROWBOX
    Private Const HTMENU As Integer = 5
    Private Const HTHSCROLL As Integer = 6
    Private Const HTVSCROLL As Integer = 7
    Private Const HTMINBUTTON As Integer = 8
    Private Const HTMAXBUTTON As Integer = 9
    Private Const HTLEFT As Integer = 10
    Private Const HTRIGHT As Integer = 11
    Private Const HTTOP As Integer = 12
    Private Const HTTOPLEFT As Integer = 13
    Private Const HTTOPRIGHT As Integer = 14
    Private Const HTBOTTOM As Integer = 15
    Private Const HTBOTTOMLEFT As Integer = 16
    Private Const HTBOTTOMRIGHT As Integer = 17
    Private Const HTBORDER As Integer = 18
    Private Const HTREDUCE As Integer = HTMINBUTTON
    Private Const HTZOOM As Integer = HTMAXBUTTON
    Private Const HTSIZEFIRST As Integer = HTLEFT
    Private Const HTSIZELAST As Integer = HTBOTTOMRIGHT
#End Region

#Region "Members"

    '''<summary>マウスでドラッグ開始時の左上座標</summary>
    Private m_ptMouse As Point
    '''<summary>フォーム上に表示するリソースの背景色</summary>
    Private m_clBack As Color
    '''<summary>フォーム開始時の開始位置</summary>
    Private m_ptPosition As Point
    '''<summary>移動制限領域</summary>
    Private m_rectMovable As Rectangle
    '''<summary>表示中の画像の元(外から設定された画像の複製)と、Resizeが最後に作った表示画像</summary>
    Private m_imgSource As Image
    ''' <summary>
    ''' Only compared by reference, to tell whether pbxPart.Image was replaced from outside since
    ''' the last Resize; it is disposed through pbxPart.Image, never directly.
    ''' </summary>
    Private m_imgDisplay As Image

#End Region

#End Region

    '''<summary>デフォルトコンストラクタ</summary>
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
    'Form は、ダイアログを上書きして、フォームの境界をサイズ変更しようとするアクティビティを認識するときに、
    'WndProc を呼び出します。中間スペースには、HT* 定数でコーディングされた外側のエッジの 
    '境界をサイズ変更するゾーンが含まれます。
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case WM_NCHITTEST

                '画面左下など、特に広い範囲がリサイズするのにちょうど良いため
                'リサイズ対象コントロールを画面内に表示する場合は以下を無効にしないと
                'リサイズ動作の邪魔になる(フォーム内に広くマウスカーソルを移動しただけで
                'リサイズ要請されてしまう)
                'http://msdn2.microsoft.com/ja-jp/library/ms646360.aspx

                Dim pos As Point = PointToClient(New Point(CInt((m.LParam.ToInt64() << 48) >> 48), CInt((m.LParam.ToInt64() << 32) >> 48)))
                ' Only points inside the client rectangle, edges included, are examined; anything
                ' else falls through to the base handler.
                If pos.X <= ClientRectangle.Right Then
                    If pos.X >= ClientRectangle.Left Then
                        If pos.Y >= ClientRectangle.Top Then
                            If pos.Y <= ClientRectangle.Bottom Then

                                ' The left band is tested before the right, top and bottom bands,
                                ' and a corner wins over its side: with a 200 by 100 client area,
                                ' (2, 98) gives HTBOTTOMLEFT, (197, 50) gives HTRIGHT and (100, 2)
                                ' gives HTTOP.
                                If pos.X < ClientRectangle.Left + 5 Then
                                    If pos.Y < ClientRectangle.Top + 5 Then
                                        m.Result = CType(HTTOPLEFT, IntPtr)
                                        Exit Sub
                                    End If
                                    If pos.Y > ClientRectangle.Bottom - 5 Then
                                        m.Result = CType(HTBOTTOMLEFT, IntPtr)
                                        Exit Sub
                                    End If
                                    m.Result = CType(HTLEFT, IntPtr)
                                    Exit Sub
                                End If
                                If pos.X > ClientRectangle.Right - 5 Then
                                    If pos.Y < ClientRectangle.Top + 5 Then
                                        m.Result = CType(HTTOPRIGHT, IntPtr)
                                        Exit Sub
                                    End If
                                    If pos.Y > ClientRectangle.Bottom - 5 Then
                                        m.Result = CType(HTBOTTOMRIGHT, IntPtr)
                                        Exit Sub
                                    End If
                                    m.Result = CType(HTRIGHT, IntPtr)
                                    Exit Sub
                                End If
                                If pos.Y < ClientRectangle.Top + 5 Then
                                    m.Result = CType(HTTOP, IntPtr)
                                    Exit Sub
                                End If
                                If pos.Y > ClientRectangle.Bottom - 5 Then
                                    m.Result = CType(HTBOTTOM, IntPtr)
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If

        End Select
        ' Reached for every other message and for points outside the 5-pixel band, which keep the
        ' default handling.
        MyBase.WndProc(m)
    End Sub

#Region "Property Procedures"

    '''<summary>枠領域の背景色</summary>
    Public WriteOnly Property clBack() As Color
        Set(ByVal value As Color)
            m_clBack = value
        End Set
    End Property

    Public Property ptPosition() As Point
        Get
            Return m_ptPosition
        End Get
        Set(ByVal value As Point)
            m_ptPosition = value
        End Set
    End Property

    Public Property rectMovable() As Rectangle
        Get
            Return m_rectMovable
        End Get
        Set(ByVal value As Rectangle)
            m_rectMovable = value
        End Set
    End Property
#End Region

#Region "EventHandler"

    Private Sub frmCartoonPartSelecter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The picture box starts at 1 by 1 with a 3-pixel offset, matching the 3-pixel pen width
        ' and the 6 pixels Resize subtracts from the client size.
        pbxPart.Width = 1
        pbxPart.Height = 1
        pbxPart.Left = 3
        pbxPart.Top = 3

        Me.BackColor = m_clBack
        ' Half opacity lets whatever lies under the frame show through.
        Me.Opacity = 0.5

        'リソース移動時の枠位置開始座標
        Me.Left = m_ptPosition.X
        Me.Top = m_ptPosition.Y
    End Sub

    Private Sub frmCartoonPartSelecter_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' The frame is drawn once the form is on screen; later size changes redraw it through
        ' Resize.
        DrawWindowContour()
    End Sub

    Public Sub Initialize()
        ' m_imgSource is kept, but the next image set from outside differs from m_imgDisplay, so
        ' Resize copies it afresh.
        If Not pbxPart.Image Is Nothing Then
            pbxPart.Image.Dispose()
        End If
        pbxPart.Image = Nothing
        pbxPart.Width = 1
        pbxPart.Height = 1

        Me.BackColor = m_clBack
    End Sub

    Private Sub frmCartoonPartSelecter_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown, pbxPart.MouseDown
        ' The point is in the coordinates of whichever control got the press, the form or pbxPart;
        ' the move handler subtracts it from coordinates of the same control, so the drag offset
        ' matches either way.
        m_ptMouse = New Point(e.X, e.Y)
    End Sub

    Private Sub frmCartoonPartSelecter_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pbxPart.MouseMove, Me.MouseMove
        Dim nLeft As Integer
        Dim nTop As Integer

        ' Only a held left button moves the frame. The new location is the old one plus the
        ' pointer's movement, clamped to rectMovable by the client size: with Left 100, Right 500
        ' and a 150-wide client area, a left of 400 becomes 350. The right and bottom clamps run
        ' last, so they win when the area is smaller than the frame.
        If (e.Button And MouseButtons.Left) = MouseButtons.Left Then
            nLeft = Me.Location.X + e.X - m_ptMouse.X
            nTop = Me.Location.Y + e.Y - m_ptMouse.Y
            If nLeft < m_rectMovable.Left Then
                nLeft = m_rectMovable.Left
            End If
            If nTop < m_rectMovable.Top Then
                nTop = m_rectMovable.Top
            End If
            If nLeft + Me.ClientRectangle.Width > m_rectMovable.Right Then
                nLeft = m_rectMovable.Right - Me.ClientRectangle.Width
            End If
            If nTop + Me.ClientRectangle.Height > m_rectMovable.Bottom Then
                nTop = m_rectMovable.Bottom - Me.ClientRectangle.Height
            End If

            Me.Location = New Point(nLeft, nTop)
        End If
    End Sub

    Public Sub DrawWindowContour()
        Const NONCOLOR_OFFSET_R As Integer = 100
        Const NONCOLOR_OFFSET_G As Integer = 100
        Const NONCOLOR_OFFSET_B As Integer = 100
        Dim nSrcColorR As Integer
        Dim nSrcColorG As Integer
        Dim nSrcColorB As Integer
        Dim g As Graphics
        Dim pn As Pen
        Dim br As SolidBrush

        ' The border colour is the back colour darkened by 100 per channel and floored at 0: (180,
        ' 120, 60) gives (80, 20, 0).
        nSrcColorR = m_clBack.R
        nSrcColorG = m_clBack.G
        nSrcColorB = m_clBack.B
        If nSrcColorR - NONCOLOR_OFFSET_R < 0 Then
            nSrcColorR = 0
        Else
            nSrcColorR = nSrcColorR - NONCOLOR_OFFSET_R
        End If
        If nSrcColorG - NONCOLOR_OFFSET_G < 0 Then
            nSrcColorG = 0
        Else
            nSrcColorG = nSrcColorG - NONCOLOR_OFFSET_G
        End If
        If nSrcColorB - NONCOLOR_OFFSET_B < 0 Then
            nSrcColorB = 0
        Else
            nSrcColorB = nSrcColorB - NONCOLOR_OFFSET_B
        End If

        ' Paints straight onto the form surface: the client area is filled with the back colour,
        ' then the outline is drawn one pixel smaller than the client size so its right and bottom
        ' lines stay inside.
        g = Me.CreateGraphics

        pn = New Pen(Color.FromArgb(nSrcColorR, nSrcColorG, nSrcColorB), 3)
        br = New SolidBrush(m_clBack)
        g.FillRectangle(br, New Rectangle(0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height))
        g.DrawRectangle(pn, New Rectangle(0, 0, Me.ClientRectangle.Width - 1, Me.ClientRectangle.Height - 1))
        br.Dispose()
        pn.Dispose()
        g.Dispose()
    End Sub

    Private Sub frmCartoonPartSelecter_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Dim bmpDisplay As Bitmap
        Dim g As Graphics

        DrawWindowContour()

        ' Without an image only the frame is redrawn. Otherwise the box fills the client area less
        ' 3 pixels per side, at least 1 by 1, and the source is stretched without keeping its
        ' aspect ratio: a 300 by 200 image in a 106 by 56 client area becomes 100 by 50.
        If Not pbxPart.Image Is Nothing Then
            pbxPart.Width = Math.Max(1, Me.ClientRectangle.Width - 6)
            pbxPart.Height = Math.Max(1, Me.ClientRectangle.Height - 6)
            ' Each size is scaled from the image last set from outside, not from the previous
            ' scaled copy, so shrinking and enlarging again loses nothing.
            If pbxPart.Image IsNot m_imgDisplay Then
                If m_imgSource IsNot Nothing Then m_imgSource.Dispose()
                m_imgSource = New Bitmap(pbxPart.Image)
            End If
            bmpDisplay = New Bitmap(pbxPart.Width, pbxPart.Height)
            g = Graphics.FromImage(bmpDisplay)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.DrawImage(m_imgSource, _
                        New Rectangle(0, 0, bmpDisplay.Width, bmpDisplay.Height), _
                        New Rectangle(0, 0, m_imgSource.Width, m_imgSource.Height), _
                        GraphicsUnit.Pixel)
            g.Dispose()
            ' The old image is disposed only after the new one is drawn.
            pbxPart.Image.Dispose()
            pbxPart.Image = bmpDisplay
            ' Remembering the bitmap made here lets the next Resize tell it apart from an image
            ' set from outside.
            m_imgDisplay = bmpDisplay
        End If
    End Sub

#End Region

End Class
