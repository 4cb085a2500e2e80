Imports System.Drawing
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test gets a vault of its own, Designs/Amplifier (AMP.DSN, AMP.OPJ), Designs/Power (PSU.DSN)
''' and an empty Libraries, with the settings pointing at it and a fresh sign-in. Dialogs are
''' answered while the code under test waits on them; message boxes are closed as they open and
''' their texts kept in Messages.
''' </summary>
Public MustInherit Class VaultTest
    Implements IDisposable

    Protected Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs"))
    Protected ReadOnly Server As String = Path.Combine(Path.GetTempPath(), "DesignVaultTest-" & Guid.NewGuid().ToString("N"))
    Protected ReadOnly Root As String = Path.Combine(Server, "Vault")
    Protected ReadOnly Messages As New List(Of String)
    Protected Form As MainForm
    Private ReadOnly m_timers As New List(Of Timer)

    Friend Shared ReadOnly Property Settings As DesignVault.My.MySettings
        Get
            Return DesignVault.My.MySettings.Default
        End Get
    End Property

    Public Sub New()
        For Each vaultPath As String In {"Designs/Amplifier/AMP.DSN", "Designs/Amplifier/AMP.OPJ", "Designs/Power/PSU.DSN", "Libraries/"}
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(Root, vaultPath)))
            If Not vaultPath.EndsWith("/") Then File.WriteAllText(Path.Combine(Root, vaultPath), "bytes of " & vaultPath)
        Next
        Settings.server = Server
        Settings.vault = "Vault"
        Settings.username = "tester"
        Settings.password = ""
        Settings.saved_dir = Path.Combine(Server, "work")
        For i As Integer = 1 To 5
            Settings("tb" & i & "_skip") = 1
            Settings("saved_tb" & i) = Nothing
        Next
        GetType(ServiceManager).GetField("m_mgr", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timers.ForEach(Sub(t) t.Dispose())
        If Form IsNot Nothing Then Form.Dispose()
        Directory.Delete(Server, True)
    End Sub

    ''' <summary>
    ''' Builds and shows the main window as the program does at start.
    ''' </summary>
    Protected Function Start() As MainForm
        Answer("MessageBoxForm", Sub(box)
                                     Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                     box.Close()
                                 End Sub, keep:=True)
        Form = New MainForm()
        Form.Show()
        Return Form
    End Function

    ''' <summary>
    ''' Runs action on the next window of the type named that opens (every one, with keep).
    ''' </summary>
    Protected Sub Answer(ByVal typeName As String, ByVal action As Action(Of Form), Optional ByVal keep As Boolean = False)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim found As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = typeName AndAlso f.Visible)
                                   If found Is Nothing Then Return
                                   If Not keep Then timer.Stop()
                                   action(found)
                               End Sub
        m_timers.Add(timer)
        timer.Start()
    End Sub

    ''' <summary>
    ''' The dialog behind a common dialog's window (Mono shows one as a form).
    ''' </summary>
    Protected Shared Function DialogOf(ByVal window As Form) As CommonDialog
        Return CType(window.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(window), CommonDialog)
    End Function

    Protected Shared Function Find(Of T As Control)(ByVal parent As Control, ByVal match As Func(Of T, Boolean)) As T
        For Each child As Control In parent.Controls
            If TypeOf child Is T AndAlso match(CType(child, T)) Then Return CType(child, T)
            Dim inner As T = Find(Of T)(child, match)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Protected Function Tree() As TreeView
        Return CType(Form.Controls("m_vaultFolderTree"), TreeView)
    End Function

    Protected Function FileList() As ListBox
        Return CType(Form.Controls("m_vaultFileListBox"), ListBox)
    End Function

    Protected Function Items() As String()
        Return FileList().Items.Cast(Of Object)().Select(Function(item) item.ToString()).ToArray()
    End Function

    ''' <summary>
    ''' Clicks a main menu item by its texts, or a context menu item by its one text.
    ''' </summary>
    Protected Sub Click(ByVal ParamArray texts As String())
        Dim menuItems As ToolStripItemCollection = If(texts.Length = 1, Tree().ContextMenuStrip.Items, CType(Form.Controls("menuStrip1"), MenuStrip).Items)
        For Each text As String In texts
            Dim item As ToolStripMenuItem = menuItems.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
            If text Is texts.Last() Then item.PerformClick() Else menuItems = item.DropDownItems
        Next
    End Sub

    ''' <summary>
    ''' Selects the folder at the path of names below "$", expanding the way there.
    ''' </summary>
    Protected Sub SelectFolder(ByVal ParamArray names As String())
        Dim node As TreeNode = Tree().Nodes(0)
        For Each name As String In names
            node.Expand()
            node = node.Nodes.Cast(Of TreeNode)().Single(Function(n) n.Text = name)
        Next
        Tree().SelectedNode = Nothing
        Tree().SelectedNode = node
    End Sub

    Protected Sub SelectFile(ByVal name As String)
        FileList().SelectedIndex = Array.IndexOf(Items(), name)
    End Sub

    ''' <summary>
    ''' Whether the list draws its entry at index in red.
    ''' </summary>
    Protected Function DrawnRed(ByVal index As Integer) As Boolean
        Dim list As ListBox = FileList()
        Using picture As New Bitmap(list.Width, list.Height)
            list.DrawToBitmap(picture, New Rectangle(Point.Empty, list.Size))
            Dim entry As Rectangle = list.GetItemRectangle(index)
            For x As Integer = entry.Left To entry.Right - 1
                For y As Integer = entry.Top To entry.Bottom - 1
                    Dim c As Color = picture.GetPixel(x, y)
                    If c.R > 200 AndAlso c.G < 80 AndAlso c.B < 80 Then Return True
                Next
            Next
        End Using
        Return False
    End Function
End Class
