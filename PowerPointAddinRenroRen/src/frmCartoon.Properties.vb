' Lets callers hand the form a string, stored in m_sTempFile; it cannot be read back.
Partial Public Class frmCartoon
    Inherits System.Windows.Forms.Form

    Public WriteOnly Property sTempFile() As String
        Set(ByVal value As String)
            m_sTempFile = value
        End Set
    End Property

End Class
