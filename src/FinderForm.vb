''' <summary>
''' Searches the whole vault for files whose name contains the text, and lists each with its folder.
''' </summary>
Public Class FinderForm

    Private Sub m_findButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_findButton.Click
        Dim folders As Autodesk.Connectivity.WebServices.Folder() = Nothing
        Dim files As Autodesk.Connectivity.WebServices.File() = ServiceManager.GetDocumentService().FindFiles(m_searchText.Text, folders)

        m_resultsListBox.BeginUpdate()
        m_resultsListBox.Items.Clear()
        For i As Integer = 0 To files.Length - 1
            m_resultsListBox.Items.Add(files(i).Name & "  (" & folders(i).FullName & ")")
        Next i
        m_resultsListBox.EndUpdate()
    End Sub
End Class
