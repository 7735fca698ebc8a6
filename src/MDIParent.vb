Imports Cap88Pc.Dataset4
Imports Cap88Pc.Dataset3
Imports Cap88Pc.Conversion.Utilities
Imports System.Threading

Public Class MDIParent

#Region " CONSTANTS "

    Const DatasetFileFilter As String = "Dataset files|*.dat|All files|*.*"
    Const PopulationFileFilter As String = "Population files|*.pop|All files|*.*"
    Const WindFileFilter As String = "Wind files|*.wnd|All files|*.*"


#End Region

#Region " EVENT HANDLERS "

    Private Sub ApplicationThreadException(ByVal sender As Object, ByVal e As System.Threading.ThreadExceptionEventArgs)
        MsgBox("Unexpected exception. " & e.Exception.Message)
        General.WriteToLog("Unexpected exception. " & e.Exception.Message, e.Exception)
    End Sub
    Private Sub AppDomainUnhandledException(ByVal sender As Object, ByVal e As System.UnhandledExceptionEventArgs)
        MsgBox("Unexpected exception. " & e.ExceptionObject.Message)
        General.WriteToLog("Unexpected exception. " & e.ExceptionObject.Message, e.ExceptionObject)
    End Sub

    Private Sub MDIParent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim showMigration As Boolean = False

        'Make sure there's not another instance already running
        Try
            ' The count includes this process, so more than one means another copy is running.
            ' Errors from the process query are ignored and startup goes on.
            If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Count > 1 Then
                MsgBox("An instance of Cap88 is already running. Only one instance allowed.")
                Application.Exit()
                Exit Sub
            End If
        Catch ex As Exception
        End Try

        'Hide debug options
        Dim IsDebug As Boolean = False
        ' Every toolbar button whose name starts with "tooldebug" is hidden while IsDebug is
        ' False. Separators are not ToolStripButtons and stay visible.
        For Each o In ToolStrip1.Items
            If TypeOf o Is ToolStripButton Then
                Dim debugButton As ToolStripButton = o
                If debugButton.Name.ToLower.StartsWith("tooldebug") Then
                    debugButton.Visible = IsDebug
                End If
            End If
        Next

        ' The exception handlers are registered only after the instance check and button setup.
        ' Errors raised earlier in Load are not routed to them.
        AddHandler Application.ThreadException, AddressOf ApplicationThreadException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf AppDomainUnhandledException


        'Upgrade files and settings from previous version
        If My.Settings.UpgradeVersion Then
            Try
                My.Settings.Upgrade()
                UserSettings.UpgradeUserFiles("")
                My.Settings.UpgradeVersion = False
                My.Settings.Save()
            Catch ex As Exception
                MsgBox("Error during upgrade. " & ex.Message)
            End Try
        End If


        ' Default folders are confirmed before the population and wind files are checked.
        UserSettings.ConfirmDefaultFolders(False)
        'If population files and wind files do not exists (using another location than 4.1) show migration
        If Not My.Settings.IsFirstRun And Not My.Settings.IsFirst41Run Then
            If Not UserSettings.ConfirmPopWindFiles() Then
                If MessageBox.Show("Default files seem to be missing.  Would you like to re-run the migration utility?", "Run migration utility?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly, False) = System.Windows.Forms.DialogResult.Yes Then
                    showMigration = True
                End If
            End If
        End If

        'Show migration or opendailog for sample dataset 1
        If My.Settings.IsFirstRun = True Or My.Settings.IsFirst41Run = True Then
            ' The parent is shown first so the message box and the MDI child appear over a visible
            ' main window.
            Me.Show()
            MsgBox("This is the first time CAP88-PC 4.1 is being run.  A Migration utility" & _
                   " will open to help convert from version 3 and/or copy 4.1 files.")
            Me.OpenMigrationUtility(isFirstRun:=True)
            ' The flags are cleared only after the utility has been opened.
            My.Settings.IsFirstRun = False
            My.Settings.IsFirst41Run = False
            'Set open dialog initial direcotry to default previous save location
            dlgOpenFile.InitialDirectory = My.Settings.DatasetFilesFolder
        ElseIf showMigration Then
            'If files are missing proivide migration utility
            Me.Show()
            Me.OpenMigrationUtility(isFirstRun:=False)
            'Set open dialog initial direcotry to default previous save location
            dlgOpenFile.InitialDirectory = My.Settings.DatasetFilesFolder
        End If

        'Set Help Files for Controls
        SetHelp()

    End Sub
    Private Sub MDIParent_MdiChildActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.MdiChildActivate

        CheckOpenFormInMenu()

    End Sub
    Private Sub menuWindowTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWindowTileVertical.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub menuWindowTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuWindowTileHorizontal.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub menuToolsOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuToolsOptions.Click
        Dim dialog As New Options
        dialog.ShowDialog()
    End Sub

    Private Sub menuFileReloadFile_Click(sender As System.Object, e As System.EventArgs) Handles menuFileReloadFile.Click
        Dim childForm As Form = Me.ActiveMdiChild
        ' Only the three file editors can reload. Each is cast to IFileNameForm, so any new editor
        ' type must also be listed here.
        If childForm IsNot Nothing AndAlso (TypeOf childForm Is DatasetEdit Or TypeOf childForm Is PopulationFileEdit Or TypeOf childForm Is WindFileEdit) Then
            If MsgBox("This will reload the file and cancel all changes.  Continue?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Me.Cursor = Cursors.WaitCursor
                Try
                    DirectCast(childForm, IFileNameForm).Reload()
                Catch ex As Exception
                    Dim errorMsg As String = "Error reloading file. " & ex.Message
                    MsgBox(errorMsg)
                    General.WriteToLog(errorMsg, ex)
                Finally
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If
    End Sub
    Private Sub menuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileExit.Click
        Me.Close()
    End Sub
    Private Sub menuHelpAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuHelpAbout.Click

        Dim dialog As New AboutBox
        dialog.ShowDialog()

    End Sub
    ''' <summary>
    ''' The current first-run flag is passed through, then cleared. Later opens from this menu use
    ''' non-first-run mode.
    ''' </summary>
    Private Sub menuToolsMigrationUtility_Click(sender As System.Object, e As System.EventArgs) Handles menuToolsMigrationUtility.Click
        OpenMigrationUtility(My.Settings.IsFirstRun)
        My.Settings.IsFirstRun = False
    End Sub
#End Region

#Region " DATASET FILE HANDLER "

    Private Sub OpenDatasetEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileOpenDataset.Click, toolOpenButton.ButtonClick, toolOpenDatasetButton.Click

        Dim datasetForm As DatasetEdit = Nothing

        Dim convertedVersion As Boolean = False

        dlgOpenFile.Filter = DatasetFileFilter

        If dlgOpenFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            Me.Cursor = Cursors.WaitCursor

            Dim filePath As String = dlgOpenFile.FileName

            'IF file is already open skips creating new form.
            If Not IsFileNameFormAlreadyOpen(Of DatasetEdit)(filePath, datasetForm) Then

                Dim newDataset As Dataset4.Dataset = Nothing
                ' A version 3 file is converted and a version 4 file is reparsed, both only after
                ' OK. Any other version falls through with newDataset Nothing and loads directly
                ' from filePath. Cancel returns early and restores the cursor itself.
                Dim ver As Integer = GetDatasetVersion(General.ReadTextFile(filePath))
                If ver = 3 Then
                    If MsgBox("Version 3 dataset.  Open as a new version 4 dataset?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Try
                            newDataset = ConvertDatasetToVersion4(New Dataset3.Dataset(General.ReadTextFile(filePath)))
                            newDataset.FileNamePrefix = ""
                            convertedVersion = True
                        Catch ex As Exception
                            Dim errorMsg As String = "Error converting: " & ex.Message
                            MsgBox(errorMsg)
                            Me.Cursor = Cursors.Default
                            General.WriteToLog(errorMsg, ex)
                            Return
                        End Try
                    Else
                        Me.Cursor = Cursors.Default
                        Return
                    End If
                ElseIf ver = 4 Then
                    If MsgBox("Version 4 dataset.  Open as a new verison 4.1 dataset?", MsgBoxStyle.OkCancel) = MsgBoxResult.Ok Then
                        Try
                            newDataset = New Dataset4.Dataset(General.ReadTextFile(filePath))
                            convertedVersion = True
                        Catch ex As Exception
                            Dim errorMsg As String = "Error converting to version 4.1: " & ex.Message
                            MsgBox(errorMsg)
                            Me.Cursor = Cursors.Default
                            General.WriteToLog(errorMsg, ex)
                            Return
                        End Try
                    Else
                        Me.Cursor = Cursors.Default
                        Return
                    End If
                End If

                'Create Form
                Try
                    If newDataset Is Nothing Then
                        datasetForm = New DatasetEdit(filePath)
                    Else
                        datasetForm = New DatasetEdit(newDataset)
                        ' Converted data takes a numbered name built from the form's own FileName,
                        ' not from filePath, so the source file is not reused as the save target.
                        datasetForm.FileName = GetNewFilename(datasetForm.FileName)
                    End If
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    Dim errorMsg As String = "Error loading dataset. " & ex.Message
                    MsgBox(errorMsg)
                    General.WriteToLog(errorMsg, ex)
                    Return

                End Try

                ' The GUID tag is the key that links this form to its Window menu item.
                datasetForm.Tag = System.Guid.NewGuid.ToString()
                AddFormToMenu(datasetForm.Tag, IO.Path.GetFileName(datasetForm.FileName))

            End If

            'If dataset created from a conversion mark as changed.
            If convertedVersion Then
                datasetForm.SetNewVersion(5)
            End If

            ShowMdiChildForm(datasetForm)

        End If

        Me.Cursor = Cursors.Default

    End Sub
#End Region

#Region " POPULATION FILE HANDLER "
#End Region

#Region " WIND FILE HANDLER "
#End Region


#Region " APPLICATION OPEN EVENTS "

    ''' <summary>
    ''' Open form with list of population files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenPopulationFileEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuFileOpenPopulation.Click, toolOpenPopulationFileButton.Click
        dlgOpenFile.Filter = PopulationFileFilter
        If dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            OpenPopulationFile(dlgOpenFile.FileName)
        End If
    End Sub
    Private Sub OpenPopulationFileListEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsPopulationFileList.Click, toolPopulationFileList.Click

        Try

            ' SingleOrDefault throws if two children share this Name. The fixed Name set below
            ' keeps it to one, and the Try shows any error.
            Dim childForm As Form = Me.MdiChildren.SingleOrDefault(Function(x) x.Name = "Population File List")
            If childForm Is Nothing Then
                childForm = New PopulationFileList
                childForm.Tag = System.Guid.NewGuid.ToString()
                childForm.Name = "Population File List"
                childForm.MdiParent = Me
                'Add form to windows menu
                AddFormToMenu(childForm.Tag, "Population File List")
            End If

            ShowMdiChildForm(childForm)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Open form with list of wind files
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenWindFileListEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuToolsWindFileList.Click, toolWindFileList.Click

        Try

            ' The Wind File List is kept to one instance in the same way as the population list.
            Dim childForm As Form = Me.MdiChildren.SingleOrDefault(Function(x) x.Name = "Wind File List")
            If childForm Is Nothing Then
                childForm = New WindFileList
                childForm.Tag = System.Guid.NewGuid.ToString()
                childForm.Name = "Wind File List"
                childForm.MdiParent = Me
                'Add form to windows menu
                AddFormToMenu(childForm.Tag, "Wind File List")
            End If

            ShowMdiChildForm(childForm)

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Opens a dialog to open a wind file.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OpenWindFileEvent(sender As System.Object, e As System.EventArgs) Handles menuFileOpenWind.Click, toolOpenWindFileButton.Click
        dlgOpenFile.Filter = WindFileFilter
        If dlgOpenFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            OpenWindFile(dlgOpenFile.FileName)
        End If
    End Sub

#End Region

#Region " APPLICATION NEW EVENTS "

    ''' <summary>
    ''' Clicking the File &gt; New parent item itself also creates a dataset.
    ''' </summary>
    Private Sub NewDatasetEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileNew.Click, toolNewButton.ButtonClick, toolNewDatasetButton.Click, menuFileNewDataset.Click

        Try
            Me.Cursor = Cursors.WaitCursor
            Dim newForm As New DatasetEdit
            newForm.FileName = GetNewFilename(newForm.FileName)
            ' The caption is set after FileName so it shows the numbered name.
            newForm.SetFormCaption()
            newForm.Tag = System.Guid.NewGuid.ToString()
            newForm.MdiParent = Me
            'Add form to windows menu
            AddFormToMenu(newForm.Tag, IO.Path.GetFileName(newForm.FileName))
            ShowMdiChildForm(newForm)
        Catch ex As Exception
            Dim errorMsg As String = "Error creating new dataset file. " & ex.Message
            MsgBox(errorMsg)
            General.WriteToLog(errorMsg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub NewPopulationFileEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolNewPopulationFileButton.Click, menuFileNewPopulation.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim newForm As New PopulationFileEdit
            newForm.FileName = GetNewFilename(newForm.FileName)
            newForm.SetFormCaption()
            newForm.Tag = System.Guid.NewGuid.ToString()
            newForm.MdiParent = Me
            'Add form to windows menu
            AddFormToMenu(newForm.Tag, IO.Path.GetFileName(newForm.FileName))
            ShowMdiChildForm(newForm)
        Catch ex As Exception
            Dim errorMsg As String = "Error creating new population file. " & ex.Message
            MsgBox(errorMsg)
            General.WriteToLog(errorMsg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region " APPLICATION SAVE EVENTS "

    Private Sub SaveEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileSave.Click, toolSaveButton.Click

        ' Children that are not file editors, such as the lists or the migration utility, are
        ' ignored by Save.
        If TypeOf Me.ActiveMdiChild Is DatasetEdit Then
            SaveFileEditForm(Of DatasetEdit)(ActiveMdiChild)
        ElseIf TypeOf Me.ActiveMdiChild Is PopulationFileEdit Then
            SaveFileEditForm(Of PopulationFileEdit)(ActiveMdiChild)
        ElseIf TypeOf Me.ActiveMdiChild Is WindFileEdit Then
            SaveFileEditForm(Of WindFileEdit)(ActiveMdiChild)
        End If

    End Sub

    Private Sub SaveAsEvent(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuFileSaveAs.Click, toolSaveAsButton.Click

        If TypeOf Me.ActiveMdiChild Is DatasetEdit Then
            SaveFileEditForm(Of DatasetEdit)(ActiveMdiChild, True)
        ElseIf TypeOf Me.ActiveMdiChild Is PopulationFileEdit Then
            SaveFileEditForm(Of PopulationFileEdit)(ActiveMdiChild, True)
        ElseIf TypeOf Me.ActiveMdiChild Is WindFileEdit Then
            SaveFileEditForm(Of WindFileEdit)(ActiveMdiChild, True)
        End If

    End Sub

#End Region

#Region " CHILD CONTROL EVENT HANDLERS "

    Private Sub ShowFormFromMenuEvent(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim menuItem As ToolStripItem = sender

        ' Forms are looked up by Tag equal to the menu item Name. Items without a matching form,
        ' such as the tile commands, do nothing here.
        Dim childForm As Form = Me.MdiChildren.FirstOrDefault(Function(x) x.Tag = menuItem.Name)
        If childForm IsNot Nothing Then
            ShowMdiChildForm(childForm)
            CheckOpenFormInMenu()
        End If

    End Sub
    Private Sub ShowHelpEvent(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuHelpView.Click, toolHelpButton.Click
        Help.ShowHelp(Me, HelpMethods.GetHelpProvider.HelpNamespace)
    End Sub

#End Region

#Region " DEBUG "

    Private Sub toolDEBUGConvertV3ToV4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles toolDEBUGConvertV3ToV4.Click
        Dim convertForm As New ConvertDb3To4
        convertForm.Show()
    End Sub
    Private Sub toolDEBUGUpgradeV4_Click(sender As System.Object, e As System.EventArgs) Handles toolDEBUGUpgradeV4.Click
        Dim upgradeForm As New UpgradeV4Db
        upgradeForm.Show()
    End Sub

    Private Sub toolDEBUGTestForm_Click(sender As Object, e As System.EventArgs) Handles toolDEBUGTestForm.Click
        Dim testForm As New Testing
        testForm.Show()
    End Sub
    Private Sub toolDEBUGTest1_Click(sender As System.Object, e As System.EventArgs) Handles toolDEBUGTest1.Click
        ' The sample dataset path is relative to the startup folder.
        Dim filePath As String = General.GetValidPath(AppDomain.CurrentDomain.BaseDirectory) & "Default Files\Datasets\SampleDataset1\SampleDataset1.dat"
        Dim textInputFile As String = General.ReadTextFile(filePath)
        Dim sourceDataset As New Dataset4.Dataset(textInputFile)
        Dim fileOutputText As String = sourceDataset.GetFileText()

        Dim compareForm As New CompareFiles(textInputFile, fileOutputText, filePath)
        compareForm.MdiParent = Me
        ' The parent is resized to the compare form plus a 20 by 40 margin before the child is
        ' maximized.
        Me.Size = compareForm.Size
        Me.Height += 40
        Me.Width += 20
        compareForm.WindowState = FormWindowState.Maximized
        compareForm.Show()

    End Sub

#End Region

#Region " APPLICATION MENU ITEMS "

    Private Sub SetHelp()
        HelpMethods.SetControlHelp("Usage/Mdi.htm", Me)
    End Sub

    ''' <summary>
    ''' Add a menu item to the windows menu.
    ''' </summary>
    ''' <param name="tagText"></param>
    ''' <param name="menuText"></param>
    ''' <remarks></remarks>
    Private Sub AddFormToMenu(ByVal tagText As String, ByVal menuText As String)

        ' The menu item's Name holds the form's Tag. ShowFormFromMenuEvent and RemoveFormFromMenu
        ' find the form and item through this value, so a tag must not change without re-adding
        ' the item.
        Dim menuItem As New ToolStripMenuItem With {.Name = tagText, .Text = menuText}
        menuWindow.DropDownItems.Add(menuItem)
        AddHandler menuItem.Click, AddressOf ShowFormFromMenuEvent

        CheckOpenFormInMenu()

    End Sub
    Private Sub CheckOpenFormInMenu()

        ' The separator is skipped by the type test. With no active child, reading Tag throws and
        ' the Catch leaves that item's check mark unchanged.
        For Each o As ToolStripItem In menuWindow.DropDownItems
            If TypeOf o Is ToolStripMenuItem Then
                'Only check if it can access ActiveMdiChild
                Try
                    CType(o, ToolStripMenuItem).Checked = (o.Name = Me.ActiveMdiChild.Tag)
                Catch ex As Exception

                End Try
            End If

        Next

    End Sub


#End Region

#Region " HELPERS "

    ''' <summary>
    ''' Returns the last window state
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetMdiWindowState() As FormWindowState
        Dim currentWindowState As FormWindowState
        ' A new child copies the active child's window state. A minimized or missing active child
        ' gives Maximized instead.
        If Me.ActiveMdiChild Is Nothing Then
            currentWindowState = FormWindowState.Maximized
        ElseIf Me.ActiveMdiChild.WindowState <> FormWindowState.Minimized Then
            currentWindowState = Me.ActiveMdiChild.WindowState
        Else
            currentWindowState = FormWindowState.Maximized
        End If
        Return currentWindowState
    End Function
    ''' <summary>
    ''' Check across each form the name and see what the largest name
    ''' exists and increment that by one.  Also adds a return for the new name.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetNewFilename(ByVal baseFilename As String) As String

        Dim newFilename As String = baseFilename
        ' The base name gets a number from 1 to 50 appended, and the first name not open wins.
        ' Example: with "Data1" already open, "Data" gives "Data2". If all 50 are open, the result
        ' is base & "50" even though it is taken.
        For i As Integer = 1 To 50
            newFilename = baseFilename & i.ToString
            ' The non-generic overload checks every IFileNameForm child, so a new name is unique
            ' across all file types. Files on disk are not checked.
            If IsFileNameFormAlreadyOpen(newFilename) = False Then
                Exit For
            End If
        Next
        Return newFilename

    End Function
    Private Function IsCurrentDataset()
        Return TypeOf Me.ActiveMdiChild Is DatasetEdit
    End Function

    ''' <summary>
    ''' Checks across each form for same filename as int he function is passed.  
    ''' Only works when passed file is at form level.  Not control level.
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsFileNameFormAlreadyOpen(ByVal fileName As String) As Boolean

        For Each childForm In Me.MdiChildren
            If TypeOf childForm Is IFileNameForm Then
                If CType(childForm, IFileNameForm).FileName.ToLower = fileName.ToLower Then
                    Return True
                End If
            End If
        Next
        Return False

    End Function
    ''' <summary>
    ''' Scans each window for file and returns if already open.  If foundForm is not nothing and ignore form is nothing than sets
    ''' found form to the window it found.  If foundform and ignore form are not nothing and found form is equal to ignore form it
    ''' sets ignore form to nothing and will find itself again.  Need to make unique filenames for Save and Close.  If the filename
    ''' has changed for the current dataset but it hasn't save the file then the delegate will return the file that it has loaded
    ''' because the filename it also exists and creates a duplicate.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="fileName"></param>
    ''' <param name="foundForm"></param>
    ''' <param name="ignoreForm"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IsFileNameFormAlreadyOpen(Of T As {New, Form, IFileNameForm})(ByVal fileName As String, _
                                                                               Optional ByRef foundForm As T = Nothing, Optional ByRef ignoreForm As T = Nothing) As Boolean

        ' Matching ignores case. Forms of other types are never matched, so a dataset and a wind
        ' file with the same path do not clash here. If foundForm already holds a form it is left
        ' as is, but True is still returned.
        For Each childForm In Me.MdiChildren
            If TypeOf childForm Is T Then
                Dim openForm As T = childForm
                'If ignore form is the same form don't throw error.
                If openForm.Equals(ignoreForm) Then Continue For
                If openForm.FileName.ToLower = fileName.ToLower Then
                    If foundForm Is Nothing Then
                        foundForm = openForm
                    End If
                    Return True
                End If
            End If
        Next
        Return False


    End Function
    Private Sub OpenMigrationUtility(ByVal isFirstRun As Boolean)

        Dim formName As String = "Migrate Files"

        ' The utility is kept to one instance by its fixed Name. An existing one is reused, and
        ' its isFirstRun argument is then ignored.
        Dim childForm As Form = Me.MdiChildren.SingleOrDefault(Function(x) x.Name = formName)
        If childForm Is Nothing Then
            childForm = New MigrationUtility(isFirstRun)
            childForm.Tag = System.Guid.NewGuid.ToString()
            childForm.Name = formName
            AddFormToMenu(childForm.Tag, formName)
        End If
        ' The parent grows to fit the child with a margin. Example: with the child 700 wide and
        ' the parent 600, 600 < 760, so the parent becomes 730.
        If Me.Width < childForm.Width + 60 Then
            Me.Width = childForm.Width + 30
        End If
        If Me.Height < childForm.Height + 60 Then
            Me.Height = childForm.Height + 50
        End If


        ShowMdiChildForm(childForm)

    End Sub

#End Region

#Region " NON-MENU EVENTS "

    ''' <summary>
    ''' Shows a form if it is already open and brings it to the front otherwise creates a new form and 
    ''' shows it.
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub OpenPopulationFile(ByVal fileName As String)

        Me.Cursor = Cursors.WaitCursor
        Dim frmPopulationFile As PopulationFileEdit = Nothing
        Try

            Dim ignoreForm As PopulationFileEdit = Nothing
            ' A Nothing ignoreForm means no open form is skipped during the search.
            If Not Me.IsFileNameFormAlreadyOpen(fileName, frmPopulationFile, ignoreForm) Then
                frmPopulationFile = New PopulationFileEdit(fileName)
                frmPopulationFile.Tag = System.Guid.NewGuid.ToString()
                Me.AddFormToMenu(frmPopulationFile.Tag, IO.Path.GetFileName(fileName))
            End If
            Me.ShowMdiChildForm(frmPopulationFile)

        Catch ex As Exception
            Dim errorMsg As String = "Error opening population file." & ex.Message
            MsgBox(errorMsg)
            General.WriteToLog(errorMsg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Opens wind file if it is already open will bring form to front otherwise it will create a new wind form
    ''' and open it.
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub OpenWindFile(ByVal fileName As String)
        Me.Cursor = Cursors.WaitCursor
        Dim frmWindFile As WindFileEdit = Nothing
        Try

            Dim ignoreForm As WindFileEdit = Nothing
            If Not Me.IsFileNameFormAlreadyOpen(fileName, frmWindFile, ignoreForm) Then
                frmWindFile = New WindFileEdit(fileName)
                frmWindFile.Tag = System.Guid.NewGuid.ToString()
                Me.AddFormToMenu(frmWindFile.Tag, IO.Path.GetFileName(fileName))
            End If
            Me.ShowMdiChildForm(frmWindFile)

        Catch ex As Exception
            Dim errorMsg As String = "Error opening wind file. " & ex.Message
            MsgBox(errorMsg)
            General.WriteToLog(errorMsg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Removes a form from the menu based on the MdiChild tag.
    ''' </summary>
    ''' <param name="tagText"></param>
    ''' <remarks></remarks>
    Public Sub RemoveFormFromMenu(ByRef tagText As String)

        ' The search includes nested items, and only the first match is removed. Tags are GUIDs,
        ' so at most one item should match.
        Dim tagItem As ToolStripItem = menuWindow.DropDownItems.Find(tagText, True).FirstOrDefault
        If tagItem IsNot Nothing Then
            menuWindow.DropDownItems.Remove(tagItem)
        End If

        CheckOpenFormInMenu()

    End Sub
    ''' <summary>
    ''' Save file edit form.  Pass update last changed on for Save As when user wants to use to the previous saved time.  If update changes date
    ''' then the user's time will be updated and used.  Save As will also, if in test path and saves to a net path, the LastRunOn will be reset
    ''' if it is not equal.  If a Save As, is  equal to current path it will keep the last value.  This way the user can't save to a Different
    ''' location then switch back to restore the rundate.  Only in testing mode.
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="fileEditForm"></param>
    ''' <param name="isSaveAs"></param>
    ''' <param name="updateLastChangedOn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveFileEditForm(Of T As {New, Form, IFileNameForm})(ByRef fileEditForm As T, Optional ByVal isSaveAs As Boolean = False, Optional ByVal updateLastChangedOn As Boolean = True)

        Me.Cursor = Cursors.WaitCursor
        Try

            ' The validity check runs before any dialog, so an invalid form never prompts for a
            ' path.
            If Not fileEditForm.IsFormValid Then
                MsgBox("The form is in an invalid state.  Cannot save.")
                Return False
            End If

            Dim origPath As String = fileEditForm.FileName
            Dim savePath As String = ""

            '## NEW FILE, SET SAVEAS TRUE
            If fileEditForm.IsNew Then
                ' New files always go through the Save As dialog, even from plain Save.
                isSaveAs = True
            End If

            '## IF SAVEAS SET DIALOG PROPERTIES.
            If isSaveAs Then
                dlgSaveFile.FileName = ""
                dlgSaveFile.InitialDirectory = origPath
                If TypeOf fileEditForm Is DatasetEdit Then
                    dlgSaveFile.Filter = DatasetFileFilter
                    dlgSaveFile.DefaultExt = ".dat"
                ElseIf TypeOf fileEditForm Is PopulationFileEdit Then
                    dlgSaveFile.Filter = PopulationFileFilter
                    dlgSaveFile.DefaultExt = ".pop"
                    If dlgSaveFile.FileName = "" Then dlgSaveFile.InitialDirectory = My.Settings.PopFilesFolder
                ElseIf TypeOf fileEditForm Is WindFileEdit Then
                    dlgSaveFile.Filter = WindFileFilter
                    dlgSaveFile.DefaultExt = ".wnd"
                    If dlgSaveFile.FileName = "" Then dlgSaveFile.InitialDirectory = My.Settings.WindFilesFolder
                End If
                If dlgSaveFile.ShowDialog() = DialogResult.OK Then
                    savePath = dlgSaveFile.FileName
                Else
                    Return False
                End If
            Else
                savePath = origPath
            End If

            'If renaming to a file already open, gives option to override and close the form.
            Dim previouslyOpenForm As T = Nothing
            ' The form being saved is passed as ignoreForm so it never matches itself. Only a
            ' different open form of the same type and path counts as a clash.
            If IsFileNameFormAlreadyOpen(savePath, previouslyOpenForm, fileEditForm) Then
                If MsgBox("Another form with this file name and path is open.  Choosing Yes will close that form and you'll lose any changes made to it.  Continue to save?", _
                    MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                    Return False
                End If
            End If
            ' This is set only when a clash was found and the user answered Yes. The other form is
            ' closed before the write, which discards its unsaved changes.
            If previouslyOpenForm IsNot Nothing Then
                previouslyOpenForm.Close()
            End If

            'Save To File
            fileEditForm.FileName = savePath

            ' The run date is cleared only on a Save As, and only when the target file does not
            ' exist yet or differs from the path the form was loaded from. Saving as over the same
            ' path keeps LastRunOn. That way a copy saved elsewhere and then saved back cannot
            ' carry its old run date.
            If updateLastChangedOn = True Then
                fileEditForm.LastChangedOn = DateTime.Now
                'Prevent copying file to new location then have ability to change back to old location and run.
                If isSaveAs Then
                    If Not IO.File.Exists(savePath) Then
                        fileEditForm.LastRunOn = #1/1/1900#
                    ElseIf savePath <> origPath Then
                        fileEditForm.LastRunOn = #1/1/1900#
                    End If
                End If
            End If

            ' The text is written before Reload so the form reloads from the file just saved and
            ' its change flags start clean.
            IO.File.WriteAllText(savePath, fileEditForm.GetFileText)

            'Need to reload form or make sure there are no changes flags set.
            fileEditForm.Reload()

            'Change form name back to original in windows menu
            RemoveFormFromMenu(fileEditForm.Tag)

            'Change form name back to original in windows menu
            fileEditForm.Tag = Guid.NewGuid.ToString
            ' A fresh GUID tag replaces the old menu entry so the Window menu shows the new file
            ' name. The old entry must be removed first or both would remain.
            AddFormToMenu(fileEditForm.Tag, IO.Path.GetFileName(savePath))

            'If Population Files or Wind Files refresh.
            If TypeOf fileEditForm Is PopulationFileEdit Then
                ' Only population and wind saves call the directory listing again with True.
                ' Dataset saves skip it.
                UserSettings.GetPopulationDirectoryFiles(True)
            ElseIf TypeOf fileEditForm Is WindFileEdit Then
                UserSettings.GetWindDirectoryFiles(True)
            End If

        Catch ex As Exception
            Dim errorMsg As String = "Error saving file." & ex.Message()
            MsgBox(errorMsg)
            General.WriteToLog(errorMsg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' This line is also reached after the Catch has shown and logged an error. A True result
        ' therefore does not prove the file was written; only the invalid-form, cancelled-dialog
        ' and declined-overwrite paths return False.
        Return True

    End Function
    Private Sub ShowMdiChildForm(ByRef childForm As Form)
        ' MdiParent is set before WindowState and Show so the state applies inside the parent.
        ' Callers can therefore leave MdiParent unset.
        childForm.MdiParent = Me
        childForm.WindowState = GetMdiWindowState()
        childForm.Show()
        childForm.Focus()
    End Sub

#End Region


End Class
