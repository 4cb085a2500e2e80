Imports System.Reflection
Imports WS = Autodesk.Connectivity.WebServices

''' <summary>
''' Each test hands Answer a handler for a dialog before the Click that opens it. It then checks the
''' outcome in the vault folder under Root, the working folder, the settings or Messages.
''' </summary>
Public Class CheckOutAndInTests
    Inherits VaultTest

    ''' <summary>
    ''' The handler presses Button1 when ok is set and Button2 otherwise; sync sets CheckBox1, which
    ''' only the title-block sync test turns on.
    ''' </summary>
    Private Sub CheckOut(ByVal ok As Boolean, Optional ByVal sync As Boolean = False)
        Answer("CheckoutComment", Sub(window)
                                      Dim dialog As CheckoutComment = CType(window, CheckoutComment)
                                      dialog.CheckBox1.Checked = sync
                                      If ok Then dialog.Button1.PerformClick() Else dialog.Button2.PerformClick()
                                  End Sub)
        Click("Tools", "Check Out")
    End Sub

    Private Sub CheckIn(ByVal ok As Boolean, ByVal comment As String)
        Answer("CheckinComment", Sub(window)
                                     Dim dialog As CheckinComment = CType(window, CheckinComment)
                                     dialog.comment_box.Text = comment
                                     If ok Then dialog.Button1.PerformClick() Else dialog.Button2.PerformClick()
                                 End Sub)
        Click("Tools", "Check In")
    End Sub

    Private Function Working(ByVal name As String) As String
        Return Path.Combine(Settings.saved_dir, name)
    End Function

    <Fact>
    Public Sub WorkingDirectoryIsSavedAndUsedByLaterCheckOuts()
        Dim chosen As String = Path.Combine(Server, "chosen")
        Directory.CreateDirectory(chosen)
        Start()
        Answer("DialogForm", Sub(window)
                                 CType(DialogOf(window), FolderBrowserDialog).SelectedPath = chosen
                                 Find(Of Button)(window, Function(b) b.Text = "OK").PerformClick()
                             End Sub)

        Click("Tools", "Working Directory...")
        ' Reload rereads the settings from storage, so the assertion checks the saved value rather
        ' than one held only in memory.
        Settings.Reload()
        Assert.Equal(chosen, Settings.saved_dir)

        SelectFolder("Designs", "Power")
        SelectFile("PSU.DSN")
        CheckOut(True)
        Assert.True(File.Exists(Path.Combine(chosen, "PSU.DSN")))
    End Sub

    <Fact>
    Public Sub TitleBlockChoicesAreSavedSortedAndShownAgain()
        ' A saved choice whose id, 9, is not among the definitions; the test expects the dialog to
        ' drop it, so saved_tb4 reads back as Nothing.
        Settings.saved_tb4 = New WS.PropDef With {.Id = 9, .DispName = "Gone"}
        Start()
        Dim offered As String() = Nothing
        Answer("Titleblockconfig", Sub(window)
                                       Dim dialog As Titleblockconfig = CType(window, Titleblockconfig)
                                       offered = dialog.ComboBox6.Items.Cast(Of String)().ToArray()
                                       dialog.ComboBox6.SelectedItem = "Name"
                                       dialog.ComboBox8.SelectedItem = "Version"
                                       dialog.Button1.PerformClick()
                                   End Sub)
        Click("Tools", "TitleBlock Configuration")

        ' The offered names are the five definitions sorted ordinally, from Checked Out By to
        ' Version, followed by (Don't Use).
        Assert.Equal({"Checked Out By", "Comment", "Folder Path", "Name", "Version", "(Don't Use)"}, offered)
        Assert.Equal({"Name", Nothing, "Version", Nothing}, {Settings.saved_tb1, Settings.saved_tb2, Settings.saved_tb3, Settings.saved_tb4}.Select(Function(p) p?.DispName))
        ' Skip flags are 0 for tb1 and tb3, which got a choice, and 1 for tb2, tb4 and tb5, which
        ' were left unset.
        Assert.Equal({0, 1, 0, 1, 1}, {Settings.tb1_skip, Settings.tb2_skip, Settings.tb3_skip, Settings.tb4_skip, Settings.tb5_skip})

        Dim shown As String() = Nothing
        Answer("Titleblockconfig", Sub(window)
                                       Dim dialog As Titleblockconfig = CType(window, Titleblockconfig)
                                       shown = {dialog.ComboBox6.Text, dialog.ComboBox7.Text, dialog.ComboBox8.Text}
                                       dialog.Button2.PerformClick()
                                   End Sub)
        Click("Tools", "TitleBlock Configuration")
        Assert.Equal({"Name", "(Don't Use)", "Version"}, shown)
    End Sub

    <Fact>
    Public Sub CheckOutWritesTheFileIntoTheWorkingFolderAndMarksItAndCancelChangesNothing()
        Start()
        SelectFolder("Designs", "Amplifier")
        Click("Tools", "Check Out")
        SelectFile("AMP.DSN")

        CheckOut(False)
        Assert.Equal({"Check-Out Canceled"}, Messages)
        Assert.False(File.Exists(Working("AMP.DSN")))

        CheckOut(True)
        Assert.Equal(File.ReadAllText(Path.Combine(Root, "Designs", "Amplifier", "AMP.DSN")), File.ReadAllText(Working("AMP.DSN")))
        SelectFolder("Designs", "Amplifier")
        Assert.True(DrawnRed(0))
        Assert.Single(Messages)
    End Sub

    <Fact>
    Public Sub TitleBlockSyncRunsTheScriptWithTheMappedValuesAndNotUsedForSkippedFields()
        ' Stubs goes into CDSROOT and first on PATH, so the program the sync starts is looked up
        ' in that folder before any installed one.
        Environment.SetEnvironmentVariable("CDSROOT", Stubs)
        Environment.SetEnvironmentVariable("PATH", Stubs & Path.PathSeparator & Environment.GetEnvironmentVariable("PATH"))
        Settings.saved_tb1 = New WS.PropDef With {.Id = 1, .DispName = "Name"}
        Settings.saved_tb3 = New WS.PropDef With {.Id = 3, .DispName = "Version"}
        Settings.saved_tb5 = New WS.PropDef With {.Id = 4, .DispName = "Comment"}
        Settings.tb1_skip = 0
        Settings.tb3_skip = 0
        Settings.tb5_skip = 0
        Start()
        SelectFolder("Designs", "Amplifier")
        SelectFile("AMP.DSN")
        ' One check-out and check-in with comment Rev B makes version 2. The first version is made
        ' together with the file's record, and the check-in adds the second.
        CheckOut(True)
        CheckIn(True, "Rev B")
        SelectFolder("Designs", "Amplifier")
        SelectFile("AMP.DSN")

        CheckOut(True, sync:=True)

        Dim design As String = Working("AMP.DSN").Replace("\", "/")
        ' The design path comes first, with forward slashes. Then come tb1 Name AMP.DSN, tb2 as
        ' Not_Used, tb3 Version 2, tb4 as Not_Used, and tb5 Comment with its space turned into an
        ' underscore.
        Assert.Equal({design, "AMP.DSN", "Not_Used", "2", "Not_Used", "Rev_B"}, File.ReadAllLines(design & ".revupdate.txt"))
    End Sub

    ''' <summary>
    ''' Expected quoting follows the Windows command-line rules. For a\"b, the backslash before the
    ''' quote is doubled and the quote is escaped, giving "a\\\"b". C:\dir\ doubles only its last
    ''' backslash, so the closing quote stays a quote. Nothing becomes an empty pair of quotes.
    ''' </summary>
    <Theory>
    <InlineData("a\""b", """a\\\""b""")>
    <InlineData("C:\dir\", """C:\dir\\""")>
    <InlineData(Nothing, """""")>
    Public Sub QuoteArgumentKeepsQuotesAndBackslashesForTheScript(ByVal value As String, ByVal quoted As String)
        ' QuoteArgument is private and Shared on MainForm, so reflection needs NonPublic and
        ' Static, and Invoke gets Nothing as its target.
        Dim quote As MethodInfo = GetType(MainForm).GetMethod("QuoteArgument", BindingFlags.NonPublic Or BindingFlags.Static)
        Assert.Equal(quoted, quote.Invoke(Nothing, {value}))
    End Sub

    <Fact>
    Public Sub CheckInStoresTheLocalCopyAsANewVersionWithItsCommentAndCancelChangesNothing()
        Start()
        SelectFolder("Designs", "Amplifier")
        SelectFile("AMP.DSN")
        CheckOut(True)
        File.WriteAllText(Working("AMP.DSN"), "edited")

        ' The cancelled check-in must leave the file checked out. Once the folder is listed again,
        ' index 0, AMP.DSN, which sorts before AMP.OPJ, is still expected to be drawn red.
        CheckIn(False, "not this")
        SelectFolder("Designs", "Amplifier")
        Click("Tools", "Check In")
        Assert.True(DrawnRed(0))

        SelectFile("AMP.DSN")
        CheckIn(True, "Rev B")
        SelectFolder("Designs", "Amplifier")
        Assert.False(DrawnRed(0))
        Assert.Equal("edited", File.ReadAllText(Path.Combine(Root, "Designs", "Amplifier", "AMP.DSN")))
        Dim latest As WS.File = CType(FileList().Items(0), ListBoxFileItem).File
        Assert.Equal({"Rev B"}, ServiceManager.GetDocumentService().GetProperties({latest.Id}, {4}).Select(Function(p) p.Val))
        ' A cancelled check-out shows Check-Out Canceled, but neither the cancelled check-in nor
        ' the successful one leaves a message.
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub RefusedCheckOutAndCheckInShowTheError()
        Start()
        SelectFolder("Designs", "Power")
        SelectFile("PSU.DSN")
        CheckOut(True)
        ' The second Check Out meets a file that is already checked out, and the second Check In
        ' meets one that is no longer checked out. The last Check In follows deleting the working
        ' copy, and each of these three is expected to show the same error.
        CheckOut(True)
        CheckIn(True, "")
        CheckIn(True, "")
        File.Delete(Working("PSU.DSN"))
        CheckIn(True, "")

        Assert.Equal(Enumerable.Repeat("Error: Unable to Complete", 3), Messages)
    End Sub
End Class
