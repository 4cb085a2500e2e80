''' <summary>
''' One vault file in the file list: shows the file's name and keeps the file for the commands.
''' </summary>
Public Class ListBoxFileItem
    Private m_file As Autodesk.Connectivity.WebServices.File

    Public Sub New(ByVal file As Autodesk.Connectivity.WebServices.File)
        m_file = file
    End Sub

    Public ReadOnly Property File() As Autodesk.Connectivity.WebServices.File
        Get
            Return m_file
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_file.Name
    End Function
End Class
