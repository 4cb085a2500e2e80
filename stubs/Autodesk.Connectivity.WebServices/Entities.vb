' Stand-in for the vault server's client library, which can't be had here (see VaultStore.vb):
' the entities the client reads, with only the members it uses.

Public Class Folder
    Public Property Id As Long
    Public Property Name As String
    Public Property FullName As String
    Public Property NumClds As Integer
End Class

Public Class File
    Public Property Id As Long
    Public Property MasterId As Long
    Public Property Name As String
    Public Property CheckedOut As Boolean
    Public Property FileClass As String
    Public Property Hidden As Boolean
End Class

Public Class PropDef
    Public Property Id As Long
    Public Property DispName As String
End Class

Public Class PropInst
    Public Property Val As Object
End Class

''' <summary>
''' The type only: the client declares a field of it and makes no call.
''' </summary>
Public Class PropertyService
End Class

''' <summary>
''' What a sign-in hands out and every document service call carries.
''' </summary>
Public Class SecurityHeader
    Public Property UserName As String
    Public Property Vault As String
    Public Property Ticket As String
End Class
