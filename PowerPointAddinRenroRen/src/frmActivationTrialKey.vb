' Checks a trial key typed by the user against one computed locally from the current date and half
' of the day. The caller must set the encryption key and salt through the write-only properties
' before OK is pressed, because btnOK_Click passes both to CreateTrialCode. CreateTrialCode builds
' a date string with a morning or afternoon suffix, rotates it by a day-derived count, and
' encrypts it with evnobexCryptor3DES. The Base64 result is what the user's input must equal. On a
' match the form sets bActivation and closes with OK, so the expected key changes with each date
' and again at noon.
Imports System.Security.Cryptography
Imports evnobex

Public Class frmActivationTrialKey

#Region "メンバ変数"
    ''' <summary>暗号化キー</summary>
    Private m_sSettingsEncryptKey As String
    ''' <summary>
    ''' Set this and sSettingsEncryptSalt before OK is pressed, because CreateTrialCode passes both
    ''' to evnobexCryptor3DES.
    ''' </summary>
    Public WriteOnly Property sSettingsEncryptKey() As String
        Set(value As String)
            m_sSettingsEncryptKey = value
        End Set
    End Property
    ''' <summary>暗号化ソルト</summary>
    Private m_sSettingsEncryptSalt As String
    Public WriteOnly Property sSettingsEncryptSalt() As String
        Set(value As String)
            m_sSettingsEncryptSalt = value
        End Set
    End Property
    ''' <summary>アクティベーション結果</summary>
    Private m_bActivation As Boolean
    ''' <summary>
    ''' The caller reads this after the dialog closes; it is True only after a key matched.
    ''' </summary>
    Public ReadOnly Property bActivation() As Boolean
        Get
            Return m_bActivation
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Resets the result on every load, so a success from an earlier showing cannot carry over.
    ''' </summary>
    Private Sub frmActivationTrialKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'このフォームで設定した内容を保存するためのプロパティ
        m_bActivation = False
    End Sub
    ''' <summary>アクティベーション認証処理</summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        '入力チェック
        If txbProductKey.Text.Trim.Length = 0 Then
            Dim sMsg As String = "トライアルキーを入力してください。"
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "トライアル開始")
            Return
        End If

        '管理番号配列を取得する
        Dim brReturns As evnobexReturns = CreateTrialCode(m_sSettingsEncryptKey, m_sSettingsEncryptSalt, Today)

        ' Value holds the Base64 ciphertext used for the comparison, and Values(0) holds the
        ' rotated plain string before encryption.
        Dim sCompCode As String = CStr(brReturns.Value)
        Dim sSourceCode As String = CStr(brReturns.Values(0))

        '入力されたアクティベーションコードと生成したアクティベーションコードを比較
        If txbProductKey.Text.Trim <> sCompCode Then
            Dim sMsg As String = "トライアルキーが違います。"
            MsgBox(sMsg, MsgBoxStyle.Exclamation, "トライアル開始")
            Return
        End If

        ' The flag is set before closing, so the caller sees True together with DialogResult.OK.
        m_bActivation = True
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub
    ''' <summary>トライアル認証コード作成処理</summary>
    Private Function CreateTrialCode(ByVal sEncryptKey As String, ByVal sSalt As String, ByVal dDirectDay As DateTime) As evnobexReturns

        Dim brReturns As New evnobexReturns

        '指定された日付で初めて起動する時点で10日以上経過していた場合は使用できないように一桁目の数字を計算する
        Dim dFirstDay As DateTime = CDate(dDirectDay.ToString("yyyy") & "/01/01")
        '本日から年初の日付を減算した日数の一桁目の数字を取得する
        Dim iAddition As Integer = CInt(DateDiff(DateInterval.Day, dFirstDay, dDirectDay, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) Mod 10)

        'アクティベーションコードの生成パターンはC言語ソースコードの管理番号取得処理を時系列順に逆転させたもの
        'まずは管理番号の文字列を作成
        Dim sCode As String
        'トライアルの認証コードは日付の文字列を元に作成
        sCode = dDirectDay.ToString("yyyyMMdd")
        '時刻判定して
        If Now.Hour < 12 Then
            ' The hour comes from Now rather than dDirectDay, so a key typed before noon stops
            ' matching after noon.
            sCode &= "00"
        Else
            sCode &= "12"
        End If
        '逆転シフト処理を行う
        Dim iCnt As Integer
        ' iAddition is the days since January 1 of that year, mod 10, so it is in the range 0 to
        ' 9. For example, 14 days gives 4 rotations, and 0 leaves the string unchanged.
        For iCnt = 1 To iAddition
            ' Each pass moves the last character to the front, so the 10-character "ABCDEFGHIJ"
            ' rotated twice becomes "IJABCDEFGH".
            sCode = sCode.Substring(sCode.Length - 1, 1) & sCode.Substring(0, sCode.Length - 1)
        Next

        '次に暗号化を行う
        Dim bcCry3 As New evnobexCryptor3DES(sEncryptKey, 192, 64, sSalt)
        bcCry3.Encrypt3DES(sCode)
        ' A nonzero result code yields an empty Value and Code 100, and Values gets no entry.
        If bcCry3.Result.Code <> 0 Then
            brReturns.Value = ""
            brReturns.Code = 100
        Else
            brReturns.Value = bcCry3.EncryptedSourceBase64
            '元の管理トークンも残す
            brReturns.Values.Add(sCode)
        End If

        Return brReturns
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' Cancel leaves bActivation False because the load handler reset it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub llblBlog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llblBlog.LinkClicked

        evnobex.CommonFunction.LaunchProgram("http://www.trialkey.example/redirect/redirecttrialkey.aspx", "")

    End Sub
End Class
