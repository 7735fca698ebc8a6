Imports Cap88Pc

''' <summary>
''' Start, first run, migration utility, options and the Window menu. Each test points the folder
''' settings at a temp folder and puts the user's values back at the end.
''' </summary>
Public Class StartTests
    Inherits TestFolders

    ''' <summary>
    ''' The five folder settings each test redirects into its own temp folder.
    ''' </summary>
    Private Shared ReadOnly FolderSettings As String() = {"DatasetFilesFolder", "PopFilesFolder", "WindFilesFolder", "FortranFilesFolder", "MessageLogsFolder"}

    Public Sub New()
        ' The subfolder flag is kept from the start, since the options test changes it; the five
        ' folders are kept by SetSetting.
        MyBase.New("PopFilesFolderIncludeSubFolders")
        For Each name In FolderSettings
            SetSetting(name, Path.Combine(_folder, name))
        Next
    End Sub

    Public Overrides Sub Dispose()
        MyBase.Dispose()
        ' The base class puts the old values back, then Save stores them, overwriting anything a
        ' test such as the options dialog saved.
        Settings.Save()
    End Sub

    <Fact>
    Public Sub MigrationUtilityCopiesTheDefaultFilesAndConvertsAVersion3Dataset()
        Dim v3Folder = Path.Combine(DefaultFiles, "Version 3 Datasets")
        ' The first version 3 dataset among the shipped files is kept to compare with its
        ' converted copy.
        Dim v3File = Directory.GetFiles(v3Folder, "*.dat").First
        ' Constructed with True, as against False in the next test.
        Using form As New MigrationUtility(True)
            form.Show()
            Find(Of TextBox)(form, "txtV3Source").Text = v3Folder
            Find(Of Button)(form, "btnRun").PerformClick()
            Dim output = Find(Of RichTextBox)(form, "txtOutput").Text
            ' Any error reported during the run appears in this output text.
            Assert.DoesNotContain("Error", output)
        End Using

        Dim datasets = Settings("DatasetFilesFolder")
        Assert.True(File.Exists(Path.Combine(datasets, "SampleDataset1", "SampleDataset1.dat")))
        ' The Regional subfolder is copied along with the top-level population files.
        Assert.True(File.Exists(Path.Combine(Settings("PopFilesFolder"), "Regional", "SampleC.pop")))
        Assert.True(File.Exists(Path.Combine(Settings("WindFilesFolder"), "SampleA.wnd")))
        Assert.NotEmpty(Directory.GetFiles(Settings("FortranFilesFolder")))
        Dim converted = File.ReadAllText(Path.Combine(datasets, Path.GetFileName(v3File)))
        ' The converted dataset lands in the datasets folder under its source file name, and its
        ' text now reads as version 5.
        Assert.Equal(5, Conversion.Utilities.GetDatasetVersion(converted))
        ' Each file is parsed by its own version's class, and the facility name must survive the
        ' conversion.
        Assert.Equal(New Dataset3.Dataset(File.ReadAllText(v3File)).FacilityName, New Dataset4.Dataset(converted).FacilityName)
    End Sub

    <Fact>
    Public Sub MigrationUtilityKeepsTheUsersFilesAfterTheFirstRun()
        Dim userFile = Path.Combine(Settings("WindFilesFolder"), "SampleA.wnd")
        Directory.CreateDirectory(Settings("WindFilesFolder"))
        ' A user's copy with different content is placed before the run.
        File.WriteAllText(userFile, "changed")
        Using form As New MigrationUtility(False)
            form.Show()
            Find(Of Button)(form, "btnRun").PerformClick()
        End Using
        ' The existing file keeps the user's content, while a missing sample file is still added.
        Assert.Equal("changed", File.ReadAllText(userFile))
        Assert.True(File.Exists(Path.Combine(Settings("WindFilesFolder"), "SampleB.wnd")))
    End Sub

    <Fact>
    Public Sub FirstRunMakesTheFolders()
        Dim cap88Base = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CAP88")
        ' Recorded before the call, so that only a Documents folder this test caused is removed
        ' afterwards.
        Dim madeBase = Not Directory.Exists(cap88Base)
        UserSettings.ConfirmDefaultFolders(True)
        ' UserSettings always makes the CAP88 folder in the user's Documents; the test's own is removed.
        If madeBase Then Directory.Delete(cap88Base)
        For Each name In FolderSettings
            Assert.True(Directory.Exists(Settings(name)), name)
        Next
        ' The Output folder under the Fortran folder is where generated reports are written.
        Assert.True(Directory.Exists(Path.Combine(Settings("FortranFilesFolder"), "Output")))
    End Sub

    <Fact>
    Public Sub OptionsSavesItsSettings()
        Dim popFolder = Path.Combine(_folder, "Other Population Files")
        Using dialog As New Options
            dialog.Show()
            ' An empty folder keeps the dialog open with its error.
            Find(Of TextBox)(dialog, "txtPopFilesSource").Text = ""
            Find(Of Button)(dialog, "btnOK").PerformClick()
            Assert.False(dialog.IsDisposed)
            ' DialogResult stays None, so the dialog did not close.
            Assert.Equal(DialogResult.None, dialog.DialogResult)
            Find(Of TextBox)(dialog, "txtPopFilesSource").Text = popFolder
            Find(Of CheckBox)(dialog, "chkPopFilesSourceIncludeSubFolders").Checked = False
            Find(Of Button)(dialog, "btnOK").PerformClick()
        End Using
        ' Reload reads back the stored settings, so the checks test what the dialog saved and not
        ' only the values in memory.
        Settings.Reload()
        Assert.Equal(popFolder, Settings("PopFilesFolder"))
        Assert.False(Settings("PopFilesFolderIncludeSubFolders"))
        ' OK also made the new population folder.
        Assert.True(Directory.Exists(popFolder))
        Using dialog As New Options
            dialog.Show()
            ' A reopened dialog shows the saved folder.
            Assert.Equal(popFolder, Find(Of TextBox)(dialog, "txtPopFilesSource").Text)
        End Using
    End Sub

    <Fact>
    Public Sub DebugTest1ShowsTheSampleDatasetEqualToItsOwnFileText()
        Using parent As New MDIParent
            Dim toolStrip = Find(Of ToolStrip)(parent, "ToolStrip1")
            CType(toolStrip.Items("toolDEBUGTest1"), ToolStripButton).PerformClick()
            Dim compareForm = parent.MdiChildren.OfType(Of CompareFiles).Single
            ' The compare form reports no differing lines between the sample dataset and its own
            ' file text.
            Assert.Contains(": 0 lines differ", Find(Of Label)(compareForm, "lblResult").Text)
        End Using
    End Sub

    <Fact>
    Public Sub WindowMenuListsAFileWhileItIsOpen()
        Using parent As New MDIParent
            Dim menuWindow = CType(parent.MainMenuStrip.Items("menuWindow"), ToolStripMenuItem)
            ' Evaluated on each call, so it reads the menu as it is at that moment.
            Dim entries = Function() menuWindow.DropDownItems.Cast(Of ToolStripItem).Select(Function(x) x.Text).ToList
            ' Opened from the shipped files directly; nothing is saved.
            parent.OpenWindFile(Path.Combine(DefaultFiles, "Wind Files", "SampleA.wnd"))
            Assert.Contains("SampleA.wnd", entries())
            ' Closing the only child must also remove its Window menu entry.
            parent.MdiChildren.Single.Close()
            Assert.DoesNotContain("SampleA.wnd", entries())
        End Using
    End Sub

    <Fact>
    Public Sub FileExitWithADatasetOpenClosesTheMainWindow()
        UseSampleFiles(False)
        Using parent As New MDIParent
            Dim menuFile = CType(parent.MainMenuStrip.Items("menuFile"), ToolStripMenuItem)
            menuFile.DropDownItems("menuFileNew").PerformClick()
            Assert.Single(parent.MdiChildren.OfType(Of DatasetEdit))
            menuFile.DropDownItems("menuFileExit").PerformClick()
            ' Exit must close and dispose the main window even with a new dataset open.
            Assert.True(parent.IsDisposed)
        End Using
    End Sub
End Class
