Imports System.Xml

''' <summary>
''' XmlDocument のラッパー. A new document holds only its root element. CreateElement moves the
''' focus to the element it appends, and AddAttribute writes to the focus. Load and Save report
''' through Result instead of throwing.
''' </summary>
Public Class evnobexXml

    Private Const ROOT_NAME As String = "root"

#Region "Public Properties"
    ''' <summary>XML ドキュメント</summary>
    Public ReadOnly Property xmlDocument As New XmlDocument
    ''' <summary>フォーカス要素 (最後に作成した要素)</summary>
    Public Property xmlElmFocus As XmlElement
    ''' <summary>既定のファイル名 (Save() の保存先)</summary>
    Public Property DefaultFileName As String = ""
    ''' <summary>直前の Load / Save の結果</summary>
    Public Property Result As New evnobexReturns

    ''' <summary>
    ''' ルート要素. Read live, so it follows a LoadXml on xmlDocument.
    ''' </summary>
    Public ReadOnly Property ElementRoot As XmlElement
        Get
            Return xmlDocument.DocumentElement
        End Get
    End Property
#End Region

#Region "Public Sub"
    Public Sub New()
        xmlDocument.AppendChild(xmlDocument.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        xmlElmFocus = xmlDocument.AppendChild(xmlDocument.CreateElement(ROOT_NAME))
    End Sub

    ''' <summary>
    ''' 子要素を追加し、フォーカスを移します.
    ''' </summary>
    Public Function CreateElement(elmParent As XmlElement, sName As String) As XmlElement
        xmlElmFocus = elmParent.AppendChild(xmlDocument.CreateElement(sName))
        Return xmlElmFocus
    End Function

    ''' <summary>
    ''' フォーカス要素に属性を設定します. The value is written with its string form.
    ''' </summary>
    Public Sub AddAttribute(sName As String, oValue As Object)
        xmlElmFocus.SetAttribute(sName, Convert.ToString(oValue))
    End Sub

    ''' <summary>
    ''' ファイルを読み込みます. On failure the document is left as it was.
    ''' </summary>
    Public Sub Load(sFileName As String)
        Result = New evnobexReturns
        Try
            xmlDocument.Load(sFileName)
            xmlElmFocus = ElementRoot
        Catch ex As Exception
            Result.Code = evnobexReturnsCode.evnobexRtnFailed
            Result.AddErrorMessage(ex.Message)
        End Try
    End Sub

    ''' <summary>既定のファイル名で保存します.</summary>
    Public Sub Save()
        Save(DefaultFileName)
    End Sub

    ''' <summary>ファイルに保存します.</summary>
    Public Sub Save(sFileName As String)
        Result = New evnobexReturns
        Try
            xmlDocument.Save(sFileName)
        Catch ex As Exception
            Result.Code = evnobexReturnsCode.evnobexRtnFailed
            Result.AddErrorMessage(ex.Message)
        End Try
    End Sub
#End Region

End Class
