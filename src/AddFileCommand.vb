''' <summary>
''' Adds a local file to a vault folder as a new file under the local file's name.
''' </summary>
Public Class AddFileCommand
    Public Shared Sub Execute(ByVal filePath As String, ByVal folderId As Long)
        Dim bytes As Byte() = System.IO.File.ReadAllBytes(filePath)
        ServiceManager.GetDocumentService().AddFile(folderId, System.IO.Path.GetFileName(filePath), bytes)
    End Sub
End Class
