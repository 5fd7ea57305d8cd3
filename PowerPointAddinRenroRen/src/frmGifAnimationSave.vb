' Dialog that collects a target file name for an animated GIF and an output width. The caller sets
' nImgWidth before showing it, and Load copies that value into the width control. The browse
' button fills the name from a save dialog. OK checks the name and returns DialogResult.OK only
' when it passes.
Imports System.IO
Public Class frmGifAnimationSave

    Private m_nImgWidth As Integer
    Public WriteOnly Property nImgWidth() As Integer
        Set(ByVal value As Integer)
            m_nImgWidth = value
        End Set
    End Property

    Private Sub frmGifAnimationSave_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The assigned width must lie within the NumericUpDown's Minimum and Maximum, or the
        ' assignment throws.
        nudAfterWidth.Value = CInt(m_nImgWidth)
    End Sub

    Private Sub btnFileRefer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFileRefer.Click

        Dim sfd As New SaveFileDialog()
        sfd.Filter = "gifファイル(*.gif)|*.gif"
        sfd.Title = "ファイル名を入力して下さい"
        sfd.RestoreDirectory = True
        If sfd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txbFileName.Text = sfd.FileName
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        'ファイル名存在チェック
        If txbFileName.Text.Trim.Length = 0 Then
            MsgBox("正しいファイル名を指定して下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アニメーションGIF作成")
            Exit Sub
        End If

        'フォルダ名指定されていないか
        If Directory.Exists(txbFileName.Text) = True Then
            'エラー
            MsgBox("正しいファイル名を指定して下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アニメーションGIF作成")
            Exit Sub
        End If

        ' Rejects a name whose folder part is not an existing directory, so the GIF can be written
        ' without creating folders.
        If Directory.Exists(Path.GetDirectoryName(txbFileName.Text)) = False Then
            MsgBox("正しいファイル名を指定して下さい。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アニメーションGIF作成")
            Exit Sub
        End If

        ' Setting DialogResult lets the caller's ShowDialog return OK. Each failed check above
        ' exits without setting it, which keeps the form open.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

End Class
