Imports System.Web.Services.Protocols
Imports Autodesk.Connectivity.WebServices

Public Class MainFormTests
    Inherits VaultTest

    <Fact>
    Public Sub StartShowsTheRootAndItsFirstLevelFolders()
        Start()

        Dim root As TreeNode = Tree().Nodes.Cast(Of TreeNode)().Single()
        Assert.Equal("$", root.Text)
        Assert.Equal({"Designs", "Libraries"}, root.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
    End Sub

    <Fact>
    Public Sub ExpandingAFolderLoadsTheLevelBelowItsChildren()
        Start()
        ' Start loads only the first level, so Designs has no child nodes until its parent is
        ' expanded.
        Dim designs As TreeNode = Tree().Nodes(0).Nodes(0)
        Assert.Empty(designs.Nodes)

        ' Expanding the root node fills in the children of each first-level folder.
        Tree().Nodes(0).Expand()

        Assert.Equal({"Amplifier", "Power"}, designs.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' Libraries gets no nodes because its folder is empty.
        Assert.Empty(Tree().Nodes(0).Nodes(1).Nodes)
    End Sub

    <Fact>
    Public Sub SelectingAFolderListsItsFilesWithTheCheckedOutOnesInRed()
        Start()
        SelectFolder("Designs", "Amplifier")
        Dim bytes As Byte() = Nothing
        ' The first listed file, AMP.DSN, is checked out through the document service directly,
        ' not through the form.
        ServiceManager.GetDocumentService().CheckoutFile(0, CType(FileList().Items(0), ListBoxFileItem).File.Id, 0, "", "", "", True, True, bytes)

        ' SelectFolder clears the selection before setting it, so choosing the same folder again
        ' reloads the list and picks up the checkout.
        SelectFolder("Designs", "Amplifier")
        Assert.Equal({"AMP.DSN", "AMP.OPJ"}, Items())
        ' DrawnRed looks for any strongly red pixel inside that entry's rectangle.
        Assert.True(DrawnRed(0))
        Assert.False(DrawnRed(1))

        SelectFolder("Libraries")
        Assert.Equal({"<< no files >>"}, Items())
    End Sub

    <Fact>
    Public Sub AboutShowsTheProductAndVersion()
        Start()
        Dim shown As String = Nothing
        ' The handler is registered before the menu click so its polling timer can find the dialog
        ' once it opens, read the labels and press OK to close it.
        Answer("AboutBox", Sub(window)
                               Dim about As AboutBox = CType(window, AboutBox)
                               shown = about.LabelProductName.Text & ", " & about.LabelVersion.Text
                               about.OKButton.PerformClick()
                           End Sub)

        Click("Help", "About Design Vault...")

        Assert.Equal("Design Vault for OrCAD, Version 2.1.0.0", shown)
    End Sub

    <Fact>
    Public Sub ExitEndsTheMainWindow()
        Start()
        Click("File", "Exit")
        Assert.True(Form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ACallRefusedForAnEndedTicketSignsInAgainAndOtherRefusalsReachTheCaller()
        Start()
        ' A second sign-in as the same user from a separate SecurityService; the form's next
        ' folder listing must still come back afterwards.
        Dim elsewhere As New SecurityService With {.Url = Server}
        elsewhere.SignIn("tester", "", "Vault")

        SelectFolder("Designs", "Power")
        Assert.Equal({"PSU.DSN"}, Items())

        Dim refused As SoapException = Assert.Throws(Of SoapException)(Sub() ServiceManager.GetDocumentService().GetFoldersByParentId(-1, False))
        ' The refused call's error code is read from the SoapException, and a non-SOAP exception
        ' yields Nothing.
        Assert.Equal("302", ErrorHandler.GetErrorCodeString(refused))
        Assert.Null(ErrorHandler.GetErrorCodeString(New IOException()))
    End Sub
End Class
