' Stand-in for the vault server, which can't be had here: the vault kept in a folder (see below).
Imports System.Web.Services.Protocols
Imports System.Xml

''' <summary>
''' Stand-in for the vault server, which can't be had here, and for its client library (this
''' folder). A vault is a folder on this machine, under the folder that the services' Url names:
''' its subfolders are the vault's folders under the root "$", its files their latest versions.
''' Ids, version comments, check-out marks and sign-in tickets are kept in one small file in the
''' vault folder, so they last across a restart. Refusals are SoapExceptions whose detail holds
''' sl:sldetail/sl:errorcode, as the server's are.
''' </summary>
Friend Class VaultStore
    Public Const StateFileName As String = "vault-state.xml"

    Public Enum ErrorCode
        TicketEnded = 300
        NoSuchVault = 301
        NoSuchItem = 302
        CheckedOut = 303
        NotCheckedOut = 304
        NameTaken = 305
    End Enum

    Private Class FileRecord
        Public Path As String
        Public MasterId As Long
        Public CheckedOutBy As String = ""
        Public Versions As New List(Of KeyValuePair(Of Long, String))
    End Class

    Private ReadOnly m_root As String
    Private ReadOnly m_user As String
    Private m_nextId As Long = 1
    Private m_changed As Boolean
    Private ReadOnly m_folderIds As New Dictionary(Of String, Long)
    Private ReadOnly m_files As New Dictionary(Of String, FileRecord)
    Private ReadOnly m_tickets As New Dictionary(Of String, String)

    Public Sub New(ByVal root As String, ByVal userName As String)
        If Not Directory.Exists(root) Then Throw Refusal(ErrorCode.NoSuchVault, "No vault at " & root)
        m_root = root
        m_user = userName
        Dim statePath As String = Path.Combine(root, StateFileName)
        If Not IO.File.Exists(statePath) Then Return
        Dim doc As XElement = XElement.Load(statePath)
        m_nextId = CLng(doc.@nextId)
        For Each f As XElement In doc.<folder>
            m_folderIds(f.@path) = CLng(f.@id)
        Next
        For Each f As XElement In doc.<file>
            m_files(f.@path) = New FileRecord With {.Path = f.@path, .MasterId = CLng(f.@masterId), .CheckedOutBy = f.@checkedOutBy,
                .Versions = f.<version>.Select(Function(v) New KeyValuePair(Of Long, String)(CLng(v.@id), v.@comment)).ToList()}
        Next
        For Each t As XElement In doc.<ticket>
            m_tickets(t.@user) = t.@id
        Next
    End Sub

    ''' <summary>
    ''' Opens the vault that a signed-in call names; refuses a call whose ticket is not its user's
    ''' live one.
    ''' </summary>
    Public Shared Function Open(ByVal url As String, ByVal header As SecurityHeader) As VaultStore
        If header IsNot Nothing Then
            Dim store As New VaultStore(Path.Combine(url, header.Vault), header.UserName)
            If store.m_tickets.ContainsKey(header.UserName) AndAlso store.m_tickets(header.UserName) = header.Ticket Then Return store
        End If
        Throw Refusal(ErrorCode.TicketEnded, "The ticket has ended; sign in again.")
    End Function

    Public Shared Function Refusal(ByVal code As ErrorCode, ByVal message As String) As SoapException
        Dim doc As New XmlDocument()
        Dim detail As XmlElement = doc.CreateElement("detail")
        Dim sldetail As XmlElement = doc.CreateElement("sl", "sldetail", "urn:design-vault-stand-in")
        sldetail.AppendChild(doc.CreateElement("sl", "errorcode", sldetail.NamespaceURI)).InnerText = CInt(code).ToString()
        detail.AppendChild(sldetail)
        Return New SoapException(message, SoapException.ServerFaultCode, "", detail)
    End Function

    Public Shared Function PropertyDefinitions() As PropDef()
        ' The same five definitions with ids 1 to 5 are returned for every vault, whereas the real
        ' server returns the vault's own configured property definitions with ids it assigns.
        Dim names As String() = {"Name", "Folder Path", "Version", "Comment", "Checked Out By"}
        Return names.Select(Function(n, i) New PropDef With {.Id = i + 1, .DispName = n}).ToArray()
    End Function

    Public Sub SetTicket(ByVal ticket As String)
        m_tickets(m_user) = ticket
        m_changed = True
    End Sub

    Public Sub Save()
        If Not m_changed Then Return
        Dim doc As XElement =
            <vault nextId=<%= m_nextId %>>
                <%= From p In m_folderIds Select <folder path=<%= p.Key %> id=<%= p.Value %>/> %>
                <%= From r In m_files.Values Select
                    <file path=<%= r.Path %> masterId=<%= r.MasterId %> checkedOutBy=<%= r.CheckedOutBy %>>
                        <%= From v In r.Versions Select <version id=<%= v.Key %> comment=<%= v.Value %>/> %>
                    </file> %>
                <%= From t In m_tickets Select <ticket user=<%= t.Key %> id=<%= t.Value %>/> %>
            </vault>
        doc.Save(Path.Combine(m_root, StateFileName))
        m_changed = False
    End Sub

    Public Function GetFolderRoot() As Folder
        Return FolderOf("")
    End Function

    Public Function GetFolders(ByVal parentId As Long) As Folder()
        Dim parent As String = FolderPath(parentId)
        ' Only the folder's direct subfolders are listed, so a call to GetFoldersByParentId with
        ' recurse set to True still gets one level here, unlike the real server, which then
        ' returns every folder below the parent.
        Return Directory.GetDirectories(Local(parent)).OrderBy(Function(d) d).Select(Function(d) FolderOf(Child(parent, Path.GetFileName(d)))).ToArray()
    End Function

    Public Function GetFiles(ByVal folderId As Long) As File()
        Dim folder As String = FolderPath(folderId)
        Return Directory.GetFiles(Local(folder)).OrderBy(Function(f) f).Select(Function(f) Child(folder, Path.GetFileName(f))).
            Where(Function(p) p <> StateFileName).Select(Function(p) FileOf(Record(p))).ToArray()
    End Function

    Public Function Checkout(ByVal fileId As Long, ByRef bytes As Byte()) As File
        Dim rec As FileRecord = RecordOf(fileId)
        If rec.CheckedOutBy <> "" Then Throw Refusal(ErrorCode.CheckedOut, rec.Path & " is checked out by " & rec.CheckedOutBy)
        bytes = IO.File.ReadAllBytes(Local(rec.Path))
        rec.CheckedOutBy = m_user
        m_changed = True
        Return FileOf(rec)
    End Function

    Public Function Checkin(ByVal masterId As Long, ByVal comment As String, ByVal bytes As Byte()) As File
        Dim rec As FileRecord = m_files.Values.FirstOrDefault(Function(r) r.MasterId = masterId)
        If rec Is Nothing Then Throw Refusal(ErrorCode.NoSuchItem, "No file " & masterId)
        If rec.CheckedOutBy = "" Then Throw Refusal(ErrorCode.NotCheckedOut, rec.Path & " is not checked out")
        IO.File.WriteAllBytes(Local(rec.Path), bytes)
        rec.Versions.Add(New KeyValuePair(Of Long, String)(NewId(), comment))
        rec.CheckedOutBy = ""
        Return FileOf(rec)
    End Function

    Public Function Download(ByVal fileId As Long) As Byte()
        Return IO.File.ReadAllBytes(Local(RecordOf(fileId).Path))
    End Function

    Public Function AddFile(ByVal folderId As Long, ByVal fileName As String, ByVal bytes As Byte()) As File
        Dim vaultPath As String = Child(FolderPath(folderId), fileName)
        If IO.File.Exists(Local(vaultPath)) Then Throw Refusal(ErrorCode.NameTaken, vaultPath & " is already in the vault")
        IO.File.WriteAllBytes(Local(vaultPath), bytes)
        Return FileOf(Record(vaultPath))
    End Function

    Public Function FindFiles(ByVal nameContains As String, ByRef folders As Folder()) As File()
        Dim found As String() = Directory.GetFiles(m_root, "*", SearchOption.AllDirectories).
            Select(Function(f) f.Substring(m_root.Length + 1).Replace("\", "/")).
            Where(Function(p) p <> StateFileName AndAlso Path.GetFileName(p).IndexOf(nameContains, StringComparison.OrdinalIgnoreCase) >= 0).
            OrderBy(Function(p) p).ToArray()
        folders = found.Select(Function(p) FolderOf(Parent(p))).ToArray()
        Return found.Select(Function(p) FileOf(Record(p))).ToArray()
    End Function

    ''' <summary>
    ''' One value for each file and property asked, file by file, computed from the vault's state.
    ''' </summary>
    Public Function GetProperties(ByVal fileIds As Long(), ByVal propDefIds As Long()) As PropInst()
        Dim values As New List(Of PropInst)
        For Each fileId As Long In fileIds
            Dim rec As FileRecord = RecordOf(fileId)
            Dim version As Integer = rec.Versions.FindIndex(Function(v) v.Key = fileId)
            For Each propDefId As Long In propDefIds
                Dim value As Object
                Select Case propDefId
                    Case 1 : value = Path.GetFileName(rec.Path)
                    Case 2 : value = FolderOf(Parent(rec.Path)).FullName
                    Case 3 : value = version + 1
                    Case 4 : value = rec.Versions(version).Value
                    Case 5 : value = rec.CheckedOutBy
                    Case Else : Throw Refusal(ErrorCode.NoSuchItem, "No property " & propDefId)
                End Select
                values.Add(New PropInst With {.Val = value})
            Next
        Next
        Return values.ToArray()
    End Function

    Private Function NewId() As Long
        m_changed = True
        m_nextId += 1
        Return m_nextId - 1
    End Function

    Private Function Local(ByVal vaultPath As String) As String
        Return Path.Combine(m_root, vaultPath)
    End Function

    Private Shared Function Child(ByVal parent As String, ByVal name As String) As String
        Return If(parent = "", name, parent & "/" & name)
    End Function

    Private Shared Function Parent(ByVal vaultPath As String) As String
        Return Path.GetDirectoryName(vaultPath).Replace("\", "/")
    End Function

    Private Function FolderOf(ByVal vaultPath As String) As Folder
        If Not m_folderIds.ContainsKey(vaultPath) Then m_folderIds(vaultPath) = NewId()
        Return New Folder With {.Id = m_folderIds(vaultPath), .Name = If(vaultPath = "", "$", Path.GetFileName(vaultPath)),
            .FullName = If(vaultPath = "", "$", "$/" & vaultPath), .NumClds = Directory.GetDirectories(Local(vaultPath)).Length}
    End Function

    Private Function FolderPath(ByVal folderId As Long) As String
        For Each p As KeyValuePair(Of String, Long) In m_folderIds
            If p.Value = folderId AndAlso Directory.Exists(Local(p.Key)) Then Return p.Key
        Next
        Throw Refusal(ErrorCode.NoSuchItem, "No folder " & folderId)
    End Function

    Private Function Record(ByVal vaultPath As String) As FileRecord
        If Not m_files.ContainsKey(vaultPath) Then
            m_files(vaultPath) = New FileRecord With {.Path = vaultPath, .MasterId = NewId()}
            m_files(vaultPath).Versions.Add(New KeyValuePair(Of Long, String)(NewId(), ""))
        End If
        Return m_files(vaultPath)
    End Function

    Private Function RecordOf(ByVal fileId As Long) As FileRecord
        Dim rec As FileRecord = m_files.Values.FirstOrDefault(Function(r) r.Versions.Any(Function(v) v.Key = fileId))
        If rec Is Nothing Then Throw Refusal(ErrorCode.NoSuchItem, "No file " & fileId)
        Return rec
    End Function

    Private Shared Function FileOf(ByVal rec As FileRecord) As File
        Return New File With {.Id = rec.Versions.Last().Key, .MasterId = rec.MasterId, .Name = Path.GetFileName(rec.Path), .CheckedOut = rec.CheckedOutBy <> ""}
    End Function
End Class
