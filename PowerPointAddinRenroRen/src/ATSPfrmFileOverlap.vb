''' <summary>
''' ファイル上書き確認. Shows the pasted file and the file of the same name in the target folder;
''' 上書き returns OK, キャンセル returns Cancel.
''' </summary>
Public Class ATSPfrmFileOverlap

    ''' <summary>貼り付け元ファイル</summary>
    Public _sFileSrc As String = ""
    ''' <summary>貼り付け先ファイル (既存)</summary>
    Public _sFileDst As String = ""

    Private Sub ATSPfrmFileOverlap_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblFileSrc.Text = "元: " & _sFileSrc & "  (" & IO.File.GetLastWriteTime(_sFileSrc).ToString("yyyy/MM/dd HH:mm") & ")"
        lblFileDst.Text = "先: " & _sFileDst & "  (" & IO.File.GetLastWriteTime(_sFileDst).ToString("yyyy/MM/dd HH:mm") & ")"
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
