' Activates the add-in either with a product key the user types or with a trial key, and records
' the outcome in two places: an encrypted "Products" settings entry and an integer status in the
' current user's 64-bit registry view. The caller must set the write-only properties before
' showing the form, because Load and Activation read those fields directly. On load, the stored
' status (0 for trial, 1 for activated, -1 when missing or unreadable) decides which buttons are
' enabled and what message is shown. Both buttons lead into Activation, which checks the key,
' queries the server, saves the settings and registry, and then exposes bActivation and
' dServerExpiredDate to the caller.
Imports evnobex.CommonFunction
Public Class frmActivationProductKey

    Private m_sRegistryKey As String
    Private m_sRegistryValue As String
    Private m_sAuthURL As String
    Private m_sServerEncryptKey As String
    Private m_sServerEncryptSalt As String
    Private m_sSettingsEncryptKey As String
    Private m_sSettingsEncryptSalt As String
    ''' <summary>
    ''' Settings store holding the encrypted "Products" entry. It must be set before Load when
    ''' bProduct is True, and before any activation runs.
    ''' </summary>
    Private p_SysSettings As evnobex.evnobexSettings

    Private m_sUserCode As String
    Private m_sApplicationCode As String
    Private m_bProduct As Boolean
    ''' <summary>
    ''' Expiry date that is only displayed by Load. Activation reports the server's date instead and
    ''' does not change this field.
    ''' </summary>
    Private m_dSettingExpiredDate As Date

    ''' <summary>
    ''' Key that the Trial button sends through Activation. It gets the same prefix and format
    ''' checks as a typed key, but not the minimum-length check.
    ''' </summary>
    Private m_sTrialProductKey As String

    ''' <summary>
    ''' Results for the caller after the dialog closes. m_bActivation is reset on every Load and
    ''' becomes True only at the very end of a successful Activation.
    ''' </summary>
    Private m_dServerExpiredDate As Date
    Private m_bActivation As Boolean

    Public WriteOnly Property sRegistryKey() As String
        Set(ByVal value As String)
            m_sRegistryKey = value
        End Set
    End Property

    Public WriteOnly Property sRegistryValue() As String
        Set(ByVal value As String)
            m_sRegistryValue = value
        End Set
    End Property

    Public WriteOnly Property SysSettings() As evnobex.evnobexSettings
        Set(ByVal value As evnobex.evnobexSettings)
            p_SysSettings = value
        End Set
    End Property

    Public WriteOnly Property sServerEncryptKey() As String
        Set(ByVal value As String)
            m_sServerEncryptKey = value
        End Set
    End Property

    Public WriteOnly Property sServerEncryptSalt() As String
        Set(ByVal value As String)
            m_sServerEncryptSalt = value
        End Set
    End Property


    Public WriteOnly Property sSettingsEncryptKey() As String
        Set(ByVal value As String)
            m_sSettingsEncryptKey = value
        End Set
    End Property

    Public WriteOnly Property sSettingsEncryptSalt() As String
        Set(ByVal value As String)
            m_sSettingsEncryptSalt = value
        End Set
    End Property

    Public WriteOnly Property sUserCode() As String
        Set(ByVal value As String)
            m_sUserCode = value
        End Set
    End Property

    Public WriteOnly Property sApplicationCode() As String
        Set(ByVal value As String)
            m_sApplicationCode = value
        End Set
    End Property

    Public WriteOnly Property bProduct() As Boolean
        Set(ByVal value As Boolean)
            m_bProduct = value
        End Set
    End Property

    Public WriteOnly Property dSettingExpiredDate() As Date
        Set(ByVal value As Date)
            m_dSettingExpiredDate = value
        End Set
    End Property

    Public WriteOnly Property sAuthURL() As String
        Set(ByVal value As String)
            m_sAuthURL = value
        End Set
    End Property

    Public WriteOnly Property sTrialProductKey() As String
        Set(ByVal value As String)
            m_sTrialProductKey = value
        End Set
    End Property

    Public ReadOnly Property bActivation() As Boolean
        Get
            Return m_bActivation
        End Get
    End Property

    Public ReadOnly Property dServerExpiredDate() As Date
        Get
            Return m_dServerExpiredDate
        End Get
    End Property

    '
    '	frmActivationProductKeye_Load
    '	
    '	概要
    '		ロード
    '	
    '	動作
    '		状態の取得
    '		設定の取得
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub frmActivationProductKye_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Stays -1 if the registry read fails, which Load treats as "never trialled or activated".
        Dim nStatus As Integer = 0
        Dim sMsg As String = ""

        m_bActivation = False

        btnTrial.Enabled = True

        '状態の取得
        Try
            Dim Key As Microsoft.Win32.RegistryKey
            ' Opens the same 64-bit view that Activation writes to, so the status is found
            ' whatever the bitness of the host process.
            Key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)

            Dim SubKey As Microsoft.Win32.RegistryKey
            ' OpenSubKey returns Nothing when the subkey is missing. The next call then throws,
            ' and the Catch turns that into status -1.
            SubKey = Key.OpenSubKey(m_sRegistryKey)
            ' A missing value yields the default -1. A value that cannot convert to Integer throws
            ' and is also mapped to -1.
            nStatus = CType(SubKey.GetValue(m_sRegistryValue, -1), Integer)
            SubKey.Close()

            Key.Close()
        Catch ex As Exception
            nStatus = -1
        End Try

        Select Case m_bProduct
            Case True
                '「アクティベーション」
                '設定の取得
                Dim ActivationItem As New cActivation(m_sServerEncryptKey)

                ' Decrypts the stored settings only to show the saved key. This requires the
                ' "Products" entry to exist whenever bProduct is True.
                Dim sTmpData As String
                sTmpData = p_SysSettings.GetValue("Products")
                ActivationItem.DecryptSettingData(sTmpData, m_sSettingsEncryptKey, m_sSettingsEncryptSalt)

                Dim sText As String

                ' Formats the first 16 characters as four hyphen-separated groups, for example
                ' ABCD1234EFGH5678 becomes ABCD-1234-EFGH-5678. The stored key must have at least
                ' 16 characters; any beyond 16 are not shown.
                sText = ActivationItem.sSettingProductKey.Substring(0, 4)
                For i As Integer = 4 To 12 Step 4
                    sText = sText & "-" & ActivationItem.sSettingProductKey.Substring(i, 4)
                Next

                ' Any status other than 0 or 1 leaves every control enabled, so the user can start
                ' a trial or enter a key.
                Select Case nStatus
                    Case 0
                        sMsg = ""
                        sMsg = sMsg & "試用中"
                        sMsg = sMsg & vbCrLf & "有効期限 " & m_dSettingExpiredDate.ToString("yyyy/MM/dd")

                        txbMsg.Text = sMsg


                        ' The trial has already been used, so only the Trial button is disabled.
                        ' Entering a paid key stays possible.
                        btnTrial.Enabled = False

                    Case 1
                        txbProductKey.Text = sText

                        sMsg = ""
                        sMsg = sMsg & "アクティブ化済み"
                        sMsg = sMsg & vbCrLf & "有効期限 " & m_dSettingExpiredDate.ToString("yyyy/MM/dd")
                        txbMsg.Text = sMsg

                        btnTrial.Enabled = False

                        ' Already activated: key entry and OK are disabled, leaving only Cancel.
                        txbProductKey.Enabled = False
                        btnOK.Enabled = False

                End Select

            Case False

                ' Without a product, the Trial button is disabled whatever the status. Statuses 0
                ' and 1 also clear the message box.
                Select Case nStatus
                    Case 0, 1
                        sMsg = ""
                        txbMsg.Text = sMsg

                        btnTrial.Enabled = False

                    Case Else

                        btnTrial.Enabled = False

                End Select

        End Select

    End Sub
    '
    '	btnOK_Click
    '	
    '	概要
    '	
    '	動作
    '		入力のプロダクトキーでのアクティベーション実行
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim sInputProductKey As String
        ' Normalises the input to the bare form the prefix and format checks expect, for example
        ' "abcd-1234-efgh-5678" becomes "ABCD1234EFGH5678".
        sInputProductKey = txbProductKey.Text.ToUpper.Replace("-", "")

        ' Mode 1 is the value stored in the registry for a paid activation.
        Activation(1, sInputProductKey)

    End Sub
    '
    '	btnTrial_Click
    '	
    '	概要
    '	
    '	動作
    '		試用のプロダクトキーでのアクティベーション実行
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub btnTrial_Click(sender As Object, e As EventArgs) Handles btnTrial.Click
        ' Mode 0 marks a trial, both in the registry and in the final message.
        Activation(0, m_sTrialProductKey)

    End Sub

    '
    '	Activation
    '	
    '	概要
    '		アクティベーション実行
    '	
    '	動作
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub Activation(ByVal nMode As Integer, ByVal sInputProdcutKey As String)

        Dim oResult As evnobex.evnobexReturns
        Dim sMsg As String

        sMsg = ""

        Dim WhoAPI As cActivation
        WhoAPI = New cActivation(m_sServerEncryptKey)


        ' Only a typed key gets the length check. The trial key goes straight to the prefix test,
        ' whose Substring(0, 4) needs at least four characters. Those first four characters must
        ' equal the application code, so keys for another product are rejected before any server
        ' call.
        If nMode = 1 Then
            If sInputProdcutKey.Length < 4 Then
                MsgBox("プロダクトキーが間違っています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アクティブ化")
                Exit Sub
            End If
        End If

        ''行った結果の無料シェアウェアを行った後に、有料の製品をアクティブ化してもOK
        If sInputProdcutKey.Substring(0, 4) <> m_sApplicationCode Then
            MsgBox("プロダクトキーが間違っています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アクティブ化")
            Exit Sub
        End If

        '入力された文字列がプロダクトキーの形か確認
        If Not WhoAPI.IsProductKey(sInputProdcutKey) Then
            MsgBox("プロダクトキーが間違っています。", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "アクティブ化")
            Exit Sub
        End If

        ' The key and server address are set only after the prefix and IsProductKey checks have
        ' passed locally.
        WhoAPI.sProductKey = sInputProdcutKey
        WhoAPI.sAuthURL = m_sAuthURL

        ' The "ref" request must succeed and return an expiry no earlier than today. Either
        ' failure disables OK and leaves the registry and settings untouched.
        oResult = WhoAPI.RequestToServer("ref", m_sUserCode)
        If oResult.Code <> 0 Then
            sMsg = ""
            sMsg = sMsg & vbCrLf & "アクティブ化に失敗しました。"
            sMsg = sMsg & vbCrLf & ""
            sMsg = sMsg & vbCrLf & "原因："
            sMsg &= vbCrLf & oResult.ErrorMessage
            txbMsg.Text = sMsg
            btnOK.Enabled = False
            Exit Sub
        ElseIf WhoAPI.dServerExpiredDate < Today Then
            sMsg = ""
            sMsg = sMsg & vbCrLf & "アクティブ化に失敗しました。"
            sMsg = sMsg & vbCrLf & ""
            sMsg = sMsg & vbCrLf & "原因："
            sMsg = sMsg & vbCrLf & "期限切れです。"
            txbMsg.Text = sMsg
            btnOK.Enabled = False
            Exit Sub
        End If

        '暗号化設定ファイル作成
        oResult = WhoAPI.MakeSettingData(m_sSettingsEncryptKey, m_sSettingsEncryptSalt)

        Dim sTmpData As String
        sTmpData = CStr(oResult.Value)
        ''データ書込み
        p_SysSettings.SetValue("Products", sTmpData)
        '保存
        p_SysSettings.Save()
        ' The settings are saved before the "exec" request and before the registry update. If
        ' saving fails, nothing else is written and bActivation stays False. If a later step
        ' fails, the new settings remain saved.
        If p_SysSettings.Result.Code <> 0 Then
            MsgBox(p_SysSettings.Result.ErrorMessage, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "設定ファイル保存")
            Exit Sub
        End If


        '返り値のタイプに応じることで今後増えそう機能が追加してもOK
        Select Case WhoAPI.sServerKeyKind
            ' "Common" keys need no further call. "Individual" keys wait one second and then send
            ' "exec". Any other kind aborts after the settings were saved but before the registry
            ' is updated.
            Case "Common"
            Case "Individual"
                Threading.Thread.Sleep(1000)
                oResult = WhoAPI.RequestToServer("exec", m_sUserCode)
            Case Else
                MsgBox("システムエラー1", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "アクティブ化")
                Exit Sub
        End Select

        ' Captured before the registry write, so the caller can read the date even if that write
        ' fails.
        m_dServerExpiredDate = WhoAPI.dServerExpiredDate
        '状態の更新
        Try
            Dim Key As Microsoft.Win32.RegistryKey
            Key = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)

            Dim SubKey As Microsoft.Win32.RegistryKey
            ' CreateSubKey opens the key if it exists or creates it. The stored mode, 0 or 1, is
            ' what the next Load reads as the status.
            SubKey = Key.CreateSubKey(m_sRegistryKey, _
                                      Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)

            SubKey.SetValue(m_sRegistryValue, nMode)
            SubKey.Close()

            Key.Close()
        Catch ex As Exception
            MsgBox("レジストリのオープンでエラーが発生しました。" & vbCrLf & ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "致命的なエラー")
            Exit Sub
        End Try

        ' sMsg is still empty here, because every failure path has already exited. Only a paid
        ' activation also reports the server's activation count.
        Select Case nMode
            Case 0
                sMsg += "試用を開始します。"
                sMsg = sMsg & vbCrLf & "有効期限 " & WhoAPI.dServerExpiredDate.ToString("yyyy/MM/dd")

            Case 1
                sMsg += "アクティブ化しました。"
                sMsg = sMsg & vbCrLf & "有効期限 " & WhoAPI.dServerExpiredDate.ToString("yyyy/MM/dd")
                sMsg = sMsg & vbCrLf & "アクティベーション回数 " & WhoAPI.nServerActivationTimes & "回"


        End Select

        txbMsg.Text = sMsg

        ' Cancel becomes the only way to close. Its handler always returns DialogResult.Cancel, so
        ' the caller must read bActivation to learn the outcome.
        btnOK.Visible = False
        btnTrial.Visible = False
        btnCancel.Text = "OK"

        ' Set as the last step, so every early Exit Sub above leaves the activation flag False.
        m_bActivation = True
    End Sub
    '
    '	btnCancel_Click
    '	
    '	概要
    '		キャンセル
    '	
    '	動作
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Returns Cancel even after a successful activation, because the relabelled "OK" button is
        ' this same button.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '	llblStore_LinkClicked
    '	
    '	概要
    '	購入
    '	
    '	動作
    '	
    '	機能
    '	
    '	備考
    '	
    '
    Private Sub llblStore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llblStore.LinkClicked
        ' Opens the purchase page through the shared launcher, passing an empty second argument.
        evnobex.CommonFunction.LaunchProgram("http://www.store.example/redirect/redirectbuy.aspx", "")
    End Sub

End Class
