''' <summary>
''' 図形部品の保存・プロパティ. "Save" asks a file name and tags for a new part and writes it into
''' RootFolder; "Edit" shows the part's file name and rewrites its tags in sFile. The tags are the
''' part's &lt;Tag value="…"/&gt; elements (one per line in the box), which タグ検索 searches.
''' OK means the file was written; Cancel leaves it as it was.
''' </summary>
Public Class ATSPfrmSaveAsOasx

    Private Const OASX_EXTENSION As String = ".oasx"

#Region "Public Properties"
    ''' <summary>"Save" (新規保存) / "Edit" (プロパティ編集)</summary>
    Public Property sMode As String = "Save"
    ''' <summary>編集する部品ファイル (Edit)</summary>
    Public Property sFile As String = ""
    ''' <summary>部品のXMLドキュメント</summary>
    Public Property xmlDocAutoShape As XmlDocument
    ''' <summary>保存先フォルダ (Save)</summary>
    Public Property RootFolder As String = ""
    ''' <summary>サムネイル画像</summary>
    Public Property imgOasxe As Image
#End Region

    Private Sub ATSPfrmSaveAsOasx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pbxOasxe.Image = imgOasxe
        Dim xmlElmAutoShape As XmlElement = xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape")
        For Each xmlElmTag As XmlElement In xmlElmAutoShape.SelectNodes("Tag")
            txbTags.AppendText(xmlElmTag.GetAttribute("value") & vbCrLf)
        Next
        If sMode = "Edit" Then
            Me.Text = "プロパティ"
            txbFileName.Text = IO.Path.GetFileNameWithoutExtension(sFile)
            txbFileName.ReadOnly = True
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim sSaveFile As String = sFile
        If sMode = "Save" Then
            If txbFileName.Text.Trim.Length = 0 Then
                MsgBox("ファイル名を入力して下さい。", MsgBoxStyle.Exclamation, "oasx保存")
                Exit Sub
            End If
            sSaveFile = IO.Path.Combine(RootFolder, txbFileName.Text.Trim & OASX_EXTENSION)
            If IO.File.Exists(sSaveFile) Then
                MsgBox("同じ名前のファイルがあります。", MsgBoxStyle.Exclamation, "oasx保存")
                Exit Sub
            End If
        End If

        ' The tags are replaced by the lines of the box; empty lines are skipped.
        Dim xmlElmAutoShape As XmlElement = xmlDocAutoShape.DocumentElement.SelectSingleNode("AutoShape")
        Dim xmlListTag As XmlNodeList = xmlElmAutoShape.SelectNodes("Tag")
        For i As Integer = xmlListTag.Count - 1 To 0 Step -1
            xmlElmAutoShape.RemoveChild(xmlListTag(i))
        Next
        For Each sTag As String In txbTags.Lines
            If sTag.Trim.Length > 0 Then
                Dim xmlElmTag As XmlElement = xmlDocAutoShape.CreateElement("Tag")
                xmlElmTag.SetAttribute("value", sTag.Trim)
                xmlElmAutoShape.AppendChild(xmlElmTag)
            End If
        Next

        Try
            xmlDocAutoShape.Save(sSaveFile)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "oasx保存")
            Exit Sub
        End Try

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
