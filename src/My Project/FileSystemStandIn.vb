' Stand-in for one member of the Visual Basic run-time library: under Mono,
' FileSystem.DeleteFile(file, showUI, recycle) deletes nothing and throws DirectoryNotFoundException.
' My.Computer.FileSystem is this proxy; its other members hand on to the run-time library.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New FileSystemStandIn
    End Class

    Friend Class FileSystemStandIn
        Public Function FileExists(file As String) As Boolean
            Return FileIO.FileSystem.FileExists(file)
        End Function

        Public Function DirectoryExists(directory As String) As Boolean
            Return FileIO.FileSystem.DirectoryExists(directory)
        End Function

        Public Function ReadAllText(file As String) As String
            Return FileIO.FileSystem.ReadAllText(file)
        End Function

        Public Sub DeleteDirectory(directory As String, onDirectoryNotEmpty As FileIO.DeleteDirectoryOption)
            FileIO.FileSystem.DeleteDirectory(directory, onDirectoryNotEmpty)
        End Sub

        Public Sub DeleteFile(file As String)
            FileIO.FileSystem.DeleteFile(file)
        End Sub

        ' Without a dialog and without the recycle bin this is a plain delete.
        Public Sub DeleteFile(file As String, showUI As FileIO.UIOption, recycle As FileIO.RecycleOption)
            FileIO.FileSystem.DeleteFile(file)
        End Sub
    End Class

End Namespace
