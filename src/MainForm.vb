' Main window of a vault client: a folder tree loaded level by level drives a file list, and menu
' handlers open, add, check out and check in the selected file through the document service
' obtained from ServiceManager. Selecting a tree node refreshes the list. The check-out and
' check-in paths read the Folder from the selected node and the File from the selected list entry,
' so they depend on that selection. Check-out writes the returned bytes into the working directory
' kept in My.Settings, looks up five configurable properties of the file, and can pass them to a
' Tcl script. Check-in reads the same local path back and sends its bytes to the service.
Imports DesignVault.ServiceManager

Public Class MainForm

    ''' <summary>
    ''' Read once when the form is created, so a later change to the environment variable is not
    ''' seen here. If it is unset, the script path built in OrCADCheckout starts with /Design_Vault.
    ''' </summary>
    Private CDSROOT As String = Environment.GetEnvironmentVariable("CDSROOT")
    ''' <summary>
    ''' Check-out and check-in both use this as the folder that holds local copies.
    ''' WorkingDirectoryToolStripMenuItem_Click replaces it and saves it.
    ''' </summary>
    Private workingdirectory As String = My.Settings.saved_dir
    ''' <summary>
    ''' Property definitions for the five title-block slots. OrCADCheckout reloads all five from
    ''' My.Settings before it reads them, so the values set here at construction are never the ones
    ''' used.
    ''' </summary>
    Private Props_1 As Autodesk.Connectivity.WebServices.PropDef = My.Settings.saved_tb1
    Private Props_2 As Autodesk.Connectivity.WebServices.PropDef = My.Settings.saved_tb2
    Private Props_3 As Autodesk.Connectivity.WebServices.PropDef = My.Settings.saved_tb3
    Private Props_4 As Autodesk.Connectivity.WebServices.PropDef = My.Settings.saved_tb4
    Private Props_5 As Autodesk.Connectivity.WebServices.PropDef = My.Settings.saved_tb5

    Private m_docSvc As _DocumentService
    Private propSvc As Autodesk.Connectivity.WebServices.PropertyService

    Public Sub New()
        InitializeComponent()
        ' Every vault call in this form goes through this service, so it must be set before the
        ' tree is built just below.
        m_docSvc = ServiceManager.GetDocumentService()

        ' Get the root folder and populate the first level
        ' of child folders.
        Dim rootFldr As Autodesk.Connectivity.WebServices.Folder = m_docSvc.GetFolderRoot()
        Dim rootNode As TreeNode = New TreeNode(rootFldr.FullName)
        rootNode.Tag = rootFldr
        m_vaultFolderTree.Nodes.Add(rootNode)
        ' Only the root's direct children are loaded here. m_vaultFolderTree_BeforeExpand fetches
        ' deeper levels, always one level ahead of what is shown.
        AddChildFolders(rootNode)

    End Sub

    ''' <summary>
    ''' Loads the direct child folders of the node's Folder as nodes with no children of their own,
    ''' so the Tag must hold a Folder. Whether a node is already loaded is judged by count. A folder
    ''' with three children and three nodes is skipped, and a folder with no children and no nodes
    ''' returns at once without a service call.
    ''' </summary>
    Private Sub AddChildFolders(ByVal parentNode As TreeNode)
        Dim parentFolder As Autodesk.Connectivity.WebServices.Folder = CType(parentNode.Tag, Autodesk.Connectivity.WebServices.Folder)

        ' If we already loaded the data for this folder,
        ' don't do it again.
        If parentFolder.NumClds = parentNode.Nodes.Count Then
            Return
        End If

        ' Load the folder's child folders.
        ' Clobber the dummy node.
        parentNode.Nodes.Clear()

        ' Existing nodes were cleared above, so a second call after the counts diverge rebuilds
        ' the list instead of adding duplicates.
        Dim childFolders As Autodesk.Connectivity.WebServices.Folder() = m_docSvc.GetFoldersByParentId(parentFolder.Id, False)

        ' Create tree nodes for each child folder.
        For Each childFolder As Autodesk.Connectivity.WebServices.Folder In childFolders
            Dim node As TreeNode = New TreeNode(childFolder.Name)
            node.Tag = childFolder
            parentNode.Nodes.Add(node)
        Next childFolder
    End Sub

    ''' <summary>
    ''' Rebuilds the file list from the latest file versions in the selected folder. BeginUpdate and
    ''' EndUpdate bracket the whole rebuild so the box repaints once. With no selected node the list
    ''' is left empty and SelectionMode is not changed.
    ''' </summary>
    Private Sub UpdateVaultFileListBox()

        m_vaultFileListBox.BeginUpdate()
        m_vaultFileListBox.Items.Clear()
        Dim selNode As TreeNode = m_vaultFolderTree.SelectedNode

        If Not selNode Is Nothing Then
            Dim selFolder As Autodesk.Connectivity.WebServices.Folder = CType(selNode.Tag, Autodesk.Connectivity.WebServices.Folder)
            Dim files As Autodesk.Connectivity.WebServices.File() = m_docSvc.GetLatestFilesByFolderId(selFolder.Id, False)

            If Not files Is Nothing AndAlso files.Length > 0 Then

                For Each file As Autodesk.Connectivity.WebServices.File In files

                    ' Each entry is drawn in its own colour by m_vaultFileListBox_DrawItem: red for
                    ' a checked-out file, black for the others.
                    m_vaultFileListBox.Items.Add(New ListBoxFileItem(file))

                Next file

                m_vaultFileListBox.SelectionMode = SelectionMode.One

            Else
                ' The placeholder is a plain String, not a ListBoxFileItem. Turning selection off
                ' keeps SelectedIndex at -1, so OpenFile and the check-out and check-in paths,
                ' which cast SelectedItem, skip it.
                m_vaultFileListBox.SelectionMode = SelectionMode.None
                m_vaultFileListBox.Items.Add("<< no files >>")
            End If
        End If

        m_vaultFileListBox.EndUpdate()

    End Sub

    ''' <summary>
    ''' Builds a subtree from a map of parent file Id to child files, recursing so that each child
    ''' gets its own children. With 1 -&gt; [2, 3] and 2 -&gt; [4], node 1 gets children 2 and 3,
    ''' and node 2 gets 4. A file listed under two parents gets a node under each. The parent's Tag
    ''' must be a File.
    ''' </summary>
    Private Sub AddChildAssociation(ByVal parentNode As TreeNode, ByVal associationsByFile As System.Collections.Generic.Dictionary(Of Long, System.Collections.Generic.List(Of Autodesk.Connectivity.WebServices.File)))
        Dim parentFile As Autodesk.Connectivity.WebServices.File = DirectCast(parentNode.Tag, Autodesk.Connectivity.WebServices.File)

        ' Add child associations to this node.
        If associationsByFile.ContainsKey(parentFile.Id) Then
            Dim childFiles As System.Collections.Generic.List(Of Autodesk.Connectivity.WebServices.File) = associationsByFile(parentFile.Id)
            For Each childFile As Autodesk.Connectivity.WebServices.File In childFiles
                Dim node As TreeNode = New TreeNode(childFile.Name)
                node.Tag = childFile
                parentNode.Nodes.Add(node)
                ' recurse
                AddChildAssociation(node, associationsByFile)
            Next childFile
        End If
    End Sub

    ''' <summary>
    ''' The cast runs only when an entry is selected. The placeholder entry cannot be selected,
    ''' because UpdateVaultFileListBox turns selection off for it.
    ''' </summary>
    Private Sub OpenFile()
        If m_vaultFileListBox.SelectedIndex >= 0 Then
            Dim fileItem As ListBoxFileItem = CType(m_vaultFileListBox.SelectedItem, ListBoxFileItem)
            OpenFileCommand.Execute(fileItem.File)
        End If
    End Sub

    ''' <summary>
    ''' Passes each picked path, together with the selected folder's Id, to AddFileCommand and
    ''' refreshes the list after every file, so earlier additions are already shown if a later one
    ''' throws. Without a selected folder node nothing happens.
    ''' </summary>
    Private Sub AddFile()
        Dim selNode As TreeNode = m_vaultFolderTree.SelectedNode
        If Not selNode Is Nothing Then
            Dim selFolder As Autodesk.Connectivity.WebServices.Folder = CType(selNode.Tag, Autodesk.Connectivity.WebServices.Folder)
            Dim dlg As OpenFileDialog = New OpenFileDialog
            dlg.Multiselect = True
            If (dlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
                For Each filePath As String In dlg.FileNames
                    AddFileCommand.Execute(filePath, selFolder.Id)
                    UpdateVaultFileListBox()
                Next filePath
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shown modelessly, so the main form stays usable and several search windows can be open at
    ''' once.
    ''' </summary>
    Private Sub AdvancedSearch()
        Dim frm As FinderForm = New FinderForm
        frm.Show()
    End Sub

    ''' <summary>
    ''' Before a node opens, loads the children of each of its children, so those nodes get subnodes
    ''' and show expand markers. AddChildFolders skips nodes whose count already matches, so
    ''' expanding again makes no service calls for them.
    ''' </summary>
    Private Sub m_vaultFolderTree_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles m_vaultFolderTree.BeforeExpand
        Me.m_vaultFolderTree.BeginUpdate()
        Dim parentNode As TreeNode
        For Each parentNode In e.Node.Nodes
            AddChildFolders(parentNode)
        Next parentNode
        Me.m_vaultFolderTree.EndUpdate()
    End Sub

    ''' <summary>
    ''' Does nothing unless a file entry is selected in the list, which also means a folder node is
    ''' selected. The file is written to the working folder under its vault name.
    ''' </summary>
    Private Sub OrCADCheckout()
        If m_vaultFileListBox.SelectedIndex < 0 Then Return
        Dim b_myBytes As Byte()
        ' Local copies go straight into the working folder under the vault file name, so two vault
        ' files with the same name in different folders share one local path.
        Dim mydir As String = workingdirectory & "\"
        Dim myfile As String

        Dim selNode As TreeNode = m_vaultFolderTree.SelectedNode
        Dim selFolder As Autodesk.Connectivity.WebServices.Folder = CType(selNode.Tag, Autodesk.Connectivity.WebServices.Folder)

        Dim fileItem As ListBoxFileItem = CType(m_vaultFileListBox.SelectedItem, ListBoxFileItem)
        Dim vaultFile As Autodesk.Connectivity.WebServices.File = fileItem.File

        Dim outFile As String = mydir & vaultFile.Name

        ' Reloaded on each check-out so that definitions saved to My.Settings after the form
        ' opened are used.
        Props_1 = My.Settings.saved_tb1
        Props_2 = My.Settings.saved_tb2
        Props_3 = My.Settings.saved_tb3
        Props_4 = My.Settings.saved_tb4
        Props_5 = My.Settings.saved_tb5

        Dim strcadinfo As String
        Dim strproj As String
        Dim strcell As String
        Dim strview As String
        Dim strlibpath As String
        Dim strtechname As String

        ' Single-element arrays reused for every GetProperties call below; only myProp(0) changes
        ' between calls.
        Dim myFilesId = New Long() {0}
        myFilesId(0) = vaultFile.Id

        Dim myProp = New Long() {0}

        Dim cdsrootfile As String
        Dim myprops As Autodesk.Connectivity.WebServices.PropInst()
        Dim myprops1 As Autodesk.Connectivity.WebServices.PropInst()
        Dim myprops2 As Autodesk.Connectivity.WebServices.PropInst()
        Dim myprops3 As Autodesk.Connectivity.WebServices.PropInst()
        Dim myprops4 As Autodesk.Connectivity.WebServices.PropInst()

        Dim checkout_comment As String
        Dim escapeflag As Integer

        Dim myForm2 As New CheckoutComment
        myForm2.ShowDialog()

        checkout_comment = myForm2.getcomment
        ' An escaper value of 0 means the dialog was cancelled. titleupdate decides below whether
        ' the Tcl script runs after a successful check-out.
        escapeflag = myForm2.escaper()

        Dim checkTBflag As Boolean
        checkTBflag = myForm2.titleupdate()

        Dim tclupdate As String
        If escapeflag = 0 Then
            MsgBox("Check-Out Canceled")
        Else

            Try

                ' The bytes that CheckoutFile returns in b_myBytes are written to outFile,
                ' replacing any file already at that path.
                m_docSvc.CheckoutFile(selFolder.Id, vaultFile.Id, 0, System.Environment.MachineName, mydir, checkout_comment, True, True, b_myBytes)
                System.IO.File.WriteAllBytes(outFile, b_myBytes)
                Dim extension As String = System.IO.Path.GetExtension(vaultFile.Name)

                If extension = ".DSN" Then
                End If

            Catch ex As Exception
                ' A failed check-out stops here, so no lookups or script run on a missing or stale copy.
                MsgBox("Error: Unable to Complete")
                Return
            End Try

            ' All five slots follow the same pattern. A tbN_skip setting of 1 gives Not_Used.
            ' Otherwise the file's value for that property definition is read and its spaces
            ' become underscores, so Main Board becomes Main_Board. An empty result or a Nothing
            ' value throws inside the Try and also gives Not_Used. The GetProperties call itself
            ' sits outside the Try, so a service error there is not handled in this method.
            If My.Settings.tb1_skip = 1 Then
                strtechname = "Not_Used"
            Else

                myProp(0) = Props_1.Id
                myprops = m_docSvc.GetProperties(myFilesId, myProp)
                Try
                    strtechname = myprops(0).Val
                    strtechname = strtechname.Replace(" ", "_")
                Catch ex As Exception
                    strtechname = "Not_Used"
                End Try

            End If
            If My.Settings.tb2_skip = 1 Then
                strcell = "Not_Used"
            Else

                myProp(0) = Props_2.Id
                myprops1 = m_docSvc.GetProperties(myFilesId, myProp)
                Try
                    strcell = myprops1(0).Val
                    strcell = strcell.Replace(" ", "_")
                Catch ex As Exception
                    strcell = "Not_Used"
                End Try

            End If
            If My.Settings.tb3_skip = 1 Then
                strview = "Not_Used"

            Else

                myProp(0) = Props_3.Id
                myprops2 = m_docSvc.GetProperties(myFilesId, myProp)
                Try
                    strview = myprops2(0).Val
                    strview = strview.Replace(" ", "_")
                Catch ex As Exception
                    strview = "Not_Used"
                End Try
            End If

            If My.Settings.tb4_skip = 1 Then
                strproj = "Not_Used"
            Else

                myProp(0) = Props_4.Id
                myprops3 = m_docSvc.GetProperties(myFilesId, myProp)
                Try
                    strproj = myprops3(0).Val
                    strproj = strproj.Replace(" ", "_")
                Catch ex As Exception
                    strproj = "Not_Used"
                End Try
            End If

            If My.Settings.tb5_skip = 1 Then
                strlibpath = "Not_Used"
            Else

                myProp(0) = Props_5.Id
                myprops4 = m_docSvc.GetProperties(myFilesId, myProp)
                Try
                    strlibpath = myprops4(0).Val
                    strlibpath = strlibpath.Replace(" ", "_")
                Catch ex As Exception
                    strlibpath = "Not_Used"
                End Try

            End If


            ' Backslashes from CDSROOT are turned into forward slashes, so C:\Tools gives
            ' C:/Tools/Design_Vault/revupdate.tcl.
            cdsrootfile = CDSROOT & "/Design_Vault/revupdate.tcl"
            cdsrootfile = cdsrootfile.Replace("\", "/")

            Dim tclrun As String

            If checkTBflag = True Then

                ' Arguments are positional: the script, the local file path with forward slashes,
                ' then slots 1 to 5 in order. QuoteArgument wraps each one, so spaces or quotes in
                ' a value keep it a single argument. Shell waits for tclsh to exit, so the form is
                ' blocked until the script finishes.
                tclupdate = "tclsh.exe " + QuoteArgument(cdsrootfile) + " " + QuoteArgument(outFile.Replace("\", "/")) + " " + QuoteArgument(strtechname) + " " + QuoteArgument(strcell) + " " + QuoteArgument(strview) + " " + QuoteArgument(strproj) + " " + QuoteArgument(strlibpath)
                Shell(tclupdate, AppWinStyle.NormalFocus, True)
            End If

        End If


    End Sub

    ''' <summary>
    ''' Quotes one argument by the Windows command-line rules, counting backslashes and emitting
    ''' them only once the next character is known. Before a quote, n backslashes become 2n+1 and
    ''' the quote follows. Before any other character they stay n, and at the end they become 2n
    ''' before the closing quote. For example, a\"b becomes "a\\\"b" and C:\dir\ becomes "C:\dir\\".
    ''' Nothing is treated as empty and gives a pair of quotes.
    ''' </summary>
    Private Shared Function QuoteArgument(ByVal value As String) As String
        Dim sb As New System.Text.StringBuilder("""")
        Dim backslashes As Integer = 0
        For Each c As Char In If(value, String.Empty)
            If c = "\"c Then
                backslashes += 1
            ElseIf c = """"c Then
                sb.Append("\"c, backslashes * 2 + 1)
                backslashes = 0
                sb.Append(c)
            Else
                sb.Append("\"c, backslashes)
                backslashes = 0
                sb.Append(c)
            End If
        Next c
        sb.Append("\"c, backslashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Does nothing unless a file entry is selected. The local copy is read before the comment
    ''' dialog, inside the Try, so a missing file shows the handler's message below.
    ''' </summary>
    Private Sub OrCADCheckin()
        If m_vaultFileListBox.SelectedIndex < 0 Then Return
        Dim mydir As String = workingdirectory & "\"
        Dim dt As DateTime = Now()

        Dim selNode As TreeNode = m_vaultFolderTree.SelectedNode
        Dim selFolder As Autodesk.Connectivity.WebServices.Folder = CType(selNode.Tag, Autodesk.Connectivity.WebServices.Folder)

        Dim fileItem As ListBoxFileItem = CType(m_vaultFileListBox.SelectedItem, ListBoxFileItem)
        Dim vaultFile As Autodesk.Connectivity.WebServices.File = fileItem.File


        Dim outFile As String = mydir & vaultFile.Name

        Try
            Dim myBytes As Byte() = System.IO.File.ReadAllBytes(outFile)

            Dim myForm2 As New CheckinComment
            myForm2.ShowDialog()

            Dim checkin_comment As String
            Dim escapeflag2 As Integer

            checkin_comment = myForm2.getcomment
            escapeflag2 = myForm2.escaper

            If escapeflag2 = 0 Then
                ' Reached only when escaper returns 0. The local file's last write time is sent
                ' with its bytes, while the name, file class and hidden flag come from the vault
                ' record rather than from the local file.
                m_docSvc.CheckinFile(vaultFile.MasterId, checkin_comment, False, System.IO.File.GetLastWriteTime(mydir + vaultFile.Name), Nothing, Nothing, Nothing, Nothing, Nothing, False, vaultFile.Name, vaultFile.FileClass, vaultFile.Hidden, myBytes)

            End If


        Catch ex As Exception
            ' Reached for a missing or locked local copy as well as for any error from the service
            ' call.
            MsgBox("Error: Unable to Complete")
        End Try
    End Sub

    ''' <summary>
    ''' Checks in from the fixed folder C:\Design_Vault\ rather than the working directory, with a
    ''' comment built from fixed text and the current time. There is no selection guard, so a folder
    ''' node and a file entry must be selected before this is called.
    ''' </summary>
    Private Sub OrCADCheckin_tool()
        Dim myBytes As Byte()
        Dim mydir As String = "C:\Design_Vault\"

        Dim dt As DateTime = Now()

        Dim selNode As TreeNode = m_vaultFolderTree.SelectedNode
        Dim selFolder As Autodesk.Connectivity.WebServices.Folder = CType(selNode.Tag, Autodesk.Connectivity.WebServices.Folder)
        Dim fileItem As ListBoxFileItem = CType(m_vaultFileListBox.SelectedItem, ListBoxFileItem)
        Dim vaultFile As Autodesk.Connectivity.WebServices.File = fileItem.File

        Dim dlg As OpenFileDialog = New OpenFileDialog
        dlg.Multiselect = False

        If (dlg.ShowDialog = Windows.Forms.DialogResult.OK) Then
            For Each filePath As String In dlg.FileNames
            Next filePath
        End If

        m_docSvc.CheckinFile(vaultFile.MasterId, "Design Vault Check-In - " & dt, False, System.IO.File.GetLastWriteTime(mydir + vaultFile.Name), Nothing, Nothing, Nothing, Nothing, Nothing, False, vaultFile.Name, vaultFile.FileClass, vaultFile.Hidden, myBytes)


    End Sub

    ''' <summary>
    ''' Each tree selection reloads the file list, and check-out and check-in read their folder from
    ''' this same selection.
    ''' </summary>
    Private Sub m_vaultFolderTree_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles m_vaultFolderTree.AfterSelect
        UpdateVaultFileListBox()
    End Sub

    ''' <summary>
    ''' Draws each entry using its ToString text. Checked-out files are red. Every other entry uses
    ''' the default colour, including the no-files placeholder, which TryCast turns into Nothing.
    ''' Index is -1 when the box is empty, hence the early return.
    ''' </summary>
    Private Sub m_vaultFileListBox_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles m_vaultFileListBox.DrawItem
        If e.Index < 0 Then Return
        Dim fileItem As ListBoxFileItem = TryCast(m_vaultFileListBox.Items(e.Index), ListBoxFileItem)
        Dim foreColor As Color = If(fileItem IsNot Nothing AndAlso fileItem.File.CheckedOut, Color.Red, e.ForeColor)
        e.DrawBackground()
        TextRenderer.DrawText(e.Graphics, m_vaultFileListBox.Items(e.Index).ToString(), e.Font, e.Bounds, foreColor, TextFormatFlags.Left)
    End Sub

    Private Sub m_vaultFileListBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_vaultFileListBox.SelectedIndexChanged
    End Sub

    Private Sub m_exitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_exitToolStripMenuItem.Click
        Me.Dispose()
    End Sub

    Private Sub m_openFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_openFileToolStripMenuItem.Click
        If m_vaultFileListBox.SelectedIndex >= 0 Then
            Dim fileItem As ListBoxFileItem = CType(m_vaultFileListBox.SelectedItem, ListBoxFileItem)
            OpenFileCommand.Execute(fileItem.File)
        End If
    End Sub

    Private Sub m_openFileToolStripMenuItem_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles m_openFileToolStripMenuItem.Paint
        ' The enabled state is recomputed on every paint of the item, so it follows the list
        ' selection without a separate handler.
        m_openFileToolStripMenuItem.Enabled = m_vaultFileListBox.SelectedIndex >= 0
    End Sub

    Private Sub m_addFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddFile()
    End Sub

    Private Sub m_addFileToolStripMenuItem_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)
    End Sub

    Private Sub m_vaultFileListBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_vaultFileListBox.DoubleClick
        OpenFile()
    End Sub

    Private Sub m_advancedFindToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_advancedFindToolStripMenuItem.Click
        AdvancedSearch()
    End Sub

    Private Sub m_openFileToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_openFileToolStripMenuItem2.Click
        OpenFile()
    End Sub

    Private Sub m_addFiletoolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_addFiletoolStripMenuItem2.Click
        AddFile()
    End Sub

    Private Sub CheckInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInToolStripMenuItem.Click
        OrCADCheckin()
    End Sub

    Private Sub CheckInToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckInToolStripMenuItem1.Click
        OrCADCheckin()
    End Sub

    Private Sub menuStrip1_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles menuStrip1.ItemClicked

    End Sub

    Private Sub CheckOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOutToolStripMenuItem.Click
        ' CreateDirectory also creates any missing parent folders, so a nested working path is
        ' made in one step before OrCADCheckout writes into it.
        If Not System.IO.Directory.Exists(workingdirectory) Then
            System.IO.Directory.CreateDirectory(workingdirectory)
        End If

        OrCADCheckout()


    End Sub

    Private Sub CheckOutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckOutToolStripMenuItem1.Click

        If Not System.IO.Directory.Exists(workingdirectory) Then
            System.IO.Directory.CreateDirectory(workingdirectory)
        End If

        OrCADCheckout()
    End Sub

    Private Sub contextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles contextMenuStrip1.Opening

    End Sub

    ''' <summary>
    ''' The new folder is saved to My.Settings straight away. Later check-outs and check-ins use the
    ''' updated field, while files already copied to the old folder stay where they are.
    ''' </summary>
    Private Sub WorkingDirectoryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WorkingDirectoryToolStripMenuItem.Click
        Dim dlgFolder As New FolderBrowserDialog
        With dlgFolder
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = workingdirectory
            .Description = "Select the source directory"
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                workingdirectory = .SelectedPath
                My.Settings.saved_dir = workingdirectory
                My.Settings.Save()
            End If
        End With
    End Sub

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub AboutDesignVaultToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutDesignVaultToolStripMenuItem.Click
        Dim myAbout As AboutBox = New AboutBox()
        myAbout.ShowDialog()

    End Sub

    ''' <summary>
    ''' Here an escaper value of 1 means the dialog was confirmed. Only then are the five Setup
    ''' values stored as the tbN_skip flags that OrCADCheckout compares with 1.
    ''' </summary>
    Private Sub TitleBlockConfigurationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TitleBlockConfigurationToolStripMenuItem.Click
        Dim myForm3 As New Titleblockconfig
        myForm3.ShowDialog()
        If myForm3.escaper = 1 Then
            My.Settings.tb1_skip = myForm3.Setup1
            My.Settings.tb2_skip = myForm3.Setup2
            My.Settings.tb3_skip = myForm3.Setup3
            My.Settings.tb4_skip = myForm3.Setup4
            My.Settings.tb5_skip = myForm3.Setup5
            My.Settings.Save()

        End If
    End Sub

End Class
