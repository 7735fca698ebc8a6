''' <summary>
''' A settings dialog that lets the user edit folder paths and flags stored in My.Settings. On load,
''' each tab page's panel is moved into one host panel, and the tree selection decides which panel
''' is visible by matching the panel's Tag to the node's Name. OK first validates every folder by
''' trying to create it. It then writes the values back, copies the Fortran files only when the
''' Fortran folder path changed, saves the settings and refreshes the population and wind file
''' caches. Browse buttons fill a text box from a folder picker, and the two refresh buttons call
''' UserSettings routines directly, outside the OK path.
''' </summary>
Public Class Options

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The catch shows the message and still closes the form, so an error during validation or
        ' saving discards the dialog; because the exception is caught, the cursor reset below runs
        ' on every path.
        Me.Cursor = Cursors.WaitCursor
        Try
            ' Invalid folders keep the form open with their error icons. OK has no DialogResult of
            ' its own, which would close the dialog before this runs.
            If AreOptionsValid() Then
                SaveOptions()
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub btnDatasetFilesSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatasetFilesSource.Click
        SelectFolder(txtDatasetFilesSource)
    End Sub
    Private Sub btnFortranFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFortranFiles.Click
        SelectFolder(txtFortranFiles)
    End Sub

    Private Sub btnMessageLogLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMessageLogLocation.Click
        SelectFolder(txtMessageLogLocation)
    End Sub
    Private Sub btnPopFilesSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPopFilesSource.Click
        SelectFolder(txtPopFilesSource)
    End Sub

    Private Sub btnWindFilesSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWindFilesSource.Click
        SelectFolder(txtWindFilesSource)
    End Sub

    Private Sub btnRefreshFortran_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshFortran.Click
        ' The bar switches to marquee while CopyFortranFiles runs on this thread and returns to
        ' Blocks before the message appears; this passes True, while SaveOptions passes False.
        barRefreshFortran.Style = ProgressBarStyle.Marquee

        UserSettings.CopyFortranFiles(True)

        barRefreshFortran.Style = ProgressBarStyle.Blocks
        MsgBox("Fortran refresh complete.")
    End Sub
    Private Sub btnRefreshUpgrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshUpgrade.Click
        barRefreshUpgrade.Style = ProgressBarStyle.Marquee

        ' Follows the same pattern as the Fortran refresh, calling UpgradeUserFiles with an empty
        ' string.
        UserSettings.UpgradeUserFiles("")

        barRefreshUpgrade.Style = ProgressBarStyle.Blocks
        MsgBox("Refresh all complete.")
    End Sub

    Private Sub Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'put tab pages in separate panels
        For Each tab As TabPage In Me.tabOptions.TabPages
            ' Each tab page's first control must be its content panel; adding it to pnlOptions
            ' moves it out of the tab page, because a WinForms control has only one parent.
            Dim pnlPage As Panel = tab.Controls(0)
            Me.pnlOptions.Controls.Add(pnlPage)
            pnlPage.Visible = False
            pnlPage.Dock = DockStyle.Fill
        Next

        tabOptions.Visible = False

        ' Every panel was hidden above, so this selection, through treeOptions_AfterSelect,
        ' decides which single panel shows first.
        treeOptions.SelectedNode = treeOptions.Nodes(0)
        LoadOptions()

        ' Sizes the form to end 50 pixels below the OK button.
        Me.Height = btnOK.Bottom + 50
    End Sub

    Private Sub treeOptions_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeOptions.AfterSelect
        For Each tab As Object In pnlOptions.Controls
            If TypeOf tab Is Panel Then
                With CType(tab, Panel)
                    ' A panel is shown only when its Tag equals the selected node's Name, so each
                    ' tree node's Name must match one panel's Tag.
                    .Visible = (.Tag = e.Node.Name)
                End With
            End If
        Next
    End Sub

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must follow InitializeComponent, because SetHelp needs the controls to exist.
        SetHelp()
    End Sub

    Private Sub SetHelp()

        ' Help is registered for the whole form first, then a topic for each control; some calls
        ' give one topic to a text box and its checkbox.
        SetControlHelp("Usage/Options.htm", Me)

        SetControlHelp("Usage/Options.htm", "General", Me.tabGeneral)
        SetControlHelp("Usage/Options.htm", "DatasetFilesFolder", Me.txtDatasetFilesSource)
        SetControlHelp("Usage/Options.htm", "FortranFilesFolder", Me.txtFortranFiles)


        SetControlHelp("Usage/Options.htm", "PopulationWindFiles", Me.tabPopWindFiles)
        SetControlHelp("Usage/Options.htm", "PopulationFilesFolder", Me.txtPopFilesSource, Me.chkPopFilesSourceIncludeSubFolders)
        SetControlHelp("Usage/Options.htm", "WindFilesFolder", Me.txtWindFilesSource, Me.chkWindFilesSourceIncludeSubFolders)

        SetControlHelp("Usage/Options.htm", "Advanced", Me.tabAdvanced)
        SetControlHelp("Usage/Options.htm", "MessageLog", Me.txtMessageLogLocation)
        SetControlHelp("Usage/Options.htm", "IsFirstRun", Me.chkIsFirstRun)
        SetControlHelp("Usage/Options.htm", "RefreshFortran", Me.btnRefreshFortran)
        SetControlHelp("Usage/Options.htm", "RefreshUpgrade", Me.btnRefreshUpgrade)

    End Sub

#Region "Options Functions"
    Private Function AreOptionsValid()
        ' Clears icons left from an earlier OK attempt before the checks run again.
        errorsOptions.Clear()

        ' And, unlike AndAlso, runs all five checks, so every bad box gets its own icon in one
        ' pass and every good folder is created even when another one fails.
        Return (IsValidDirectory(txtDatasetFilesSource) And _
                IsValidDirectory(txtFortranFiles) And _
                IsValidDirectory(txtPopFilesSource) And _
                IsValidDirectory(txtWindFilesSource) And _
                IsValidDirectory(txtMessageLogLocation))
    End Function

    ''' <summary>
    ''' Every caller here uses the default allowEmpty of False, so a blank or whitespace-only path
    ''' always fails.
    ''' </summary>
    Private Function IsValidDirectory(ByRef control As TextBox, Optional ByVal allowEmpty As Boolean = False) As Boolean
        If control.Text.Trim() = "" Then
            If Not allowEmpty Then
                errorsOptions.SetError(control, "Path cannot be empty")
                Return False
            Else
                Return True
            End If
        End If

        Try
            ' Creating the folder is the validity test: a missing folder, such as C:\Data\New, is
            ' created and passes, an existing one is left as it is, and any exception becomes the
            ' error text.
            System.IO.Directory.CreateDirectory(control.Text)
        Catch ex As Exception
            errorsOptions.SetError(control, "Path is invalid. " & ex.Message)
            Return False
        End Try

        Return True
    End Function

    Private Sub LoadOptions()
        ' Reads the same settings keys that SaveOptions writes.
        txtDatasetFilesSource.Text = My.Settings.DatasetFilesFolder
        txtFortranFiles.Text = My.Settings.FortranFilesFolder
        txtPopFilesSource.Text = My.Settings.PopFilesFolder
        chkPopFilesSourceIncludeSubFolders.Checked = My.Settings.PopFilesFolderIncludeSubFolders
        txtWindFilesSource.Text = My.Settings.WindFilesFolder
        chkWindFilesSourceIncludeSubFolders.Checked = My.Settings.WindFilesFolderIncludeSubFolders
        chkIsFirstRun.Checked = My.Settings.IsFirstRun
        txtMessageLogLocation.Text = My.Settings.MessageLogsFolder
    End Sub

    Private Sub SaveOptions()
        My.Settings.DatasetFilesFolder = txtDatasetFilesSource.Text
        My.Settings.PopFilesFolder = txtPopFilesSource.Text
        My.Settings.PopFilesFolderIncludeSubFolders = chkPopFilesSourceIncludeSubFolders.Checked
        My.Settings.WindFilesFolder = txtWindFilesSource.Text
        My.Settings.WindFilesFolderIncludeSubFolders = chkWindFilesSourceIncludeSubFolders.Checked
        My.Settings.IsFirstRun = chkIsFirstRun.Checked
        My.Settings.MessageLogsFolder = txtMessageLogLocation.Text

        ' oldPath must be read before the setting is overwritten below; the lowercase comparison
        ' makes C:\Fortran and c:\fortran count as the same path, so no copy happens.
        Dim newPath As String = General.GetValidPath(txtFortranFiles.Text).ToLower()
        Dim oldPath As String = General.GetValidPath(My.Settings.FortranFilesFolder).ToLower()
        My.Settings.FortranFilesFolder = txtFortranFiles.Text
        If newPath <> oldPath Then
            Try
                ' A copy failure is reported but does not stop the save; the output-folder check
                ' and My.Settings.Save still run.
                UserSettings.CopyFortranFiles(False)
            Catch ex As Exception
                MsgBox("Failure copying required files to new Fortran folder.  Contact support. " & ex.Message)
            End Try
        End If
        UserSettings.ConfirmFortranOutputFolder(False)

        ' Persists every value assigned above; without this call, the changes would last only for
        ' the current session.
        My.Settings.Save()

        'reset cache for population and wind files
        UserSettings.GetPopulationDirectoryFiles(True)
        UserSettings.GetWindDirectoryFiles(True)

    End Sub

    Private Sub SelectFolder(ByVal updateTextBox As TextBox)
        ' The picker opens at the current text; Cancel leaves the box unchanged.
        dlgSelectFolder.SelectedPath = updateTextBox.Text
        If dlgSelectFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            updateTextBox.Text = dlgSelectFolder.SelectedPath
        End If
    End Sub
#End Region

End Class
