Imports System.Runtime.InteropServices

''' <summary>
''' ライセンス認証クライアント. Asks the licence server (sAuthURL) about a product key, and makes and
''' reads the encrypted "Products" setting: an XML text with the product key, the OS volume serial
''' and the expiry date, encrypted with evnobexCryptor3DES.
''' </summary>
Public Class cActivation

    Private Const SETTING_DATE_FORMAT As String = "yyyy/MM/dd"
    Private Const PRODUCT_KEY_LENGTH As Integer = 16

    Private m_sKey As String                                                    ' サーバー通信データ暗号化キー

    <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
    Private Shared Function GetVolumeInformation(sRootPathName As String, sbVolumeName As System.Text.StringBuilder, nVolumeNameSize As Integer,
                                                 ByRef nVolumeSerialNumber As UInteger, ByRef nMaxComponentLength As UInteger, ByRef nFileSystemFlags As UInteger,
                                                 sbFileSystemName As System.Text.StringBuilder, nFileSystemNameSize As Integer) As Boolean
    End Function

#Region "Public Properties"
    ''' <summary>プロダクトキー (サーバー問合せ用)</summary>
    Public Property sProductKey As String = ""
    ''' <summary>認証サーバーURL</summary>
    Public Property sAuthURL As String = ""

    ''' <summary>設定の有効期限</summary>
    Public ReadOnly Property dSettingExpiredDate As Date
    ''' <summary>設定のOSボリュームシリアル</summary>
    Public ReadOnly Property sSettingOSVolumeSerial As String = ""
    ''' <summary>設定のプロダクトキー</summary>
    Public ReadOnly Property sSettingProductKey As String = ""

    ''' <summary>サーバー回答の有効期限</summary>
    Public ReadOnly Property dServerExpiredDate As Date
    ''' <summary>サーバー回答のキー種別 ("Common" / "Individual")</summary>
    Public ReadOnly Property sServerKeyKind As String = ""
    ''' <summary>サーバー回答のアクティベーション回数</summary>
    Public ReadOnly Property nServerActivationTimes As Integer
#End Region

#Region "Public Sub"
    ''' <param name="sKey">サーバー通信データ暗号化キー (ソルトにも使う)</param>
    Public Sub New(sKey As String)
        m_sKey = sKey
    End Sub

    ''' <summary>
    ''' 設定データを復号します. On success (Code 0) sSettingProductKey, sSettingOSVolumeSerial and
    ''' dSettingExpiredDate hold the stored values.
    ''' </summary>
    Public Function DecryptSettingData(sData As String, sKey As String, sSalt As String) As evnobex.evnobexReturns
        Dim oCryptor As New evnobex.evnobexCryptor3DES(sKey, 192, 64, sSalt)
        oCryptor.Decrypt(sData)
        If oCryptor.Result.Code <> 0 Then
            Return oCryptor.Result
        End If

        Dim oResult As New evnobex.evnobexReturns
        Try
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(oCryptor.SourceTextPlane)
            _sSettingProductKey = xmlDoc.DocumentElement("ProductKey").GetAttribute("value")
            _sSettingOSVolumeSerial = xmlDoc.DocumentElement("OSVolumeSerial").GetAttribute("value")
            _dSettingExpiredDate = Date.ParseExact(xmlDoc.DocumentElement("ExpiredDate").GetAttribute("value"), SETTING_DATE_FORMAT, Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            oResult.Code = evnobex.evnobexReturnsCode.evnobexRtnFailed
            oResult.AddErrorMessage("設定データが正しくありません。")
        End Try
        Return oResult
    End Function

    ''' <summary>
    ''' 設定データを作成します: sProductKey, this machine's OS volume serial and dServerExpiredDate,
    ''' encrypted. Value is the Base64 text to store as "Products".
    ''' </summary>
    Public Function MakeSettingData(sKey As String, sSalt As String) As evnobex.evnobexReturns
        Dim xmlDoc As New evnobex.evnobexXml
        xmlDoc.CreateElement(xmlDoc.ElementRoot, "ProductKey")
        xmlDoc.AddAttribute("value", sProductKey)
        xmlDoc.CreateElement(xmlDoc.ElementRoot, "OSVolumeSerial")
        xmlDoc.AddAttribute("value", GetOSVolumeSerial())
        xmlDoc.CreateElement(xmlDoc.ElementRoot, "ExpiredDate")
        xmlDoc.AddAttribute("value", dServerExpiredDate.ToString(SETTING_DATE_FORMAT, Globalization.CultureInfo.InvariantCulture))

        Dim oCryptor As New evnobex.evnobexCryptor3DES(sKey, 192, 64, sSalt)
        oCryptor.Encrypt(xmlDoc.xmlDocument.OuterXml)
        If oCryptor.Result.Code = 0 Then
            oCryptor.Result.Value = oCryptor.EncryptedSourceBase64
        End If
        Return oCryptor.Result
    End Function

    ''' <summary>
    ''' OSドライブのボリュームシリアル (8桁16進). "" when it cannot be read.
    ''' </summary>
    Public Function GetOSVolumeSerial() As String
        Try
            Dim nSerial As UInteger = 0
            If GetVolumeInformation(IO.Path.GetPathRoot(Environment.SystemDirectory), Nothing, 0, nSerial, 0, 0, Nothing, 0) Then
                Return nSerial.ToString("X8")
            End If
        Catch ex As Exception
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' プロダクトキーの形か確認します: 16 characters, upper-case letters and digits only. Whether the
    ''' key is valid only the server can tell.
    ''' </summary>
    Public Function IsProductKey(sKey As String) As Boolean
        Return Text.RegularExpressions.Regex.IsMatch(sKey, "^[A-Z0-9]{" & PRODUCT_KEY_LENGTH & "}$")
    End Function

    ''' <summary>
    ''' 認証サーバーに問い合わせます. sMode is "ref" (look up the key) or "exec" (count the
    ''' activation). The request and the reply are encrypted with the server key. On success (Code 0)
    ''' dServerExpiredDate, sServerKeyKind and nServerActivationTimes hold the reply; otherwise
    ''' ErrorMessage tells why.
    ''' </summary>
    Public Function RequestToServer(sMode As String, sUserCode As String) As evnobex.evnobexReturns
        Dim oResult As New evnobex.evnobexReturns
        Dim xmlReq As New evnobex.evnobexXml
        xmlReq.CreateElement(xmlReq.ElementRoot, "Request")
        xmlReq.AddAttribute("mode", sMode)
        xmlReq.AddAttribute("user", sUserCode)
        xmlReq.AddAttribute("productkey", sProductKey)
        xmlReq.AddAttribute("serial", GetOSVolumeSerial())

        Dim oCryptor As New evnobex.evnobexCryptor3DES(m_sKey, 192, 64, m_sKey)
        oCryptor.Encrypt(xmlReq.xmlDocument.OuterXml)
        If oCryptor.Result.Code <> 0 Then
            Return oCryptor.Result
        End If

        Try
            Dim sReply As String
            Using wc As New Net.WebClient
                Dim lstValues As New Specialized.NameValueCollection
                lstValues.Add("data", oCryptor.EncryptedSourceBase64)
                sReply = Text.Encoding.UTF8.GetString(wc.UploadValues(sAuthURL, "POST", lstValues))
            End Using

            oCryptor.Decrypt(sReply)
            If oCryptor.Result.Code <> 0 Then
                Return oCryptor.Result
            End If
            Dim xmlDoc As New XmlDocument
            xmlDoc.LoadXml(oCryptor.SourceTextPlane)
            Dim elmReply As XmlElement = xmlDoc.DocumentElement("Reply")
            If elmReply.GetAttribute("status") <> "OK" Then
                oResult.Code = evnobex.evnobexReturnsCode.evnobexRtnFailed
                oResult.AddErrorMessage(elmReply.GetAttribute("message"))
                Return oResult
            End If
            _dServerExpiredDate = Date.ParseExact(elmReply.GetAttribute("expired"), SETTING_DATE_FORMAT, Globalization.CultureInfo.InvariantCulture)
            _sServerKeyKind = elmReply.GetAttribute("kind")
            _nServerActivationTimes = CInt(elmReply.GetAttribute("times"))
        Catch ex As Exception
            oResult.Code = evnobex.evnobexReturnsCode.evnobexRtnFailed
            oResult.AddErrorMessage("認証サーバーと通信できませんでした。" & vbCrLf & ex.Message)
        End Try
        Return oResult
    End Function
#End Region

End Class
