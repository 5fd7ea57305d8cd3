''' <summary>
''' Shows a popup palette of color cells on two tab pages; when a cell is clicked, it copies that
''' cell's color into the caller's PictureBox and hides itself. Load builds each cell as a 16-pixel
''' color box laid over an 18-pixel back box. A cExcelColor holds the color box and its RGB values,
''' and a cBackColorLink in the color box's Tag points to the back box. The back box normally
''' carries the same color, so it cannot be seen; it is painted red (white on a red cell) to frame
''' the selected cell. The caller sets pbxSetColor and the position before showing the form and may
''' read colorSelected afterwards, and InitSelectColor removes the frame and clears the selection.
''' </summary>
Public Class frmColorSelecter
    ''' <summary>
    ''' Set in Load by casting Owner to frmDecoMoji; CType fails if the form is owned by a form of
    ''' another type.
    ''' </summary>
    Private m_frmOwner As frmDecoMoji                               'オーナーフォーム格納用
    ''' <summary>
    ''' Receives the chosen color on every click, so it must be assigned through pbxSetColor before
    ''' the user clicks a cell.
    ''' </summary>
    Private m_pbxSetColor As PictureBox                             '呼び元フォームと連動させる色設定用Box
    Private m_nMeLeft As Integer                                    '呼び元ウインドウのLeft位置格納用
    Private m_nMeTop As Integer                                     '呼び元ウインドウのTop位置格納用
    ''' <summary>
    ''' Indexed (row, column); Load fills rows 0 to 5 and columns 0 to 9 with one cExcelColor per
    ''' standard cell.
    ''' </summary>
    Private m_arrColor(6, 10) As cExcelColor                        'Excelに用意されている色の配列
    ''' <summary>
    ''' Indexed (row, column); Load fills rows 0 to 4 and columns 0 to 7 for the classic page.
    ''' </summary>
    Private m_arrClassicColor(5, 8) As cExcelColor                  'Excelに用意されているクラッシック色の配列
    ''' <summary>
    ''' Color box of the cell whose back box is currently framed; it is Nothing after
    ''' InitSelectColor.
    ''' </summary>
    Private m_pbxSelectedColor As PictureBox                        '選択されているPictureBox
    ''' <summary>
    ''' Read by IsExistInExtentColor, so each element it visits must already hold a cExcelColor
    ''' whose box Tag is a cBackColorLink.
    ''' </summary>
    Private m_arrColorExtent(6, 10) As cExcelColor                  '拡張色の配列
    Public WriteOnly Property pbxSetColor() As PictureBox
        Set(value As PictureBox)
            m_pbxSetColor = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the value for Load and also moves the form at once, so the position holds whether it
    ''' is set before or after the form loads.
    ''' </summary>
    Public WriteOnly Property nMeLeft() As Integer
        Set(ByVal value As Integer)
            m_nMeLeft = value
            Left = value
        End Set
    End Property
    Public WriteOnly Property nMeTop() As Integer
        Set(ByVal value As Integer)
            m_nMeTop = value
            Top = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the selected cell's color and needs a selection, since m_pbxSelectedColor is Nothing
    ''' after InitSelectColor.
    ''' </summary>
    Public ReadOnly Property colorSelected() As Color
        Get
            Return m_pbxSelectedColor.BackColor
        End Get
    End Property
    Private Sub frmExcelColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pbx1 As PictureBox
        Dim pbxColor As PictureBox
        Dim clExcel As cExcelColor
        Dim link As cBackColorLink

        'オーナーフォームを保持
        m_frmOwner = CType(Owner, frmDecoMoji)

        '色選択オブジェクトの配置（標準）
        For ix As Integer = 0 To 9
            For iy As Integer = 0 To 5
                pbx1 = New PictureBox
                pbx1.Width = 18
                pbx1.Height = 18
                pbx1.Left = ix * 18 + 3
                pbx1.Top = iy * 18 + 3
                pbx1.BackColor = Color.White
                tpColor.Controls.Add(pbx1)
                pbxColor = New PictureBox
                pbxColor.Width = 16
                pbxColor.Height = 16
                pbxColor.Left = ix * 18 + 4
                pbxColor.Top = iy * 18 + 4
                pbxColor.BackColor = Color.Black
                tpColor.Controls.Add(pbxColor)
                clExcel = New cExcelColor(pbxColor)
                m_arrColor(iy, ix) = clExcel
                link = New cBackColorLink(pbx1, False)
                ' The Tag is set here, before any SetColor call below, because SetColor reads it
                ' to find the back box; bNothing False makes the cell clickable.
                pbxColor.Tag = link
                ' Raises the color box above the back box, which was added to the page first.
                pbxColor.BringToFront()
                AddHandler pbxColor.MouseDown, AddressOf ColorLabel_MouseDown
            Next
        Next

        '色の設定（標準）
        m_arrColor(0, 0).SetColor(255, 255, 255)
        m_arrColor(1, 0).SetColor(242, 242, 242)
        m_arrColor(2, 0).SetColor(217, 217, 217)
        m_arrColor(3, 0).SetColor(191, 191, 191)
        m_arrColor(4, 0).SetColor(166, 166, 166)
        m_arrColor(5, 0).SetColor(128, 128, 128)
        m_arrColor(0, 1).SetColor(0, 0, 0)
        m_arrColor(1, 1).SetColor(128, 128, 128)
        m_arrColor(2, 1).SetColor(89, 89, 89)
        m_arrColor(3, 1).SetColor(64, 64, 64)
        m_arrColor(4, 1).SetColor(38, 38, 38)
        m_arrColor(5, 1).SetColor(13, 13, 13)
        m_arrColor(0, 2).SetColor(231, 230, 230)
        m_arrColor(1, 2).SetColor(208, 206, 206)
        m_arrColor(2, 2).SetColor(174, 170, 170)
        m_arrColor(3, 2).SetColor(117, 113, 113)
        m_arrColor(4, 2).SetColor(58, 56, 56)
        m_arrColor(5, 2).SetColor(22, 22, 22)
        m_arrColor(0, 3).SetColor(68, 84, 106)
        m_arrColor(1, 3).SetColor(214, 220, 228)
        m_arrColor(2, 3).SetColor(172, 185, 202)
        m_arrColor(3, 3).SetColor(132, 151, 176)
        m_arrColor(4, 3).SetColor(51, 63, 79)
        m_arrColor(5, 3).SetColor(34, 43, 53)
        m_arrColor(0, 4).SetColor(68, 114, 196)
        m_arrColor(1, 4).SetColor(217, 225, 242)
        m_arrColor(2, 4).SetColor(180, 198, 231)
        m_arrColor(3, 4).SetColor(142, 169, 219)
        m_arrColor(4, 4).SetColor(48, 84, 150)
        m_arrColor(5, 4).SetColor(32, 55, 100)
        m_arrColor(0, 5).SetColor(237, 125, 49)
        m_arrColor(1, 5).SetColor(252, 228, 214)
        m_arrColor(2, 5).SetColor(248, 203, 173)
        m_arrColor(3, 5).SetColor(244, 176, 132)
        m_arrColor(4, 5).SetColor(198, 89, 17)
        m_arrColor(5, 5).SetColor(131, 60, 12)
        m_arrColor(0, 6).SetColor(165, 165, 165)
        m_arrColor(1, 6).SetColor(237, 237, 237)
        m_arrColor(2, 6).SetColor(219, 219, 219)
        m_arrColor(3, 6).SetColor(201, 201, 201)
        m_arrColor(4, 6).SetColor(123, 123, 123)
        m_arrColor(5, 6).SetColor(82, 82, 82)
        m_arrColor(0, 7).SetColor(255, 192, 0)
        m_arrColor(1, 7).SetColor(255, 242, 204)
        m_arrColor(2, 7).SetColor(255, 230, 153)
        m_arrColor(3, 7).SetColor(255, 217, 102)
        m_arrColor(4, 7).SetColor(191, 143, 0)
        m_arrColor(5, 7).SetColor(128, 96, 0)
        m_arrColor(0, 8).SetColor(91, 155, 213)
        m_arrColor(1, 8).SetColor(221, 235, 247)
        m_arrColor(2, 8).SetColor(189, 215, 238)
        m_arrColor(3, 8).SetColor(155, 194, 230)
        m_arrColor(4, 8).SetColor(47, 117, 181)
        m_arrColor(5, 8).SetColor(31, 78, 120)
        m_arrColor(0, 9).SetColor(112, 173, 71)
        m_arrColor(1, 9).SetColor(226, 239, 218)
        m_arrColor(2, 9).SetColor(198, 224, 180)
        m_arrColor(3, 9).SetColor(169, 208, 142)
        m_arrColor(4, 9).SetColor(84, 130, 53)
        m_arrColor(5, 9).SetColor(55, 86, 35)

        '選択色の設定（標準）
        m_pbxSelectedColor = m_arrColor(0, 1).pbxColor
        link = CType(m_pbxSelectedColor.Tag, cBackColorLink)
        pbx1 = link.pbxBack
        pbx1.BackColor = Color.Red

        '色選択オブジェクトの配置（クラシック）
        For ix As Integer = 0 To 7
            For iy As Integer = 0 To 4
                pbx1 = New PictureBox
                pbx1.Width = 18
                pbx1.Height = 18
                pbx1.Left = ix * 18 + 3
                pbx1.Top = iy * 18 + 3
                pbx1.BackColor = Color.White
                tpClassicColor.Controls.Add(pbx1)
                pbxColor = New PictureBox
                pbxColor.Width = 16
                pbxColor.Height = 16
                pbxColor.Left = ix * 18 + 4
                pbxColor.Top = iy * 18 + 4
                pbxColor.BackColor = Color.Black
                tpClassicColor.Controls.Add(pbxColor)
                clExcel = New cExcelColor(pbxColor)
                m_arrClassicColor(iy, ix) = clExcel
                link = New cBackColorLink(pbx1, False)
                pbxColor.Tag = link
                pbxColor.BringToFront()
                ' Classic cells respond on Click instead of MouseDown, so their selection happens
                ' when the button is released.
                AddHandler pbxColor.Click, AddressOf ColorLabel_MouseDown
            Next
        Next

        '色の設定（クラシック）
        m_arrClassicColor(0, 0).SetColor(0, 0, 0)
        m_arrClassicColor(1, 0).SetColor(128, 0, 0)
        m_arrClassicColor(2, 0).SetColor(255, 0, 0)
        m_arrClassicColor(3, 0).SetColor(255, 0, 255)
        m_arrClassicColor(4, 0).SetColor(255, 153, 204)
        m_arrClassicColor(0, 1).SetColor(153, 51, 0)
        m_arrClassicColor(1, 1).SetColor(255, 102, 0)
        m_arrClassicColor(2, 1).SetColor(255, 153, 0)
        m_arrClassicColor(3, 1).SetColor(255, 204, 0)
        m_arrClassicColor(4, 1).SetColor(255, 204, 153)
        m_arrClassicColor(0, 2).SetColor(51, 51, 0)
        m_arrClassicColor(1, 2).SetColor(128, 128, 0)
        m_arrClassicColor(2, 2).SetColor(153, 204, 0)
        m_arrClassicColor(3, 2).SetColor(255, 255, 0)
        m_arrClassicColor(4, 2).SetColor(255, 255, 153)
        m_arrClassicColor(0, 3).SetColor(0, 51, 0)
        m_arrClassicColor(1, 3).SetColor(0, 128, 0)
        m_arrClassicColor(2, 3).SetColor(51, 153, 102)
        m_arrClassicColor(3, 3).SetColor(0, 255, 0)
        m_arrClassicColor(4, 3).SetColor(204, 255, 204)
        m_arrClassicColor(0, 4).SetColor(0, 51, 102)
        m_arrClassicColor(1, 4).SetColor(0, 128, 128)
        m_arrClassicColor(2, 4).SetColor(51, 204, 204)
        m_arrClassicColor(3, 4).SetColor(0, 255, 255)
        m_arrClassicColor(4, 4).SetColor(204, 255, 255)
        m_arrClassicColor(0, 5).SetColor(0, 0, 128)
        m_arrClassicColor(1, 5).SetColor(0, 0, 255)
        m_arrClassicColor(2, 5).SetColor(51, 102, 255)
        m_arrClassicColor(3, 5).SetColor(0, 204, 255)
        m_arrClassicColor(4, 5).SetColor(153, 204, 255)
        m_arrClassicColor(0, 6).SetColor(51, 51, 153)
        m_arrClassicColor(1, 6).SetColor(102, 102, 153)
        m_arrClassicColor(2, 6).SetColor(128, 0, 128)
        m_arrClassicColor(3, 6).SetColor(153, 51, 102)
        m_arrClassicColor(4, 6).SetColor(204, 153, 255)
        m_arrClassicColor(0, 7).SetColor(51, 51, 51)
        m_arrClassicColor(1, 7).SetColor(128, 128, 128)
        m_arrClassicColor(2, 7).SetColor(150, 150, 150)
        m_arrClassicColor(3, 7).SetColor(192, 192, 192)
        m_arrClassicColor(4, 7).SetColor(255, 255, 255)

        ' Reapplies the position passed through nMeLeft and nMeTop once the form has loaded.
        Left = m_nMeLeft
        Top = m_nMeTop
    End Sub
    ''' <summary>
    ''' Handles both palettes: it moves the frame to the clicked cell, copies the cell's color to
    ''' the caller's box, then hides the form so it can be shown again.
    ''' </summary>
    Private Sub ColorLabel_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim pbxColor As PictureBox
        Dim link As cBackColorLink
        Dim pbx As PictureBox

        pbxColor = CType(sender, PictureBox)
        link = CType(pbxColor.Tag, cBackColorLink)
        ' Cells whose link has bNothing set are ignored, with no change of selection and no hide.
        If (link.bNothing = False) Then
            If (m_pbxSelectedColor IsNot Nothing) Then
                ' Repainting the old back box with its own color hides its frame; this also covers
                ' clicking the cell that is already selected.
                link = CType(m_pbxSelectedColor.Tag, cBackColorLink)
                pbx = link.pbxBack
                pbx.BackColor = m_pbxSelectedColor.BackColor
            End If
            link = CType(pbxColor.Tag, cBackColorLink)
            pbx = link.pbxBack
            ' Compares R, G and B separately, so a red cell is detected however its Color was
            ' created; on a red cell the frame is white so that it stays visible. For example, the
            ' classic cell (255, 0, 0) gets a white frame and every other cell gets a red one.
            If (pbxColor.BackColor.R = Color.Red.R) Then
                If (pbxColor.BackColor.G = Color.Red.G) Then
                    If (pbxColor.BackColor.B = Color.Red.B) Then
                        pbx.BackColor = Color.White
                        GoTo Exit1
                    End If
                End If
            End If
            pbx.BackColor = Color.Red
