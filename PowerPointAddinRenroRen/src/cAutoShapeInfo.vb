''' <summary>
''' 図形部品の一覧セル情報. One grid cell of the parts pane: the .oasx file, its XML document and its
''' thumbnail. An empty cell holds one made with New(), whose xmlDocAutoShape is Nothing.
''' </summary>
Public Class cAutoShapeInfo

#Region "Public Properties"
    ''' <summary>部品ファイル (.oasx)</summary>
    Public Property sFile As String
    ''' <summary>部品のXMLドキュメント</summary>
    Public Property xmlDocAutoShape As XmlDocument
    ''' <summary>サムネイル画像</summary>
    Public Property img As Image
#End Region

#Region "Public Sub"
    ''' <summary>空のセル</summary>
    Public Sub New()
    End Sub

    Public Sub New(sFile As String, xmlDoc As XmlDocument, img As Image)
        Me.sFile = sFile
        Me.xmlDocAutoShape = xmlDoc
        Me.img = img
    End Sub
#End Region

End Class
