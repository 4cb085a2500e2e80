''' <summary>
''' Lets the user choose up to five server property definitions, one per combo box, and stores the
''' choices in the application settings. The constructor fetches all definitions through the
''' document service and fills each box with them sorted by display name, plus a trailing "(Don't
''' Use)" entry, preselecting the saved value. Button1 maps each chosen string back to a definition
''' from a fresh fetch, saves the five results, sets the flag and closes. Callers read escaper
''' afterwards to learn whether settings were saved, and Setup1 to Setup5 to learn which fields are
''' unused.
''' </summary>
Public Class Titleblockconfig
    
    ''' <summary>
    ''' Document service wrapper; its calls are retried once after a fresh login when the server
    ''' reports error code 300.
    ''' </summary>
    Private m_docSvc As _DocumentService
    ''' <summary>
    ''' Starts at 0 and becomes 1 only when Button1 saves, so after the form closes escaper tells a
    ''' save apart from a cancel.
    ''' </summary>
    Private flag As Integer = 0
    ''' <summary>
    ''' Definitions resolved for fields 1 to 5 by Button1_Click; each stays Nothing when its field
    ''' is "(Don't Use)" or matches no server definition.
    ''' </summary>
    Private Titlevariable1 As Autodesk.Connectivity.WebServices.PropDef
    Private Titlevariable2 As Autodesk.Connectivity.WebServices.PropDef
    Private Titlevariable3 As Autodesk.Connectivity.WebServices.PropDef
    Private Titlevariable4 As Autodesk.Connectivity.WebServices.PropDef
    Private Titlevariable5 As Autodesk.Connectivity.WebServices.PropDef
    Private Skipper As Integer
    Private temp As String

    ''' <summary>
    ''' InitializeComponent must run before the combo boxes are filled, since it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        m_docSvc = ServiceManager.GetDocumentService
        InitializePropertyComboBox()
    End Sub
    ''' <summary>
    ''' One server call supplies the list for all five boxes. If it returns Nothing or an empty
    ''' array, every box keeps its designer items and gets no "(Don't Use)" entry.
    ''' </summary>
    Private Sub InitializePropertyComboBox()
        Dim propDefs As Autodesk.Connectivity.WebServices.PropDef() = _
           m_docSvc.GetAllPropertyDefinitions()

        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            ' Sorts by display name with the culture-aware sorter; the later sorts on the same
            ' array give the same order.
            Array.Sort(propDefs, New PropertyDefinitionSorter())

            ' BeginUpdate holds off repainting until EndUpdate, while the list is rebuilt.
            ComboBox6.BeginUpdate()
            ComboBox6.Items.Clear()

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            For Each propDef In propDefs
                Dim pdi As New ListBoxPropDefItem(propDef)
                ' Only the display string is stored, not the definition, so Button1_Click must
                ' match text to find the definition again.
                ComboBox6.Items.Add(pdi.ToString())

            Next propDef

            ' Added after the loop, so it is always the last entry, below the sorted names.
            ComboBox6.Items.Add("(Don't Use)")
            Try
                ' A missing saved setting is Nothing, so reading DispName throws and the catch
                ' selects "(Don't Use)" instead.
                ComboBox6.SelectedItem = My.Settings.saved_tb1.DispName
            Catch ex As Exception
                ComboBox6.SelectedItem = "(Don't Use)"
            End Try
            ComboBox6.EndUpdate()


        End If
        ' Same steps as above for field 2, with its own saved setting.
        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            Array.Sort(propDefs, New PropertyDefinitionSorter())

            ComboBox7.BeginUpdate()
            ComboBox7.Items.Clear()

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            For Each propDef In propDefs
                Dim pdi As New ListBoxPropDefItem(propDef)
                ComboBox7.Items.Add(pdi.ToString())


            Next propDef
            ComboBox7.Items.Add("(Don't Use)")
            Try
                ComboBox7.SelectedItem = My.Settings.saved_tb2.DispName
            Catch ex As Exception
                ComboBox7.SelectedItem = "(Don't Use)"
            End Try

            ComboBox7.EndUpdate()

        End If
        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            Array.Sort(propDefs, New PropertyDefinitionSorter())

            ComboBox8.BeginUpdate()
            ComboBox8.Items.Clear()

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            For Each propDef In propDefs
                Dim pdi As New ListBoxPropDefItem(propDef)
                ComboBox8.Items.Add(pdi.ToString())
            Next propDef
            ComboBox8.Items.Add("(Don't Use)")
            Try
                ComboBox8.SelectedItem = My.Settings.saved_tb3.DispName
            Catch ex As Exception
                ComboBox8.SelectedItem = "(Don't Use)"
            End Try

            ComboBox8.EndUpdate()

        End If
        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            Array.Sort(propDefs, New PropertyDefinitionSorter())

            ComboBox9.BeginUpdate()
            ComboBox9.Items.Clear()

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            For Each propDef In propDefs
                Dim pdi As New ListBoxPropDefItem(propDef)
                ComboBox9.Items.Add(pdi.ToString())
            Next propDef
            ComboBox9.Items.Add("(Don't Use)")
            Try
                ComboBox9.SelectedItem = My.Settings.saved_tb4.DispName
            Catch ex As Exception
                ComboBox9.SelectedItem = "(Don't Use)"
            End Try


            ComboBox9.EndUpdate()

        End If
        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            Array.Sort(propDefs, New PropertyDefinitionSorter())

            ComboBox10.BeginUpdate()
            ComboBox10.Items.Clear()

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            For Each propDef In propDefs
                Dim pdi As New ListBoxPropDefItem(propDef)
                ComboBox10.Items.Add(pdi.ToString())
            Next propDef
            ComboBox10.Items.Add("(Don't Use)")
            
            Try
                ComboBox10.SelectedItem = My.Settings.saved_tb5.DispName
            Catch ex As Exception
                ComboBox10.SelectedItem = "(Don't Use)"
            End Try

            ComboBox10.EndUpdate()

        End If
    End Sub
    ''' <summary>
    ''' Returns 1 when field 1 is set to "(Don't Use)" or has nothing selected, and 0 otherwise.
    ''' Setup2 to Setup5 do the same for fields 2 to 5.
    ''' </summary>
    Public Function Setup1() As Integer
        ' The If operator turns an empty selection into "(Don't Use)", so a box with nothing
        ' selected also returns 1.
        If If(ComboBox6.SelectedItem, "(Don't Use)").ToString = "(Don't Use)" Then
            Return 1
        Else
            Return 0
        End If

    End Function
    Public Function Setup2() As Integer
        If If(ComboBox7.SelectedItem, "(Don't Use)").ToString = "(Don't Use)" Then
            Return 1
        Else
            Return 0
        End If

    End Function
    Public Function Setup3() As Integer
        If If(ComboBox8.SelectedItem, "(Don't Use)").ToString = "(Don't Use)" Then
            Return 1
        Else
            Return 0
        End If

    End Function
    Public Function Setup4() As Integer
        If If(ComboBox9.SelectedItem, "(Don't Use)").ToString = "(Don't Use)" Then
            Return 1
        Else
            Return 0
        End If

    End Function
    Public Function Setup5() As Integer
        If If(ComboBox10.SelectedItem, "(Don't Use)").ToString = "(Don't Use)" Then
            Return 1
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Returns 1 only after Button1 saved the settings; closing by Button2 or the window leaves 0.
    ''' </summary>
    Public Function escaper() As Integer
        Return flag
    End Function


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        flag = 1
        ' Cleared first so a field whose text no longer matches any server definition saves
        ' Nothing rather than the choice from an earlier click.
        Titlevariable1 = Nothing
        Titlevariable2 = Nothing
        Titlevariable3 = Nothing
        Titlevariable4 = Nothing
        Titlevariable5 = Nothing
        ' Nothing selected counts as "(Don't Use)", which equals no definition's text here, so
        ' that field resolves to Nothing.
        Dim property1 As String = If(ComboBox6.SelectedItem, "(Don't Use)").ToString
        Dim property2 As String = If(ComboBox7.SelectedItem, "(Don't Use)").ToString
        Dim property3 As String = If(ComboBox8.SelectedItem, "(Don't Use)").ToString
        Dim property4 As String = If(ComboBox9.SelectedItem, "(Don't Use)").ToString
        Dim property5 As String = If(ComboBox10.SelectedItem, "(Don't Use)").ToString

        ' Fetched again so the saved objects come from the server's current definitions, not the
        ' strings held in the boxes.
        Dim propDefs As Autodesk.Connectivity.WebServices.PropDef() = _
                  m_docSvc.GetAllPropertyDefinitions()

        ' Added a check to make sure the property collection is not null.
        If Not propDefs Is Nothing AndAlso propDefs.Length > 0 Then

            ' First sort the property collection by display name.
            Array.Sort(propDefs, New PropertyDefinitionSorter())

            Dim propDef As Autodesk.Connectivity.WebServices.PropDef

            ' Each definition is tested against all five choices, so one property can fill several
            ' fields. If two definitions produce the same text, the later one in sorted order
            ' wins.
            For Each propDef In propDefs

                Dim sel As New ListBoxPropDefItem(propDef)

                If sel.ToString = property1 Then
                    Titlevariable1 = propDef
                End If
                If sel.ToString = property2 Then
                    Titlevariable2 = propDef
                End If
                If sel.ToString = property3 Then
                    Titlevariable3 = propDef
                End If
                If sel.ToString = property4 Then
                    Titlevariable4 = propDef
                End If
                If sel.ToString = property5 Then
                    Titlevariable5 = propDef
                End If

            Next propDef
        End If
        ' Unused fields are saved as Nothing, which makes the next load fall into the catch and
        ' show "(Don't Use)".
        My.Settings.saved_tb1 = Titlevariable1
        My.Settings.saved_tb2 = Titlevariable2
        My.Settings.saved_tb3 = Titlevariable3
        My.Settings.saved_tb4 = Titlevariable4
        My.Settings.saved_tb5 = Titlevariable5

        ' Save writes the settings to disk before the form closes; without it the choices would
        ' last only for this run.
        My.Settings.Save()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without touching settings or flag, so escaper still returns 0.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

    Private Sub Titleblockconfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    Private Sub ComboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged


    End Sub

    Private Sub ComboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged

    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged

    End Sub

    Private Sub ComboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged

    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged

    End Sub



    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' Orders property definitions by display name using the current culture's string rules. Any
    ''' item that is not a PropDef makes the cast throw.
    ''' </summary>
    Private Class PropertyDefinitionSorter
        Implements System.Collections.IComparer

        ''' <summary>
        ''' Shared by every sorter instance, so the SyncLock in Compare keeps calls from running on
        ''' it at the same time.
        ''' </summary>
        Private Shared m_comparer As System.Collections.Comparer = New System.Collections.Comparer(Application.CurrentCulture)

        Public Overridable Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim propX As Autodesk.Connectivity.WebServices.PropDef = CType(x, Autodesk.Connectivity.WebServices.PropDef)
            Dim propY As Autodesk.Connectivity.WebServices.PropDef = CType(y, Autodesk.Connectivity.WebServices.PropDef)

            SyncLock m_comparer
                Return m_comparer.Compare(propX.DispName, propY.DispName)
            End SyncLock
        End Function
    End Class
End Class