Exit1:
            m_pbxSelectedColor = pbxColor
            ' Copies the color to the caller's box; m_pbxSetColor must be set or this line fails.
            m_pbxSetColor.BackColor = m_pbxSelectedColor.BackColor

            'ウインドウを隠す
            Hide()
        End If
    End Sub
    ''' <summary>
    ''' Removes the frame from the current selection and clears it, so colorSelected cannot be read
    ''' until another cell is clicked; nothing happens if there is no selection.
    ''' </summary>
    Public Sub InitSelectColor()
        Dim pbx As PictureBox
        Dim link As cBackColorLink

        If (m_pbxSelectedColor IsNot Nothing) Then
            link = CType(m_pbxSelectedColor.Tag, cBackColorLink)
            pbx = link.pbxBack
            pbx.BackColor = m_pbxSelectedColor.BackColor
            m_pbxSelectedColor = Nothing
        End If
    End Sub
    Private Sub pbxEjectorColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' sWhere is not read; the call only switches TabControl1 to the page at index 2.
    ''' </summary>
    Private Sub SetExtent(ByVal sWhere As String)
        'クラシックタブをアクティブに
        TabControl1.SelectedIndex = 2
    End Sub
    ''' <summary>
    ''' Unpacks an Excel color integer in which red is the low byte, green the next byte and blue
    ''' the rest; for example, 33023 (&amp;H80FF) gives R = 255, G = 128 and B = 0. Blue takes
    ''' everything above 16 bits, so inputs over 16777215 give a blue value above 255, which
    ''' Color.FromArgb rejects.
    ''' </summary>
    Private Function ExcelColorToVBColor(ByVal nExcelColor As Integer) As Color
        Dim nR As Integer
        Dim nG As Integer
        Dim nB As Integer

        nR = nExcelColor Mod 256
        nExcelColor = nExcelColor \ 256
        nG = nExcelColor Mod 256
        nExcelColor = nExcelColor \ 256
        nB = nExcelColor
        Return Color.FromArgb(nR, nG, nB)
    End Function
    ''' <summary>
    ''' Visits rows 0 to 2 of m_arrColorExtent across columns 0 to 9 and returns True at the first
    ''' cell not marked bNothing whose stored RGB builds a color equal to cl.
    ''' </summary>
    Private Function IsExistInExtentColor(ByVal cl As Color) As Boolean
        Dim clExcel As Color
        Dim excel As cExcelColor
        Dim link As cBackColorLink

        For iy As Integer = 0 To 9
            For ix As Integer = 0 To 2
                excel = m_arrColorExtent(ix, iy)
                link = CType(excel.pbxColor.Tag, cBackColorLink)
                If (link.bNothing = False) Then
                    clExcel = Color.FromArgb(excel.nR, excel.nG, excel.nB)
                    ' Color equality also compares whether a Color is a named color, so a named
                    ' value such as Color.Red does not match FromArgb(255, 0, 0).
                    If (cl = clExcel) Then
                        Return True
                    End If
                End If
            Next
        Next
        Return False
    End Function
End Class
''' <summary>
''' Pairs a palette cell's color box with the RGB values last given to SetColor;
''' IsExistInExtentColor compares these stored values, not the box color.
''' </summary>
Public Class cExcelColor
    Private m_pbxColor As PictureBox  'PictureBox
    Private m_nR As Integer
    Private m_nG As Integer
    Private m_nB As Integer
    '==============================
    'Property Get/Set
    '==============================
    Public Property pbxColor() As PictureBox
        Get
            Return m_pbxColor
        End Get
        Set(value As PictureBox)
            m_pbxColor = value
        End Set
    End Property
    Public Property nR() As Integer
        Get
            Return m_nR
        End Get
        Set(value As Integer)
            m_nR = value
        End Set
    End Property
    Public Property nG() As Integer
        Get
            Return m_nG
        End Get
        Set(value As Integer)
            m_nG = value
        End Set
    End Property
    Public Property nB() As Integer
        Get
            Return m_nB
        End Get
        Set(value As Integer)
            m_nB = value
        End Set
    End Property
    ''' <summary>
    ''' Sets black in the fields only; the box keeps whatever BackColor it already has until
    ''' SetColor is called.
    ''' </summary>
    Public Sub New(ByVal pbx As PictureBox)
        m_pbxColor = pbx
        m_nR = 0
        m_nG = 0
        m_nB = 0
    End Sub
    ''' <summary>
    ''' Each component must be 0 to 255 or Color.FromArgb throws. The box's Tag must already hold a
    ''' cBackColorLink, because the back box is repainted to the same color, which hides any frame
    ''' around the cell.
    ''' </summary>
    Public Sub SetColor(ByVal nR0 As Integer, ByVal nG0 As Integer, ByVal nB0 As Integer)
        Dim pbx As PictureBox
        Dim link As cBackColorLink

        '色を設定
        m_nR = nR0
        m_nG = nG0
        m_nB = nB0
        m_pbxColor.BackColor = Color.FromArgb(m_nR, m_nG, m_nB)

        '背景色を同期
        link = CType(m_pbxColor.Tag, cBackColorLink)
        pbx = link.pbxBack
        pbx.BackColor = m_pbxColor.BackColor
    End Sub
End Class
''' <summary>
''' Held in a color box's Tag, it names the back box behind that box and a flag that marks the cell
''' as empty; the click handler and IsExistInExtentColor skip cells with the flag set.
''' </summary>
Public Class cBackColorLink
    Private m_bNothing As Boolean  '色なし
    Private m_pbxBack As PictureBox 'PictureBox

    '==============================
    'Property Get/Set
    '==============================
    Public Property bNothing() As Boolean
        Get
            Return m_bNothing
        End Get
        Set(value As Boolean)
            m_bNothing = value
        End Set
    End Property
    Public Property pbxBack() As PictureBox
        Get
            Return m_pbxBack
        End Get
        Set(value As PictureBox)
            m_pbxBack = value
        End Set
    End Property
    Public Sub New(ByVal pbxBack As PictureBox, ByVal bNothing As Boolean)
        m_pbxBack = pbxBack
        m_bNothing = bNothing
    End Sub
    ''' <summary>
    ''' Marks the cell empty and paints its back box light gray (242, 242, 242); the color box in
    ''' front keeps its color.
    ''' </summary>
    Public Sub Reset()
        m_bNothing = True
        m_pbxBack.BackColor = Color.FromArgb(242, 242, 242)
    End Sub
End Class
