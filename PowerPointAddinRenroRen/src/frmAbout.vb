''' <summary>
''' 情報. Shows the add-in's version and the licence expiry date the ribbon hands in.
''' </summary>
Public Class frmAbout
    Private m_dExpiredDate As Date

    ''' <summary>
    ''' 有効期限. Set before the form is shown, because Load writes it into the label.
    ''' </summary>
    Public WriteOnly Property dExpiredDate As Date
        Set(ByVal value As Date)
            m_dExpiredDate = value
        End Set
    End Property

    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblVersion.Text = "バージョン " & Me.GetType().Assembly.GetName().Version.ToString()
        lblExpiredDate.Text = "有効期限 " & m_dExpiredDate.ToString("yyyy/MM/dd")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
