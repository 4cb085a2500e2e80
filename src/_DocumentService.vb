' Wraps the document web service so a call failing with error code 300 is retried once after
' logging in again and resetting security headers. Any other error, or a failing retry, goes to
' the caller.
Imports System
Imports Autodesk.Connectivity.WebServices


Public Class _DocumentService
    Inherits Autodesk.Connectivity.WebServices.DocumentService

    Protected Overrides Function Invoke(ByVal methodName As System.String, ByVal parameters() As System.Object) As System.Object()
        Try
            Return MyBase.Invoke(methodName, parameters)
        Catch ex As Exception
            Select Case ErrorHandler.GetErrorCodeString(ex)
                Case "300"
                    ' This will occur when our security token has expired. 
                    ' We handle this condition in the next step.
                Case Else
                    Throw
            End Select
        End Try

        Try
            Dim mgr As ServiceManager = ServiceManager.GetServiceManager()
            mgr.Login()
            mgr.ResetSecurityHeaders()
            ' The retry is not guarded by another check, so a second failure is thrown instead of
            ' looping.
            Return MyBase.Invoke(methodName, parameters)
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
