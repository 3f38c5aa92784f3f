' Writes a resource held in the program to a file.
Public Module ResourcesExtract
    Public Sub SaveToDisk(name As String, path As String)
        Using resource As IO.Stream = Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream(name),
              target As IO.Stream = IO.File.Create(path)
            resource.CopyTo(target)
        End Using
    End Sub
End Module
