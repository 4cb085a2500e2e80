''' <summary>
''' Opens a vault file: its latest bytes are written into a temporary folder under the file's vault
''' name, and that copy is opened with the desktop's default program.
''' </summary>
Public Class OpenFileCommand
    Public Shared Sub Execute(ByVal file As Autodesk.Connectivity.WebServices.File)
        Dim folder As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "DesignVaultFiles")
        Dim localPath As String = System.IO.Path.Combine(folder, file.Name)

        System.IO.Directory.CreateDirectory(folder)
        System.IO.File.WriteAllBytes(localPath, ServiceManager.GetDocumentService().DownloadFile(file.Id))
        Process.Start(localPath)
    End Sub
End Class
