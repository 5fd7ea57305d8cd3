' Stand-in (stubs/), not part of the add-in: in Mono 6.8's Microsoft.VisualBasic, My.Computer.FileSystem.DeleteFile
' (MyServices.FileSystemProxy.DeleteFile) hands a file on to DeleteDirectory, which throws DirectoryNotFoundException.
' Compiled into the add-in, this piece of the compiler's My.MyComputer shadows FileSystem with a proxy that hands
' the members the add-in calls on to Microsoft.VisualBasic.FileIO.FileSystem, whose DeleteFile works under Mono.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New FileSystemStandIn
    End Class

    Friend NotInheritable Class FileSystemStandIn

        Public Function GetDirectories(ByVal directory As String) As ObjectModel.ReadOnlyCollection(Of String)
            Return Microsoft.VisualBasic.FileIO.FileSystem.GetDirectories(directory)
        End Function

        Public Sub DeleteFile(ByVal file As String, ByVal showUI As Microsoft.VisualBasic.FileIO.UIOption, ByVal recycle As Microsoft.VisualBasic.FileIO.RecycleOption)
            Microsoft.VisualBasic.FileIO.FileSystem.DeleteFile(file, showUI, recycle)
        End Sub

    End Class

End Namespace
