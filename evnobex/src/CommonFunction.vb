''' <summary>
''' 共通関数.
''' </summary>
Public Class CommonFunction

    ''' <summary>
    ''' プログラム (または URL) を起動します.
    ''' </summary>
    ''' <param name="sTarget">起動するプログラム、ファイル、URL</param>
    ''' <param name="sArguments">引数</param>
    Public Shared Sub LaunchProgram(sTarget As String, sArguments As String)
        Process.Start(sTarget, sArguments)
    End Sub

End Class
