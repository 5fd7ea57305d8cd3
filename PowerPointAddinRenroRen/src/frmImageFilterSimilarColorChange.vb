' A dialog that replaces one colour of a bitmap with another, either across the whole image or
' only inside a rectangle. The caller sets the position, the bitmap, the rectangle and the two
' colour lists before showing it. Load fills two one-column grids with colour swatches, and each
' row's Tag holds its colour. OK reads the chosen row in each grid, builds the recoloured bitmap
' and exposes it through bmpNew. Cancel closes without setting bmpNew.
Imports System.Windows.Forms
Imports System.Drawing
Imports evnobex

Public Class frmImageFilterSimilarColorChange
  Private m_nShowLeft As Integer
  Public WriteOnly Property nShowLeft() As Integer
    Set(ByVal value As Integer)
      m_nShowLeft = value
    End Set
  End Property
  Private m_nShowTop As Integer
  Public WriteOnly Property nShowTop() As Integer
    Set(ByVal value As Integer)
      m_nShowTop = value
    End Set
  End Property
  Private m_imgBinary As Bitmap
  Public WriteOnly Property imgBinary() As Bitmap
    Set(ByVal value As Bitmap)
      m_imgBinary = value
    End Set
  End Property
  Private m_rectSelect As Rectangle
  Public WriteOnly Property rectSelect() As Rectangle
    Set(ByVal value As Rectangle)
      m_rectSelect = value
    End Set
  End Property
  ''' <summary>
  ''' Must be set before the form loads, because Load passes it straight to BuildColorComponent,
  ''' which reads Count.
  ''' </summary>
  Private m_lstColorsSelect As List(Of Color)
  Public WriteOnly Property lstColorsSelect() As List(Of Color)
    Set(ByVal value As List(Of Color))
      m_lstColorsSelect = value
    End Set
  End Property
  Private m_lstColorsAll As List(Of Color)
  Public WriteOnly Property lstColorsAll() As List(Of Color)
    Set(ByVal value As List(Of Color))
      m_lstColorsAll = value
    End Set
  End Property

  ''' <summary>
  ''' Stays Nothing unless OK completes, so callers should read it only after a DialogResult of OK.
  ''' </summary>
  Private m_bmpNew As Bitmap
  Public ReadOnly Property bmpNew() As Bitmap
    Get
      Return m_bmpNew
    End Get
  End Property

  Private Sub frmImageFilterSimilarColorChange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim clmImg As DataGridViewImageColumn

    Dim nWidth As Integer = 32
    dgvColorComponentSrc.RowTemplate.Height = 20
    dgvColorComponentSrc.ColumnHeadersVisible = False
    dgvColorComponentSrc.RowHeadersWidth = 30
    dgvColorComponentSrc.AllowUserToResizeColumns = False
    dgvColorComponentSrc.AllowUserToResizeRows = False

    nWidth = 20
    clmImg = New DataGridViewImageColumn
    clmImg.Name = "Image"
    clmImg.ValuesAreIcons = False
    ' A blank 20x20 default image, matching the swatch size that BuildColorComponent draws.
    clmImg.Image = New Bitmap(nWidth, nWidth)
    clmImg.ImageLayout = DataGridViewImageCellLayout.Zoom
    clmImg.Description = "イメージ"
    clmImg.Width = nWidth
    dgvColorComponentSrc.Columns.Add(clmImg)

    dgvColorComponentAlt.RowTemplate.Height = 20
    dgvColorComponentAlt.ColumnHeadersVisible = False
    dgvColorComponentAlt.RowHeadersWidth = 30
    dgvColorComponentAlt.AllowUserToResizeColumns = False
    dgvColorComponentAlt.AllowUserToResizeRows = False

    nWidth = 20
    clmImg = New DataGridViewImageColumn
    clmImg.Name = "Image"
    clmImg.ValuesAreIcons = False
    clmImg.Image = New Bitmap(nWidth, nWidth)
    clmImg.ImageLayout = DataGridViewImageCellLayout.Zoom
    clmImg.Description = "イメージ"
    clmImg.Width = nWidth
    dgvColorComponentAlt.Columns.Add(clmImg)

    '色番号リストの出力
    BuildColorComponent(dgvColorComponentSrc, m_lstColorsSelect)
    BuildColorComponent(dgvColorComponentAlt, m_lstColorsAll)
  End Sub

  Private Sub frmImageFilterSimilarColorChange_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
    ' Set in Shown rather than Load, so the caller's coordinates apply after the form has
    ' appeared.
    Me.Left = m_nShowLeft
    Me.Top = m_nShowTop
  End Sub

  Private Sub BuildColorComponent(ByVal dgv As DataGridView, ByVal lstColors As List(Of Color))
    Dim img As Bitmap
    Dim clr As Color

    ' Clearing first means a second call replaces the swatches instead of adding to them.
    dgv.Rows.Clear()
    For ii = 0 To lstColors.Count - 1 Step 1
      clr = lstColors.Item(ii)

      Dim row As DataGridViewRow

      '行を追加
      row = New DataGridViewRow
      row.Height = 20

      ' CreateCells builds cells from the grid's columns, so Cells(0) is the image column added in
      ' Load.
      row.CreateCells(dgv)
      ' btnOK reads this Tag back as the colour, so the swatch image is only for display.
      row.Tag = clr

      img = New Bitmap(20, 20)
      Dim g = System.Drawing.Graphics.FromImage(img)
      Dim bs As New System.Drawing.SolidBrush(clr)
      g.FillRectangle(bs, 0, 0, img.Width, img.Height)
      bs.Dispose()
      g.Dispose()

      row.Cells(0).Value = img
      dgv.Rows.Add(row)

    Next
  End Sub
  Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
    ' If either grid has no current row, nothing happens and the dialog stays open.
    If dgvColorComponentSrc.CurrentRow Is Nothing OrElse dgvColorComponentAlt.CurrentRow Is Nothing Then Return
    Dim clrSrc As Color = dgvColorComponentSrc.CurrentRow.Tag
    Dim clrAlt As Color = dgvColorComponentAlt.CurrentRow.Tag
    Dim bmpSrc As Bitmap
    Dim bmpAlt As Bitmap
    Dim bmpCopySrc As Bitmap

    If ckbxWholeApply.Checked = True Then
      bmpCopySrc = evnobexBitmap.AddedBackColorBmp(m_imgBinary, Color.White)
      bmpAlt = evnobexBitmap.ReplaceColor(bmpCopySrc, clrSrc, clrAlt)
      bmpCopySrc.Dispose()

    Else
      ' 最終結果はこのbmpAltにはいる
      ' bmpAltはtopleftへBitの後に貼り付け
      bmpCopySrc = New Bitmap(m_rectSelect.Width, m_rectSelect.Height)
      Dim g1 = System.Drawing.Graphics.FromImage(bmpCopySrc)
      g1.FillRectangle(Brushes.White, New RectangleF(0.0F, 0.0F, bmpCopySrc.Width, bmpCopySrc.Height))
      g1.DrawImage(m_imgBinary, New Rectangle(0, 0, bmpCopySrc.Width, bmpCopySrc.Height), m_rectSelect, System.Drawing.GraphicsUnit.Pixel)
      g1.Dispose()

      bmpSrc = evnobexBitmap.ReplaceColor(bmpCopySrc, clrSrc, clrAlt)
      ' White pixels in the patch become transparent, so the original shows through them when the
      ' patch is drawn.
      bmpSrc.MakeTransparent(Color.White)
      bmpCopySrc.Dispose()

      bmpAlt = New Bitmap(m_imgBinary.Width, m_imgBinary.Height)
      Dim g2 = System.Drawing.Graphics.FromImage(bmpAlt)
      ' The white fill sits under the original image, so any transparent source pixels end up
      ' white in the composite.
      g2.FillRectangle(Brushes.White, New Rectangle(0, 0, bmpAlt.Width, bmpAlt.Height))
      g2.DrawImage(m_imgBinary, 0, 0)
      ' The source covers the whole recoloured bitmap, so it is drawn pixel for pixel over the
      ' selection.
      g2.DrawImage(bmpSrc, m_rectSelect, New Rectangle(0, 0, m_rectSelect.Width, m_rectSelect.Height), System.Drawing.GraphicsUnit.Pixel)
      g2.Dispose()
      bmpSrc.Dispose()

    End If

    ' Every pure white pixel becomes transparent here, including any that the replacement colour
    ' produced.
    bmpAlt.MakeTransparent(Color.White)
    ' The caller receives this bitmap through bmpNew, and the form does not dispose it.
    m_bmpNew = bmpAlt

    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
  Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
    ' Closes without touching m_bmpNew.
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

End Class
