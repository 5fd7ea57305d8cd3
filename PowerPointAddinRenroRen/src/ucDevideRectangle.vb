' Shrinks one selected rectangle to a single cell of a rows-by-columns grid and fills the other
' cells with duplicates placed one cell size plus a gap apart; the original shape stays as the
' top-left cell.
Imports system.String
Imports PowerPoint = Microsoft.Office.Interop.PowerPoint
Public Class ucDevideRectangle
    Private Sub frmRectangleDevide_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If Not cShapeUtil.isSelectedShapeOnly(1, "") Then Return
        Dim sourceSlf As PowerPoint.Shape
        Dim i As Integer
        Dim j As Integer
        Dim ySlf As Single

        Dim sh As PowerPoint.Shape
        sh = Globals.ThisAddIn.Application.ActiveWindow.Selection.ShapeRange(1)
        If sh.AutoShapeType <> Microsoft.Office.Core.MsoAutoShapeType.msoShapeRectangle Then
            MsgBox("四角形を選択して下さい。", MsgBoxStyle.Exclamation, "四角形分割")
            Return
        End If
        ' Each cell is the original size divided by the count, and the gaps are added on top of
        ' that: width 300, 3 columns and gap 10 give cells 100 wide at Left, Left+110 and
        ' Left+220.
        Dim newWidth As Single = sh.Width / Convert.ToSingle(nudColumn.Value)
        Dim newHeight As Single = sh.Height / Convert.ToSingle(nudRow.Value)
        sh.Width = newWidth
        sh.Height = newHeight
        For i = 1 To Convert.ToInt32(nudRow.Value)
            ySlf = sh.Top + Math.Round((sh.Height + Convert.ToSingle(nudSpace.Value)) * (i - 1), 3)
            For j = 1 To Convert.ToInt32(nudColumn.Value)
                ' Cell (1,1) is the resized original itself, so it is not duplicated.
                If Not (i = 1 And j = 1) Then
                    sourceSlf = sh.Duplicate()(1)
                    sourceSlf.Left = sh.Left + Math.Round((sh.Width + Convert.ToSingle(nudSpace.Value)) * (j - 1), 3)
                    sourceSlf.Top = ySlf
                End If
            Next
        Next
    End Sub
End Class
