''' <summary>
''' サムネイル画像変更. Shows the part's current thumbnail; the new one is taken from an image file
''' or from the clipboard into pbxOasxImageNew. OK returns it to the caller, which stores it.
''' </summary>
Public Class ATSPfrmReplaceImage

    ''' <summary>対象の部品セル</summary>
    Public Property AutoShapeInfoSrc As cAutoShapeInfo

    Private Sub ATSPfrmReplaceImage_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pbxOasxImage.Image = AutoShapeInfoSrc.img
    End Sub

    Private Sub btnFile_Click(sender As Object, e As EventArgs) Handles btnFile.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "画像ファイル|*.png;*.gif;*.jpg;*.jpeg;*.bmp"
        If ofd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        Try
            ' A copy, so the file is not kept locked.
            Using img As Image = Image.FromFile(ofd.FileName)
                pbxOasxImageNew.Image = New Bitmap(img)
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "サムネイル画像変更")
        End Try
    End Sub

    Private Sub btnClipboard_Click(sender As Object, e As EventArgs) Handles btnClipboard.Click
        If Clipboard.ContainsImage() = False Then
            MsgBox("クリップボードに画像がありません。", MsgBoxStyle.Exclamation, "サムネイル画像変更")
            Exit Sub
        End If
        pbxOasxImageNew.Image = Clipboard.GetImage()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        If pbxOasxImageNew.Image Is Nothing Then
            MsgBox("新しい画像を選択して下さい。", MsgBoxStyle.Exclamation, "サムネイル画像変更")
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
