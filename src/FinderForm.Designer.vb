<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FinderForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.m_searchText = New System.Windows.Forms.TextBox
        Me.m_findButton = New System.Windows.Forms.Button
        Me.m_resultsListBox = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Name contains:"
        '
        'm_searchText
        '
        Me.m_searchText.Location = New System.Drawing.Point(98, 12)
        Me.m_searchText.Name = "m_searchText"
        Me.m_searchText.Size = New System.Drawing.Size(193, 20)
        Me.m_searchText.TabIndex = 1
        '
        'm_findButton
        '
        Me.m_findButton.Location = New System.Drawing.Point(297, 10)
        Me.m_findButton.Name = "m_findButton"
        Me.m_findButton.Size = New System.Drawing.Size(75, 23)
        Me.m_findButton.TabIndex = 2
        Me.m_findButton.Text = "Find"
        Me.m_findButton.UseVisualStyleBackColor = True
        '
        'm_resultsListBox
        '
        Me.m_resultsListBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, Windows.Forms.AnchorStyles)
        Me.m_resultsListBox.Location = New System.Drawing.Point(12, 41)
        Me.m_resultsListBox.Name = "m_resultsListBox"
        Me.m_resultsListBox.Size = New System.Drawing.Size(360, 212)
        Me.m_resultsListBox.TabIndex = 3
        '
        'FinderForm
        '
        Me.AcceptButton = Me.m_findButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 264)
        Me.Controls.Add(Me.m_resultsListBox)
        Me.Controls.Add(Me.m_findButton)
        Me.Controls.Add(Me.m_searchText)
        Me.Controls.Add(Me.Label1)
        Me.Name = "FinderForm"
        Me.Text = "Search Design Vault"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents m_searchText As System.Windows.Forms.TextBox
    Friend WithEvents m_findButton As System.Windows.Forms.Button
    Friend WithEvents m_resultsListBox As System.Windows.Forms.ListBox
End Class
