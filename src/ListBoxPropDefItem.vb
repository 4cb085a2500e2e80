''' <summary>
''' One vault property definition in the title-block lists: shows, and is compared by, its DispName.
''' </summary>
Public Class ListBoxPropDefItem
    Private m_propDef As Autodesk.Connectivity.WebServices.PropDef

    Public Sub New(ByVal propDef As Autodesk.Connectivity.WebServices.PropDef)
        m_propDef = propDef
    End Sub

    Public Overrides Function ToString() As String
        Return m_propDef.DispName
    End Function
End Class
