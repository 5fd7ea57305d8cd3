Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' 暗号化インターフェース.
''' </summary>
Public Interface ICryptor
    ''' <summary>
    ''' Callers read Result after each Encrypt or Decrypt: the implementation here replaces Result
    ''' on every call and leaves the output property as "" when the call fails.
    ''' </summary>
    ReadOnly Property Result As evnobexReturns
    ReadOnly Property EncryptedSourceBase64 As String
    ReadOnly Property SourceTextPlane As String
    Sub Encrypt(sPlainText As String)
    Sub Decrypt(sEncryptedBase64 As String)
End Interface

''' <summary>
''' TripleDES による文字列の暗号化・復号. Key and IV are derived from the key string and salt
''' (PBKDF2); the text is UTF-8 and the cipher text Base64. Failures are reported in Result.
''' </summary>
Public Class evnobexCryptor3DES
    Implements ICryptor

    ''' <summary>
    ''' Kept as passed and read again by CreateTripleDES on every call, so Encrypt and Decrypt
    ''' derive the same key and IV as long as these four values match.
    ''' </summary>
    Private m_sKey As String
    Private m_nKeySize As Integer
    Private m_nBlockSize As Integer
    Private m_sSalt As String

#Region "Public Properties"
    ''' <summary>直前の処理結果</summary>
    Public ReadOnly Property Result As evnobexReturns = New evnobexReturns Implements ICryptor.Result
    ''' <summary>暗号化後の文字列 (Base64)</summary>
    Public ReadOnly Property EncryptedSourceBase64 As String = "" Implements ICryptor.EncryptedSourceBase64
    ''' <summary>復号後の文字列</summary>
    Public ReadOnly Property SourceTextPlane As String = "" Implements ICryptor.SourceTextPlane
#End Region

#Region "Public Sub"
    ''' <param name="sKey">暗号化キー</param>
    ''' <param name="nKeySize">キーサイズ (bit)</param>
    ''' <param name="nBlockSize">ブロックサイズ (bit)</param>
    ''' <param name="sSalt">ソルト (8 バイト以上)</param>
    Public Sub New(sKey As String, Optional nKeySize As Integer = 192, Optional nBlockSize As Integer = 64, Optional sSalt As String = "")
        m_sKey = sKey
        m_nKeySize = nKeySize
        m_nBlockSize = nBlockSize
        m_sSalt = sSalt
    End Sub

    ''' <summary>暗号化します.</summary>
    Public Sub Encrypt3DES(sPlainText As String)
        Encrypt(sPlainText)
    End Sub

    ''' <summary>暗号化します. The result is in EncryptedSourceBase64.</summary>
    Public Sub Encrypt(sPlainText As String) Implements ICryptor.Encrypt
        ' A fresh Result for each call keeps an earlier error from carrying over, and clearing the
        ' output first means a failure leaves "" rather than the previous text.
        _Result = New evnobexReturns
        _EncryptedSourceBase64 = ""
        Try
            Using tdes As TripleDES = CreateTripleDES(), enc As ICryptoTransform = tdes.CreateEncryptor()
                Dim bytPlain As Byte() = Encoding.UTF8.GetBytes(sPlainText)
                ' With the default CBC mode and PKCS7 padding and a 64-bit block, 5 UTF-8 bytes
                ' pad to one 8-byte block, which gives 12 Base64 characters.
                _EncryptedSourceBase64 = Convert.ToBase64String(enc.TransformFinalBlock(bytPlain, 0, bytPlain.Length))
            End Using
        Catch ex As Exception
            SetError(ex)
        End Try
    End Sub

    ''' <summary>復号します. The result is in SourceTextPlane.</summary>
    Public Sub Decrypt(sEncryptedBase64 As String) Implements ICryptor.Decrypt
        _Result = New evnobexReturns
        _SourceTextPlane = ""
        Try
            Using tdes As TripleDES = CreateTripleDES(), dec As ICryptoTransform = tdes.CreateDecryptor()
                ' Text that is not valid Base64 throws FormatException, and a key, salt or size
                ' that differs from the one used to encrypt usually fails in TransformFinalBlock;
                ' both are caught below and end up in Result.
                Dim bytEncrypted As Byte() = Convert.FromBase64String(sEncryptedBase64)
                _SourceTextPlane = Encoding.UTF8.GetString(dec.TransformFinalBlock(bytEncrypted, 0, bytEncrypted.Length))
            End Using
        Catch ex As Exception
            SetError(ex)
        End Try
    End Sub
#End Region

#Region "Private Method"
    ''' <summary>
    ''' The sizes are set before Key and IV so the derived byte counts fit them: 192 bits gives a
    ''' 24-byte key and 64 bits gives an 8-byte IV.
    ''' </summary>
    Private Function CreateTripleDES() As TripleDES
        Dim tdes As TripleDES = TripleDES.Create()
        tdes.KeySize = m_nKeySize
        tdes.BlockSize = m_nBlockSize
        ' Rfc2898DeriveBytes throws for a salt shorter than 8 bytes; the caller's Catch turns that
        ' into a failed Result.
        Using deriveBytes As New Rfc2898DeriveBytes(m_sKey, Encoding.UTF8.GetBytes(m_sSalt))
            ' The key is taken first and the IV is the next bytes of the same derived stream, so
            ' swapping these two lines changes both values and breaks decrypting earlier output.
            tdes.Key = deriveBytes.GetBytes(m_nKeySize \ 8)
            tdes.IV = deriveBytes.GetBytes(m_nBlockSize \ 8)
        End Using
        Return tdes
    End Function

    ''' <summary>
    ''' Sets the failure code and appends the exception message to the Result that the calling
    ''' method has just created.
    ''' </summary>
    Private Sub SetError(ex As Exception)
        _Result.Code = evnobexReturnsCode.evnobexRtnFailed
        _Result.AddErrorMessage(ex.Message)
    End Sub
#End Region

End Class
