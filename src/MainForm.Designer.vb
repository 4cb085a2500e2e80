<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.m_vaultFileListBox = New System.Windows.Forms.ListBox
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.m_openFileToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.m_addFiletoolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.actionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.m_openFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.m_advancedFindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckInToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CheckOutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.WorkingDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TitleBlockConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.fileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.m_exitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.m_vaultFolderTree = New System.Windows.Forms.TreeView
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DocumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutDesignVaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.contextMenuStrip1.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'm_vaultFileListBox
        '
        Me.m_vaultFileListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, Windows.Forms.AnchorStyles)
        Me.m_vaultFileListBox.ContextMenuStrip = Me.contextMenuStrip1
        Me.m_vaultFileListBox.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.m_vaultFileListBox.Location = New System.Drawing.Point(241, 33)
        Me.m_vaultFileListBox.Name = "m_vaultFileListBox"
        Me.m_vaultFileListBox.Size = New System.Drawing.Size(232, 277)
        Me.m_vaultFileListBox.TabIndex = 9
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_openFileToolStripMenuItem2, Me.m_addFiletoolStripMenuItem2, Me.CheckInToolStripMenuItem, Me.CheckOutToolStripMenuItem})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(139, 92)
        '
        'm_openFileToolStripMenuItem2
        '
        Me.m_openFileToolStripMenuItem2.Name = "m_openFileToolStripMenuItem2"
        Me.m_openFileToolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.m_openFileToolStripMenuItem2.Text = "Open File"
        '
        'm_addFiletoolStripMenuItem2
        '
        Me.m_addFiletoolStripMenuItem2.Name = "m_addFiletoolStripMenuItem2"
        Me.m_addFiletoolStripMenuItem2.Size = New System.Drawing.Size(138, 22)
        Me.m_addFiletoolStripMenuItem2.Text = "Add File ..."
        '
        'CheckInToolStripMenuItem
        '
        Me.CheckInToolStripMenuItem.Name = "CheckInToolStripMenuItem"
        Me.CheckInToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CheckInToolStripMenuItem.Text = "Check In"
        '
        'CheckOutToolStripMenuItem
        '
        Me.CheckOutToolStripMenuItem.Name = "CheckOutToolStripMenuItem"
        Me.CheckOutToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CheckOutToolStripMenuItem.Text = "Check Out"
        '
        'actionsToolStripMenuItem
        '
        Me.actionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_openFileToolStripMenuItem, Me.m_advancedFindToolStripMenuItem, Me.CheckInToolStripMenuItem1, Me.CheckOutToolStripMenuItem1, Me.WorkingDirectoryToolStripMenuItem, Me.TitleBlockConfigurationToolStripMenuItem})
        Me.actionsToolStripMenuItem.Name = "actionsToolStripMenuItem"
        Me.actionsToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.actionsToolStripMenuItem.Text = "Tools"
        '
        'm_openFileToolStripMenuItem
        '
        Me.m_openFileToolStripMenuItem.Name = "m_openFileToolStripMenuItem"
        Me.m_openFileToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.m_openFileToolStripMenuItem.Text = "Open File"
        '
        'm_advancedFindToolStripMenuItem
        '
        Me.m_advancedFindToolStripMenuItem.Name = "m_advancedFindToolStripMenuItem"
        Me.m_advancedFindToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.m_advancedFindToolStripMenuItem.Text = "Search Design Vault"
        '
        'CheckInToolStripMenuItem1
        '
        Me.CheckInToolStripMenuItem1.Name = "CheckInToolStripMenuItem1"
        Me.CheckInToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.CheckInToolStripMenuItem1.Text = "Check In"
        '
        'CheckOutToolStripMenuItem1
        '
        Me.CheckOutToolStripMenuItem1.Name = "CheckOutToolStripMenuItem1"
        Me.CheckOutToolStripMenuItem1.Size = New System.Drawing.Size(197, 22)
        Me.CheckOutToolStripMenuItem1.Text = "Check Out"
        '
        'WorkingDirectoryToolStripMenuItem
        '
        Me.WorkingDirectoryToolStripMenuItem.Name = "WorkingDirectoryToolStripMenuItem"
        Me.WorkingDirectoryToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.WorkingDirectoryToolStripMenuItem.Text = "Working Directory..."
        '
        'TitleBlockConfigurationToolStripMenuItem
        '
        Me.TitleBlockConfigurationToolStripMenuItem.Name = "TitleBlockConfigurationToolStripMenuItem"
        Me.TitleBlockConfigurationToolStripMenuItem.Size = New System.Drawing.Size(197, 22)
        Me.TitleBlockConfigurationToolStripMenuItem.Text = "TitleBlock Configuration"
        '
        'fileToolStripMenuItem
        '
        Me.fileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m_exitToolStripMenuItem})
        Me.fileToolStripMenuItem.Name = "fileToolStripMenuItem"
        Me.fileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.fileToolStripMenuItem.Text = "File"
        '
        'm_exitToolStripMenuItem
        '
        Me.m_exitToolStripMenuItem.Name = "m_exitToolStripMenuItem"
        Me.m_exitToolStripMenuItem.Size = New System.Drawing.Size(103, 22)
        Me.m_exitToolStripMenuItem.Text = "Exit"
        '
        'm_vaultFolderTree
        '
        Me.m_vaultFolderTree.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), Windows.Forms.AnchorStyles)
        Me.m_vaultFolderTree.ContextMenuStrip = Me.contextMenuStrip1
        Me.m_vaultFolderTree.Location = New System.Drawing.Point(12, 33)
        Me.m_vaultFolderTree.Name = "m_vaultFolderTree"
        Me.m_vaultFolderTree.Size = New System.Drawing.Size(223, 281)
        Me.m_vaultFolderTree.TabIndex = 8
        '
        'menuStrip1
        '
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.fileToolStripMenuItem, Me.actionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(508, 24)
        Me.menuStrip1.TabIndex = 10
        Me.menuStrip1.Text = "menuStrip1"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentationToolStripMenuItem, Me.AboutDesignVaultToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'DocumentationToolStripMenuItem
        '
        Me.DocumentationToolStripMenuItem.Name = "DocumentationToolStripMenuItem"
        Me.DocumentationToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.DocumentationToolStripMenuItem.Text = "Documentation"
        '
        'AboutDesignVaultToolStripMenuItem
        '
        Me.AboutDesignVaultToolStripMenuItem.Name = "AboutDesignVaultToolStripMenuItem"
        Me.AboutDesignVaultToolStripMenuItem.Size = New System.Drawing.Size(188, 22)
        Me.AboutDesignVaultToolStripMenuItem.Text = "About Design Vault..."
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 326)
        Me.Controls.Add(Me.m_vaultFolderTree)
        Me.Controls.Add(Me.menuStrip1)
        Me.Controls.Add(Me.m_vaultFileListBox)
        Me.Name = "MainForm"
        Me.Text = "Design Vault for OrCAD"
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents m_vaultFileListBox As System.Windows.Forms.ListBox
    Private WithEvents contextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Private WithEvents m_openFileToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents m_addFiletoolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents actionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents m_openFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents m_advancedFindToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents fileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents m_exitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents m_vaultFolderTree As System.Windows.Forms.TreeView
    Private WithEvents menuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CheckInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckInToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckOutToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WorkingDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutDesignVaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TitleBlockConfigurationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
