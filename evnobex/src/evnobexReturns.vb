''' <summary>
''' 処理結果コード. evnobexRtnSucceeded (0) は成功.
''' </summary>
Public Enum evnobexReturnsCode
    evnobexRtnSucceeded = 0
    evnobexRtnFailed = 1
End Enum

''' <summary>
''' 処理結果. A new object means success: Code 0, no value, empty Values and ErrorMessages.
''' </summary>
Public Class evnobexReturns

#Region "Public Properties"
    ''' <summary>結果コード (0 = 成功)</summary>
    Public Property Code As Integer = evnobexReturnsCode.evnobexRtnSucceeded
    ''' <summary>戻り値</summary>
    Public Property Value As Object = Nothing
    ''' <summary>戻り値 (複数)</summary>
    Public ReadOnly Property Values As New List(Of Object)
    ''' <summary>エラーメッセージ (複数)</summary>
    Public ReadOnly Property ErrorMessages As New List(Of String)

    ''' <summary>
    ''' エラーメッセージ. All messages joined by line breaks, "" when there is none.
    ''' </summary>
    Public ReadOnly Property ErrorMessage As String
        Get
            Return String.Join(vbCrLf, ErrorMessages)
        End Get
    End Property
#End Region

#Region "Public Sub"
    ''' <summary>
    ''' エラーメッセージを追加します. Code is left as the caller sets it.
    ''' </summary>
    Public Sub AddErrorMessage(sMessage As String)
        ErrorMessages.Add(sMessage)
    End Sub
#End Region

End Class
