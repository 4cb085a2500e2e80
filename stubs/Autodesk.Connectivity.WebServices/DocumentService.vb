' Stand-in for the vault server's document service proxy (see VaultStore.vb). As in a SOAP proxy,
' every call goes through Invoke, which here serves it from the vault folder on this machine.

Public Class DocumentService
    ''' <summary>
    ''' The folder that holds the vaults.
    ''' </summary>
    Public Property Url As String
    Public Property SecurityHeaderValue As SecurityHeader

    Public Function GetFolderRoot() As Folder
        Return CType(Invoke("GetFolderRoot", New Object() {})(0), Folder)
    End Function

    Public Function GetFoldersByParentId(ByVal parentFolderId As Long, ByVal recurse As Boolean) As Folder()
        Return CType(Invoke("GetFoldersByParentId", New Object() {parentFolderId, recurse})(0), Folder())
    End Function

    Public Function GetLatestFilesByFolderId(ByVal folderId As Long, ByVal includeHidden As Boolean) As File()
        Return CType(Invoke("GetLatestFilesByFolderId", New Object() {folderId, includeHidden})(0), File())
    End Function

    ''' <summary>
    ''' Marks the file checked out and hands back its bytes; refuses a file already checked out.
    ''' </summary>
    Public Function CheckoutFile(ByVal folderId As Long, ByVal fileId As Long, ByVal options As Integer, ByVal machine As String, ByVal localPath As String, ByVal comment As String, ByVal downloadFile As Boolean, ByVal allowSync As Boolean, ByRef bytes As Byte()) As File
        Dim results As Object() = Invoke("CheckoutFile", New Object() {folderId, fileId, options, machine, localPath, comment, downloadFile, allowSync})
        bytes = CType(results(1), Byte())
        Return CType(results(0), File)
    End Function

    ''' <summary>
    ''' Stores the bytes as a new version with the comment and clears the check-out mark; refuses a
    ''' file not checked out. The five Object arguments are passed as Nothing and not used here.
    ''' </summary>
    Public Function CheckinFile(ByVal masterId As Long, ByVal comment As String, ByVal keepCheckedOut As Boolean, ByVal lastWrite As DateTime, ByVal unused1 As Object, ByVal unused2 As Object, ByVal unused3 As Object, ByVal unused4 As Object, ByVal unused5 As Object, ByVal copyBom As Boolean, ByVal fileName As String, ByVal fileClass As String, ByVal hidden As Boolean, ByVal bytes As Byte()) As File
        Return CType(Invoke("CheckinFile", New Object() {masterId, comment, bytes})(0), File)
    End Function

    Public Function GetProperties(ByVal fileIds As Long(), ByVal propDefIds As Long()) As PropInst()
        Return CType(Invoke("GetProperties", New Object() {fileIds, propDefIds})(0), PropInst())
    End Function

    Public Function GetAllPropertyDefinitions() As PropDef()
        Return CType(Invoke("GetAllPropertyDefinitions", New Object() {})(0), PropDef())
    End Function

    Public Function DownloadFile(ByVal fileId As Long) As Byte()
        Return CType(Invoke("DownloadFile", New Object() {fileId})(0), Byte())
    End Function

    ''' <summary>
    ''' Adds a new file to the folder; refuses a name the folder already holds.
    ''' </summary>
    Public Function AddFile(ByVal folderId As Long, ByVal fileName As String, ByVal bytes As Byte()) As File
        Return CType(Invoke("AddFile", New Object() {folderId, fileName, bytes})(0), File)
    End Function

    ''' <summary>
    ''' Files anywhere in the vault whose name contains the text, ignoring case, with the folder of
    ''' each at the same place in folders.
    ''' </summary>
    Public Function FindFiles(ByVal nameContains As String, ByRef folders As Folder()) As File()
        Dim results As Object() = Invoke("FindFiles", New Object() {nameContains})
        folders = CType(results(1), Folder())
        Return CType(results(0), File())
    End Function

    ''' <summary>
    ''' Serves one call: a call whose ticket has ended fails with error 300, and the method's
    ''' return value comes first in the results, then what it hands back by reference.
    ''' </summary>
    Protected Overridable Function Invoke(ByVal methodName As String, ByVal parameters() As Object) As Object()
        Dim store As VaultStore = VaultStore.Open(Url, SecurityHeaderValue)
        Dim results As Object()
        Select Case methodName
            Case "GetFolderRoot"
                results = {store.GetFolderRoot()}
            Case "GetFoldersByParentId"
                results = {store.GetFolders(CLng(parameters(0)))}
            Case "GetLatestFilesByFolderId"
                results = {store.GetFiles(CLng(parameters(0)))}
            Case "CheckoutFile"
                Dim bytes As Byte() = Nothing
                results = {store.Checkout(CLng(parameters(1)), bytes), bytes}
            Case "CheckinFile"
                results = {store.Checkin(CLng(parameters(0)), CStr(parameters(1)), CType(parameters(2), Byte()))}
            Case "GetProperties"
                results = {store.GetProperties(CType(parameters(0), Long()), CType(parameters(1), Long()))}
            Case "GetAllPropertyDefinitions"
                results = {VaultStore.PropertyDefinitions()}
            Case "DownloadFile"
                results = {store.Download(CLng(parameters(0)))}
            Case "AddFile"
                results = {store.AddFile(CLng(parameters(0)), CStr(parameters(1)), CType(parameters(2), Byte()))}
            Case "FindFiles"
                Dim folders As Folder() = Nothing
                results = {store.FindFiles(CStr(parameters(0)), folders), folders}
            Case Else
                Throw New NotSupportedException(methodName)
        End Select
        store.Save()
        Return results
    End Function
End Class
