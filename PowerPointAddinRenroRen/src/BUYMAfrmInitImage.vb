Public Class BUYMAfrmInitImage

    ''/// <summary>
    ''/// フォーム・ロード
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmInitImage_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

    ''/// <summary>
    ''/// フォルダー指定
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFolderRef_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFolderRef.Click
        Dim oFdlg As New System.Windows.Forms.FolderBrowserDialog()
        oFdlg.Description = "フォルダを指定してください。"
        oFdlg.RootFolder = Environment.SpecialFolder.Desktop
        oFdlg.ShowNewFolderButton = True

        '[OK] ボタンがクリックされたとき、選択されたディレクトリを表示
        If (oFdlg.ShowDialog(Me) = DialogResult.OK) Then
            Me.txbFolderName.Text = oFdlg.SelectedPath
        End If

    End Sub


    ''/// <summary>
    ''/// OK
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        If Me.txbFolderName.Text.Length = 0 Then
            MsgBox("元画像フォルダーを指定して下さい。", MsgBoxStyle.Exclamation, "フォルダー指定")
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()


    End Sub

    ''/// <summary>
    ''/// キャンセル
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
