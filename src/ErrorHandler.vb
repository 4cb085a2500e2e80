' Reads an application error code from a SOAP fault's detail XML, returning Nothing for any other
' exception or fault.
Imports System
Imports System.Xml
Imports System.Web.Services.Protocols

Public Class ErrorHandler
    Public Shared Function GetErrorCodeString(ByVal e As Exception) As String
        Dim soapEx As SoapException = TryCast(e, SoapException)

        If (Not soapEx Is Nothing) Then
            Try
                ' A missing element yields Nothing, so the chained lookup throws and lands in the
                ' Catch.
                Dim errorNode As XmlNode = soapEx.Detail("sl:sldetail")("sl:errorcode")

                Return errorNode.InnerText
            Catch
                ' No error code found
            End Try
        End If

        ' No error code
        Return Nothing
    End Function
End Class
