Imports System.Windows.Forms
Imports evnobex

Public Class ATSPfrmActivationProductKey


    '/*************************************************************************************************************/
    '/* メンバー変数宣言
    '/*************************************************************************************************************/
    ''/// <summary>レジストリ・キー</summary>
    Private m_sRegistryKey As String
    ''/// <summary>レジストリ・バリュー</summary>
    Private m_sRegistryValue As String
    ''/// <summary>認証URL（絶対パス）</summary>
    Private m_sAuthURL As String
    ''/// <summary>Server-暗号鍵</summary>
    Private m_sServerEncryptKey As String
    ''/// <summary>Server-暗号鍵ソルト</summary>
    Private m_sServerEncryptSalt As String
    ''/// <summary>設定-暗号鍵</summary>
    Private m_sSettingsEncryptKey As String
    ''/// <summary>設定-暗号鍵ソルト</summary>
    Private m_sSettingsEncryptSalt As String
    ''/// <summary>ユーザー設定-設定情報</summary>
    Private p_SysSettings As evnobexSettings
    ''/// <summary>ユーザーコード</summary>
    Private m_sUserCode As String
    ''/// <summary>アプリケーションコード</summary>
    Private m_sApplicationCode As String
    ''/// <summary>[In]製品版フラグ</summary>
    Private m_bProduct As Boolean
    ''/// <summary>[In]制限期間[日]</summary>
    Private m_dSettingExpiredDate As DateTime
    ''/// <summary>[In]試用プロダクトキー</summary>
    Private m_sTrialProductKey As String


    ''/// <summary>[Out]サーバー制限期間[日]</summary>
    Private m_dServerExpiredDate As DateTime
    ''/// <summary>[Out]アクティブ化判定</summary>
    Private m_bActivation As Boolean


    ''' <summary>レジストリ・キー</summary>
    Public WriteOnly Property sRegistryKey() As String
        Set(ByVal value As String)
            ' Callers set these write-only inputs before showing the form, because the Load
            ' handler and Activation read the fields directly and have no other source for keys,
            ' URL, codes or settings.
            m_sRegistryKey = value
        End Set
    End Property


    ''' <summary>レジストリ・バリュー</summary>
    Public WriteOnly Property sRegistryValue() As String
        Set(ByVal value As String)
            m_sRegistryValue = value
        End Set
    End Property

    ''/// <summary>ユーザー設定-設定情報</summary>
    Public WriteOnly Property SysSettings() As evnobexSettings
        Set(ByVal value As evnobexSettings)
            p_SysSettings = value
        End Set
    End Property


    ''/// <summary>Server-暗号鍵</summary>
    Public WriteOnly Property sServerEncryptKey() As String
        Set(ByVal value As String)
            m_sServerEncryptKey = value
        End Set
    End Property


    ''/// <summary>Server-暗号鍵ソルト</summary>
    Public WriteOnly Property sServerEncryptSalt() As String
        Set(ByVal value As String)
            m_sServerEncryptSalt = value
        End Set
    End Property


    ''/// <summary>設定-暗号鍵</summary>
    Public WriteOnly Property sSettingsEncryptKey() As String
        Set(ByVal value As String)
            m_sSettingsEncryptKey = value
        End Set
    End Property


    ''/// <summary>設定-暗号鍵ソルト</summary>
    Public WriteOnly Property sSettingsEncryptSalt() As String
        Set(ByVal value As String)
            m_sSettingsEncryptSalt = value
        End Set
    End Property


    ''/// <summary>ユーザーコード</summary>
    Public WriteOnly Property sUserCode() As String
        Set(ByVal value As String)
            m_sUserCode = value
        End Set
    End Property

    ''/// <summary>アプリケーションコード</summary>
    Public WriteOnly Property sApplicationCode() As String
        Set(ByVal value As String)
            m_sApplicationCode = value
        End Set
    End Property

    ''/// <summary>[In]製品版フラグ</summary>
    Public WriteOnly Property bProduct() As Boolean
        Set(ByVal value As Boolean)
            m_bProduct = value
        End Set
    End Property


    ''/// <summary>[In]制限期間[日]</summary>
    Public WriteOnly Property dSettingExpiredDate() As DateTime
        Set(ByVal value As DateTime)
            m_dSettingExpiredDate = value
        End Set
    End Property


    ''/// <summary>認証URL（絶対パス）</summary>
    Public WriteOnly Property sAuthURL() As String
        Set(ByVal value As String)
            m_sAuthURL = value
        End Set
    End Property


    ''/// <summary>[In]試用プロダクトキー</summary>
    Public WriteOnly Property sTrialProductKey() As String
        Set(ByVal value As String)
            m_sTrialProductKey = value
        End Set
    End Property


    ''/// <summary>[Out]アクティブ化判定</summary>
    Public ReadOnly Property bActivation() As Boolean
        Get
            ' True only once Activation has passed every check, server request, settings save and
            ' registry write; any early exit leaves it False.
            Return m_bActivation
        End Get
    End Property


    ''/// <summary>[Out]サーバー制限期間[日]</summary>
    Public ReadOnly Property dServerExpiredDate() As DateTime
        Get
            ' Assigned only after the Common/Individual branch succeeds, so it keeps its default
            ' value when activation stops earlier.
            Return m_dServerExpiredDate
        End Get
    End Property


    ''/// <summary>
    ''/// アクティブ化ウィンドウ表示
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''/// <remarks></remarks>
    Private Sub frmActivationProductKye_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim sMsg As String

        Dim nRegistryValue As Integer


        ''----------------------------------
        ''　初期化
        ''----------------------------------
        m_bActivation = False

        sMsg = ""


        ''----------------------------------
        ''　レジストリ・バリュー取得
        ''----------------------------------

        nRegistryValue = -1
        ' Any failure here, such as a missing subkey (OpenSubKey returns Nothing) or a value that
        ' CInt cannot convert, is swallowed and leaves nRegistryValue at -1, which both branches
        ' below treat as neither trialled nor activated.
        Try
            ' The 64-bit registry view is opened explicitly, so the same location is read whatever
            ' the bitness of the host process; Activation writes through the same view.
            Dim oRegLocalUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)
            Dim oRegkey As Microsoft.Win32.RegistryKey = oRegLocalUser.OpenSubKey(m_sRegistryKey)
            ' The -1 default covers a key that exists without the named value. Activation stores
            ' its nMode here, so 0 means trial started and 1 means activated.
            nRegistryValue = CInt(oRegkey.GetValue(m_sRegistryValue, -1))
            oRegkey.Close()
            oRegLocalUser.Close()
        Catch ex As Exception
        End Try

        ' Product builds show the current state, and they can re-enable nothing. Trial builds only
        ' decide whether the trial button may be used.
        If m_bProduct Then
            ''------------------------------------------------------
            ''　製品版で使用
            ''------------------------------------------------------
            '　設定：設定情報を取得
            '----------------------------------
            Dim oCActivation As New cActivation(m_sServerEncryptKey)
            ' The encrypted "Products" setting written by Activation is decrypted with the
            ' settings key and salt, which fills oCActivation.sSettingProductKey for the display
            ' below.
            Dim sProducts As String = p_SysSettings.GetValue("Products")
            oCActivation.DecryptSettingData(sProducts, m_sSettingsEncryptKey, m_sSettingsEncryptSalt)

            ''----------------------------------
            '　表示用プロダクトキーの生成
            '----------------------------------
            '　Application Code=Inih
            '

            Dim sPk As String = oCActivation.sSettingProductKey.Substring(0, 4)
            ' The stored key is split into four-character groups: with "ABCDEFGHIJKLMNOP", ii
            ' takes 4, 8 and 12, giving "ABCD-EFGH-IJKL-MNOP". This requires at least 16
            ' characters.
            For ii As Integer = 4 To 12 Step 4
                sPk += "-" + oCActivation.sSettingProductKey.Substring(ii, 4)
            Next

            ' Values other than 0 or 1 leave every control in its designer state.
            Select Case nRegistryValue
                Case 0 ''試用中 
                    ''----------------------------------
                    '　　メッセージ表示
                    ''----------------------------------
                    sMsg = ""
                    sMsg += "試用中"
                    ' The configured expiry date passed in by the caller is shown here, not the
                    ' date the server returns during Activation.
                    sMsg += vbCrLf + "有効期限 " + m_dSettingExpiredDate.ToString("yyyy/MM/dd")
                    txbMsg.Text = sMsg

                    ''ボタン非活性化　試用ボタン
                    btnTrial.Enabled = False


                ' Already activated: the key is shown read-only and OK is disabled, so this dialog
                ' cannot start another activation.
                Case 1 ''アクティブ化済み
                    ''プロダクトキーの表示
                    txbProductKey.Text = sPk

                    ''アクティブ化
                    ''----------------------------------
                    '　　メッセージ表示
                    ''----------------------------------
                    sMsg = ""
                    sMsg += "アクティブ化済み"
                    sMsg += vbCrLf + "有効期限 " + m_dSettingExpiredDate.ToString("yyyy/MM/dd")
                    txbMsg.Text = sMsg

                    ''ボタン非活性化　試用ボタン
                    btnTrial.Enabled = False

                    ''ボタン非活性化　プロダクトボックス
                    txbProductKey.Enabled = False

                    ''ボタン非活性化　OKボタン
                    btnOK.Enabled = False

            End Select

        Else
            ''------------------------------------------------------
            ''　試用版で使用
            ''------------------------------------------------------
            Select Case nRegistryValue
                ' In a trial build, any earlier record, trial or activated, counts as the trial
                ' being used up.
                Case 0, 1 ''試用中・アクティブ化済み
                    ''----------------------------------
                    '　　メッセージ表示
                    ''----------------------------------
                    sMsg = ""
                    sMsg += "試用期間は終了しました。"
                    txbMsg.Text = sMsg

                    ''ボタン非活性化　試用ボタン
                    btnTrial.Enabled = False

                ' Reached when nRegistryValue is -1 (nothing recorded) or has any unexpected
                ' value.
                Case Else
                    ''試用可
                    btnTrial.Enabled = True

            End Select

        End If



    End Sub


    ''/// <summary>
    ''/// アクティブ化
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''/// <remarks></remarks>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim sRealProductKey As String
        ' The key is normalised to the stored form, so the hyphenated display format or lower-case
        ' input both work: "abcd-efgh-ijkl-mnop" becomes "ABCDEFGHIJKLMNOP".
        sRealProductKey = txbProductKey.Text.ToUpper().Replace("-", "")
        Call Activation(1, sRealProductKey)
    End Sub


    Private Sub btnTrial_Click(sender As Object, e As EventArgs) Handles btnTrial.Click
        ' The trial uses the product key supplied by the caller rather than user input, with mode
        ' 0, which is later written to the registry.
        Call Activation(0, m_sTrialProductKey)
    End Sub

    ''/// <summary>
    ''/// アクティブ化
    ''/// </summary>
    ''/// <param name="nMode">[In]アクティブ化0=体験版,1=アクティブ化</param>
    ''/// <param name="sInputProdcutKey">[In]プロダクトキー</param>
    ''/// <remarks></remarks>
    Private Sub Activation(nMode As Integer, sInputProdcutKey As String)

        Dim sMsg As String
        Dim sCheckServerKeyKind As String

        Dim oRet As evnobexReturns


        '----------------------------------
        '　初期化
        '----------------------------------
        sMsg = ""

        ' A new instance is made for each attempt, so no server reply or key state carries over
        ' between button clicks.
        Dim oCActivation As New cActivation(m_sServerEncryptKey)

        '----------------------------------
        '　アクティブ化可能かチェック
        '----------------------------------
        ''Application Codeはある前提
        If nMode = 1 Then
            ' Only typed keys (mode 1) get this length guard before the four-character prefix is
            ' taken; the configured trial key is used as given.
            If sInputProdcutKey.Length < 4 Then
                MsgBox("プロダクトキーが間違っています。", vbExclamation, "アクティブ化")
                Exit Sub
            End If
        End If

        ' The first four characters must equal the application code. For example, with code
        ' "ABCD", "ABCDEFGH…" passes and "WXYZ…" is rejected.
        If sInputProdcutKey.Substring(0, 4) <> m_sApplicationCode Then
            MsgBox("プロダクトキーが間違っています。", vbExclamation, "アクティブ化")
            Exit Sub
        End If


        ''Individual/Common 判定
        If oCActivation.IsProductKey(sInputProdcutKey) = False Then
            ' IsProductKey is the library's own format test. A rejection here shows the same
            ' message as the prefix check, so the user cannot tell which test failed.
            MsgBox("プロダクトキーが間違っています。", vbExclamation, "アクティブ化")
            Exit Sub
        End If

        ''----------------------------------
        '　ライブラリー　パラメータ値設定
        '----------------------------------
        oCActivation.sProductKey = sInputProdcutKey
        ' Both properties must be set before RequestToServer, which uses them for the "ref" call
        ' below.
        oCActivation.sAuthURL = m_sAuthURL

        '----------------------------------
        '　常に接続
        '----------------------------------
        oRet = oCActivation.RequestToServer("ref", m_sUserCode)
        ' The "ref" request runs for every key kind. A non-zero Code stops the attempt before
        ' anything is saved, and OK stays disabled for the rest of this dialog's life.
        If oRet.Code <> 0 Then

            sMsg = ""
            sMsg += vbCrLf + "アクティブ化に失敗しました。"
            sMsg += vbCrLf + vbCrLf + "原因："
            sMsg &= vbCrLf & oRet.ErrorMessage
            txbMsg.Text = sMsg

            ''ボタン非活性化　OKボタン
            btnOK.Enabled = False
            Exit Sub
        End If
        '----------------------------------
        '期限切れチェック
        '----------------------------------
        If oCActivation.dServerExpiredDate < Today Then
            ' The server expiry date filled in by the "ref" reply is compared with Today, which is
            ' the date only, so a key that expires today still passes.
            sMsg = ""
            sMsg += vbCrLf + "アクティブ化に失敗しました。"
            sMsg += vbCrLf + vbCrLf + "原因："
            sMsg += vbCrLf + "期限切れです。"
            txbMsg.Text = sMsg

            ''ボタン非活性化　OKボタン
            btnOK.Enabled = False
            Exit Sub
        End If

        '----------------------------------
        '　設定：書込データ作成
        '----------------------------------
        oRet = oCActivation.MakeSettingData(m_sSettingsEncryptKey, m_sSettingsEncryptSalt)
        ' The value is encrypted with the settings key and salt, and stored under "Products", the
        ' same entry the Load handler decrypts to display the key.
        Dim sProducts As String = CStr(oRet.Value)

        ''----------------------------------
        '　ユーザー設定-設定情報の保存
        ''----------------------------------
        p_SysSettings.SetValue("Products", sProducts)
        ' The file is saved before the server key kind is examined. A save failure exits before
        ' the registry write, so the next load still sees no activation.
        p_SysSettings.Save()
        If p_SysSettings.Result.Code <> 0 Then
            MsgBox(p_SysSettings.Result.ErrorMessage, MsgBoxStyle.Critical, "設定ファイル保存")
            Exit Sub
        End If


        '----------------------------------
        '　アクティブ化の分岐
        '----------------------------------
        sCheckServerKeyKind = oCActivation.sServerKeyKind

        ' The key kind comes from the server reply. "Common" needs no further call, "Individual"
        ' needs a second "exec" request, and any other value aborts with the settings already
        ' saved but the registry untouched.
        Select Case sCheckServerKeyKind
            Case "Common"
                ''-------------------------------------
                '　共用Inih
                ''-------------------------------------


            Case "Individual"
                ''-------------------------------------
                '　個人Inih
                ''-------------------------------------

                System.Threading.Thread.Sleep(1000)

                '----------------------------------
                '　常に接続
                '----------------------------------
                oRet = oCActivation.RequestToServer("exec", m_sUserCode)
                ' The "exec" request follows a one-second pause. If it fails, the new Products
                ' setting remains saved but no registry value is written, so the dialog still
                ' reports the earlier state next time.
                If oRet.Code <> 0 Then

                    sMsg = ""
                    sMsg += vbCrLf + "アクティブ化に失敗しました。"
                    sMsg += vbCrLf + vbCrLf + "原因："
                    sMsg &= vbCrLf & oRet.ErrorMessage
                    txbMsg.Text = sMsg

                    ''ボタン非活性化　OKボタン
                    btnOK.Enabled = False
                    Exit Sub
                End If


            Case Else
                ''-------------------------------------
                '　エラー
                ''-------------------------------------
                MsgBox("システムエラー1", MsgBoxStyle.Critical, "アクティブ化")
                Exit Sub

        End Select

        ''サーバー有効期限[日]を保持
        m_dServerExpiredDate = oCActivation.dServerExpiredDate

        ''----------------------------------
        '　アクティブ化データをレジストリーに保存
        ''----------------------------------
        Try
            ' CreateSubKey opens the key or creates it if absent. Writing nMode gives the Load
            ' handler its 0 (trial) or 1 (activated) on the next show.
            Dim oRegLocalUser As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.CurrentUser, Microsoft.Win32.RegistryView.Registry64)
            Dim oRegkey As Microsoft.Win32.RegistryKey = oRegLocalUser.CreateSubKey(m_sRegistryKey, Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
            oRegkey.SetValue(m_sRegistryValue, nMode)
            oRegkey.Close()
            oRegLocalUser.Close()
        Catch ex As Exception
            MsgBox("レジストリのオープンでエラーが発生しました。" + vbCrLf + ex.Message, MsgBoxStyle.Critical, "致命的なエラー")
            Exit Sub
        End Try


        ''----------------------------------
        '　アクティブ化メッセージ
        ''----------------------------------
        Select Case nMode
            ' Trial start shows the server's expiry date, which can differ from the configured
            ' date displayed by the Load handler.
            Case 0
                ''体験版
                sMsg += "試用を開始します。"
                sMsg += vbCrLf + "有効期限 " + oCActivation.dServerExpiredDate.ToString("yyyy/MM/dd")

            ' Only a real activation reports the server's activation count alongside the expiry
            ' date.
            Case 1
                ''アクティブ化
                sMsg += "アクティブ化しました。"
                sMsg += vbCrLf + "有効期限 " + oCActivation.dServerExpiredDate.ToString("yyyy/MM/dd")
                sMsg &= vbCrLf & "アクティベーション回数 " & oCActivation.nServerActivationTimes & "回"

        End Select

        ' sMsg is still empty here, because every branch that assigned it earlier exited, so the
        ' box holds only the success text.
        txbMsg.Text = sMsg

        ''ボタン非表示　OKボタン
        btnOK.Visible = False

        ''ボタン非表示　試用ボタン
        btnTrial.Visible = False

        ''キャンセルボタンをOKに変更
        btnCancel.Text = "OK"

        ' This is set last so that every early Exit Sub above leaves the result False.
        m_bActivation = True

    End Sub


    ''/// <summary>
    ''/// キャンセル
    ''/// </summary>
    ''/// <param name="sender"></param>
    ''/// <param name="e"></param>
    ''/// <remarks></remarks>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel is returned even after a successful activation, when the button reads "OK", so
        ' callers must read bActivation rather than DialogResult.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
