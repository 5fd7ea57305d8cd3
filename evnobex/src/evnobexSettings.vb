''' <summary>
''' キーと値の設定ファイル. One element per key under the root, its value in the "value"
''' attribute: &lt;root&gt;&lt;Products value="…"/&gt;&lt;/root&gt;. A missing or unreadable file starts empty.
''' </summary>
Public Class evnobexSettings

    Private Const VALUE_ATTRIBUTE As String = "value"

    Private m_xml As New evnobexXml

#Region "Public Properties"
    ''' <summary>直前の Save の結果</summary>
    Public ReadOnly Property Result As evnobexReturns
        Get
            Return m_xml.Result
        End Get
    End Property
#End Region

#Region "Public Sub"
    Public Sub New(sFileName As String)
        m_xml.DefaultFileName = sFileName
        If IO.File.Exists(sFileName) Then
            m_xml.Load(sFileName)
        End If
    End Sub

    ''' <summary>
    ''' 値を取得します. "" when the key is missing.
    ''' </summary>
    Public Function GetValue(sKey As String) As String
        Dim elm As XmlElement = m_xml.ElementRoot(sKey)
        If elm Is Nothing Then
            Return ""
        End If
        Return elm.GetAttribute(VALUE_ATTRIBUTE)
    End Function

    ''' <summary>
    ''' 値を設定します. Save writes it to the file.
    ''' </summary>
    Public Sub SetValue(sKey As String, sValue As String)
        Dim elm As XmlElement = m_xml.ElementRoot(sKey)
        If elm Is Nothing Then
            elm = m_xml.CreateElement(m_xml.ElementRoot, sKey)
        End If
        elm.SetAttribute(VALUE_ATTRIBUTE, sValue)
    End Sub

    ''' <summary>ファイルに保存します. Result tells the outcome.</summary>
    Public Sub Save()
        m_xml.Save()
    End Sub
#End Region

End Class
