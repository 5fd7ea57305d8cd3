''' <summary>
''' The licence jobs (アクティブ化, 試用, 情報) driven through their ribbon buttons and dialogs as a user
''' does. No valid key is made or typed: every key here is refused before any server is asked.
''' </summary>
Public Class LicenceTests

    Private m_exDialog As Exception

    ''' <summary>
    ''' Once the modal form named sFormName is open, runs act on it as the user; act ends by pressing
    ''' the button that closes it. A failure in act, or a form act left open, is kept (the form is
    ''' then closed) and thrown after the dialog has returned.
    ''' </summary>
    Private Sub OnDialog(sFormName As String, act As Action(Of Form))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick,
            Sub()
                Dim frm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Name = sFormName AndAlso f.Visible)
                If frm Is Nothing Then Return
                tmr.Stop()
                Try
                    act(frm)
                    If frm.DialogResult = DialogResult.None Then Throw New Exception(sFormName & " stayed open")
                Catch ex As Exception
                    m_exDialog = ex
                    frm.Close()
                End Try
            End Sub
        tmr.Start()
    End Sub

    Private Shared Function Ctl(frm As Form, sName As String) As Control
        Return frm.Controls.Find(sName, True)(0)
    End Function

    ''' <summary>Types sText into the form's key box and presses its button sButton.</summary>
    Private Shared Sub Enter(frm As Form, sText As String, sButton As String)
        Ctl(frm, "txbProductKey").Text = sText
        DirectCast(Ctl(frm, sButton), Button).PerformClick()
    End Sub

    ''' <summary>Clicks the ribbon button whose dialog OnDialog drives, and throws what went wrong in it.</summary>
    Private Sub ClickDialog(host As AddinHost, sButton As String)
        host.Click(sButton)
        If m_exDialog IsNot Nothing Then Throw m_exDialog
    End Sub

    <Fact>
    Public Sub Activation_EmptyAndWrongProductKeysAreRefusedByTheForm()
        Dim host As New AddinHost()
        OnDialog("frmActivationProductKey",
            Sub(frm)
                Enter(frm, "", "btnOK")
                Enter(frm, "abcd-efgh-ijkl-mnop", "btnOK")
                Assert.True(Ctl(frm, "btnOK").Enabled)
                DirectCast(Ctl(frm, "btnCancel"), Button).PerformClick()
            End Sub)
        ClickDialog(host, "btnActivation")
        Assert.Equal({"アクティブ化: プロダクトキーが間違っています。", "アクティブ化: プロダクトキーが間違っています。"}, host.Messages)
        host.AssertDeactivated()
    End Sub

    <Fact>
    Public Sub Trial_EmptyAndWrongTrialKeysGetTheirMessages()
        Dim host As New AddinHost()
        OnDialog("frmActivationTrialKey",
            Sub(frm)
                Enter(frm, "  ", "btnOK")
                Enter(frm, "AAAAAAAAAAAAAAAAAAAAAA==", "btnOK")
                DirectCast(Ctl(frm, "btnCancel"), Button).PerformClick()
            End Sub)
        ClickDialog(host, "btnTrial")
        Assert.Equal({"トライアル開始: トライアルキーを入力してください。", "トライアル開始: トライアルキーが違います。"}, host.Messages)
        host.AssertDeactivated()
    End Sub

    <Fact>
    Public Sub About_ShowsVersionAndTheUnactivatedExpiryDate()
        Dim host As New AddinHost()
        Dim sVersion As String = "", sExpired As String = ""
        OnDialog("frmAbout",
            Sub(frm)
                sVersion = Ctl(frm, "lblVersion").Text
                sExpired = Ctl(frm, "lblExpiredDate").Text
                DirectCast(Ctl(frm, "btnOK"), Button).PerformClick()
            End Sub)
        ClickDialog(host, "btnAbout")
        Assert.Equal("バージョン " & GetType(PowerPointAddinRenroRen.frmAbout).Assembly.GetName().Version.ToString(), sVersion)
        Assert.Equal("有効期限 2000/01/01", sExpired)
    End Sub

End Class
