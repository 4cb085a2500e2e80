Imports Autodesk.Connectivity.WebServices

''' <summary>
''' Holds the one sign-in to the vault and the document service that uses it. The server, vault,
''' user name and password come from My.Settings.
''' </summary>
Public Class ServiceManager
    Private Shared m_mgr As ServiceManager

    Private m_secSvc As SecurityService
    Private m_docSvc As _DocumentService

    Private Sub New()
        m_secSvc = New SecurityService()
        m_secSvc.Url = My.Settings.server
        m_docSvc = New _DocumentService()
        m_docSvc.Url = My.Settings.server
        Login()
        ResetSecurityHeaders()
    End Sub

    Public Shared Function GetServiceManager() As ServiceManager
        If m_mgr Is Nothing Then
            m_mgr = New ServiceManager()
        End If
        Return m_mgr
    End Function

    Public Shared Function GetDocumentService() As _DocumentService
        Return GetServiceManager().m_docSvc
    End Function

    Public Sub Login()
        m_secSvc.SignIn(My.Settings.username, My.Settings.password, My.Settings.vault)
    End Sub

    ''' <summary>
    ''' Hands the sign-in's security header to the document service, after each Login.
    ''' </summary>
    Public Sub ResetSecurityHeaders()
        m_docSvc.SecurityHeaderValue = m_secSvc.SecurityHeaderValue
    End Sub
End Class
