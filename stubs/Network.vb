' Stand-in for My.Computer.Network, built only off Windows: under Mono the real DownloadFile throws from its
' progress dialog and does not make the target folder. This one makes the folder and downloads the file.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Network As New Network
    End Class

    Friend Class Network
        Public Sub DownloadFile(address As String, destinationFileName As String, userName As String, password As String, showUI As Boolean, connectionTimeout As Integer, overwrite As Boolean)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(destinationFileName))
            Using client As New Net.WebClient
                client.DownloadFile(address, destinationFileName)
            End Using
        End Sub
    End Class
End Namespace
