''' <summary>
''' Exercises the file commands through the running client. Opening a file compares its temporary
''' copy with the vault's bytes. Adding files types two quoted paths into the open dialog, then
''' checks the folder's list and the stored contents. Searching for lower-case dsn expects both
''' design files, each shown with its folder.
''' </summary>
Public Class FileCommandTests
    Inherits VaultTest

    <Fact>
    Public Sub OpenFileWritesTheVaultBytesIntoATemporaryCopy()
        Dim copy As String = Path.Combine(Path.GetTempPath(), "DesignVaultFiles", "AMP.OPJ")
        ' A copy left by an earlier run is deleted first, so matching bytes show that this run
        ' wrote it.
        If File.Exists(copy) Then File.Delete(copy)
        Start()
        SelectFolder("Designs", "Amplifier")
        SelectFile("AMP.OPJ")

        ' Then the copy is opened with the desktop's program, which Mono here refuses.
        Record.Exception(Sub() Click("Tools", "Open File"))

        Assert.Equal(File.ReadAllBytes(Path.Combine(Root, "Designs", "Amplifier", "AMP.OPJ")), File.ReadAllBytes(copy))
    End Sub

    <Fact>
    Public Sub AddFileAddsEachChosenFileToTheSelectedFolder()
        Dim chosen As String() = {Path.Combine(Server, "NEW1.OLB"), Path.Combine(Server, "NEW2.OLB")}
        Array.ForEach(chosen, Sub(f) File.WriteAllText(f, "bytes of " & f))
        Start()
        SelectFolder("Libraries")
        Answer("DialogForm", Sub(window)
                                 Find(Of ComboBox)(window, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = String.Join(" ", chosen.Select(Function(f) """" & f & """"))
                                 Find(Of Button)(window, Function(b) b.Text = "Open").PerformClick()
                             End Sub)

        Click("Add File ...")

        Assert.Equal({"NEW1.OLB", "NEW2.OLB"}, Items())
        Assert.Equal(File.ReadAllText(chosen(1)), File.ReadAllText(Path.Combine(Root, "Libraries", "NEW2.OLB")))
    End Sub

    <Fact>
    Public Sub SearchFindsMatchingFilesInEveryFolderAndLeavesOutTheOthers()
        Start()
        Click("Tools", "Search Design Vault")
        Dim finder As FinderForm = Application.OpenForms.OfType(Of FinderForm)().Single()

        finder.m_searchText.Text = "dsn"
        finder.m_findButton.PerformClick()

        ' Results are ordered by vault path, so Designs/Amplifier comes before Designs/Power;
        ' AMP.OPJ is left out because its name does not contain dsn.
        Assert.Equal({"AMP.DSN  ($/Designs/Amplifier)", "PSU.DSN  ($/Designs/Power)"}, finder.m_resultsListBox.Items.Cast(Of String)())
        finder.Close()
    End Sub
End Class
