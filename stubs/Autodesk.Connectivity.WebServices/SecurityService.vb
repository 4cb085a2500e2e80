' Stand-in for the vault server's sign-in service (see VaultStore.vb): any user is taken and no
' password is checked. A user has one live ticket, so signing in again ends the earlier one.

Public Class SecurityService
    ''' <summary>
    ''' The folder that holds the vaults.
    ''' </summary>
    Public Property Url As String
    Public Property SecurityHeaderValue As SecurityHeader

    Public Sub SignIn(ByVal userName As String, ByVal userPassword As String, ByVal vaultName As String)
        Dim store As New VaultStore(Path.Combine(Url, vaultName), userName)
        Dim ticket As String = Guid.NewGuid().ToString("N")
        store.SetTicket(ticket)
        store.Save()
        SecurityHeaderValue = New SecurityHeader With {.UserName = userName, .Vault = vaultName, .Ticket = ticket}
    End Sub
End Class
