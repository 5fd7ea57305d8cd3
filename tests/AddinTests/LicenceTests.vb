''' <summary>
''' The licence jobs (アクティブ化, 試用, 情報) driven through their ribbon buttons and dialogs as a user
''' does. No valid key is made or typed: every key here is refused before any server is asked.
''' </summary>
Public Class LicenceTests

    ''' <summary>Types sText into the form's key box and presses its button sButton.</summary>
    Private Shared Sub Enter(frm As Form, sText As String, sButton As String)
        Ctl(frm, "txbProductKey").Text = sText
        DirectCast(Ctl(frm, sButton), Button).PerformClick()
    End Sub

    ''' <summary>Presses sButton and checks that it closed the dialog with a result.</summary>
    Private Shared Sub Close(frm As Form, sButton As String)
        DirectCast(Ctl(frm, sButton), Button).PerformClick()
        Assert.NotEqual(DialogResult.None, frm.DialogResult)
    End Sub

    <Fact>
    Public Sub Activation_EmptyAndWrongProductKeysAreRefusedByTheForm()
        Dim host As New AddinHost()
        host.ClickAndCheckForm("btnActivation", "frmActivationProductKey",
            Sub(frm)
                Enter(frm, "", "btnOK")
                Enter(frm, "abcd-efgh-ijkl-mnop", "btnOK")
                Assert.True(Ctl(frm, "btnOK").Enabled)
                Close(frm, "btnCancel")
            End Sub)
        Assert.Equal({"アクティブ化: プロダクトキーが間違っています。", "アクティブ化: プロダクトキーが間違っています。"}, host.Messages)
        host.AssertDeactivated()
    End Sub

    <Fact>
    Public Sub Trial_EmptyAndWrongTrialKeysGetTheirMessages()
        Dim host As New AddinHost()
        host.ClickAndCheckForm("btnTrial", "frmActivationTrialKey",
            Sub(frm)
                Enter(frm, "  ", "btnOK")
                Enter(frm, "AAAAAAAAAAAAAAAAAAAAAA==", "btnOK")
                Close(frm, "btnCancel")
            End Sub)
        Assert.Equal({"トライアル開始: トライアルキーを入力してください。", "トライアル開始: トライアルキーが違います。"}, host.Messages)
        host.AssertDeactivated()
    End Sub

    <Fact>
    Public Sub About_ShowsVersionAndTheUnactivatedExpiryDate()
        Dim host As New AddinHost()
        host.ClickAndCheckForm("btnAbout", "frmAbout",
            Sub(frm)
                Assert.Equal("バージョン " & GetType(PowerPointAddinRenroRen.frmAbout).Assembly.GetName().Version.ToString(), Ctl(frm, "lblVersion").Text)
                Assert.Equal("有効期限 2000/01/01", Ctl(frm, "lblExpiredDate").Text)
                Close(frm, "btnOK")
            End Sub)
    End Sub

End Class
