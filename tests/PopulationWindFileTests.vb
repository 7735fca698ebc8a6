Imports System.Reflection

''' <summary>
''' Population and wind files through their editors and lists, opened as MDIParent opens them.
''' The settings point the population and wind folders at a copy of the shipped sample files.
''' </summary>
Public Class PopulationWindFileTests
    Inherits TestFolders

    ''' <summary>
    ''' Each test gets its own main window; the opening, saving and list calls below all go through
    ''' it, as the menus would.
    ''' </summary>
    Private ReadOnly _parent As New Cap88Pc.MDIParent

    Public Sub New()
        ' Only the population and wind folders are pointed at copies here; no datasets or Fortran
        ' folder are needed by these tests.
        UseSampleFiles(False)
    End Sub

    ''' <summary>
    ''' The main window and its open editors are disposed before the base class restores the
    ''' settings and deletes the temp folder those editors were working on.
    ''' </summary>
    Public Overrides Sub Dispose()
        _parent.Dispose()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Calls a private menu handler by name with the window as sender and empty event args, the
    ''' shape an event handler takes; a mistyped name gives Nothing from GetMethod and the test
    ''' fails on Invoke.
    ''' </summary>
    Private Sub RunMenuHandler(name As String)
        GetType(Cap88Pc.MDIParent).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(_parent, New Object() {_parent, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Paths point into the temp copies made by UseSampleFiles, so saves overwrite copies and never
    ''' the shipped sample files.
    ''' </summary>
    Private Function PopFile(name As String) As String
        Return Path.Combine(_folder, "Population Files", name)
    End Function

    Private Function WindFile(name As String) As String
        Return Path.Combine(_folder, "Wind Files", name)
    End Function

    <Fact>
    Public Sub NewPopulationFileFilledInAndSavedReadsBackTheSame()
        RunMenuHandler("NewPopulationFileEvent")
        ' Single fails the test if the handler opened no editor or more than one.
        Dim form = _parent.MdiChildren.OfType(Of Cap88Pc.PopulationFileEdit).Single
        ' Renamed by MDIParent after it was made, a new untouched file has no changes.
        form.IsFormValid()
        ' The title ends in "*" only while there are unsaved changes.
        Assert.False(form.Text.EndsWith("*"))

        Find(Of TextBox)(form, "txtName").Text = "New Site"
        Find(Of TextBox)(form, "txtCity").Text = "Newtown"
        Find(Of ComboBox)(form, "cboState").SelectedValue = "TN"
        Find(Of TextBox)(form, "txtLatitude").Text = "36.5"
        Find(Of TextBox)(form, "txtLongitude").Text = "-85.25"
        Dim distances = Find(Of DataGridView)(form, "grdPopulationDistances")
        ' A zero cell is left between the two distances: the second is shown, and typed into, in
        ' the second Direction Values column.
        distances.Rows(0).Cells(0).Value = 1D
        ' Only two distances are nonzero, so the saved file is expected to count two rings (Nrads
        ' = 2) and not three; the zero cell between them is not counted.
        distances.Rows(0).Cells(2).Value = 3D
        Dim directions = Find(Of DataGridView)(form, "grdDirectionValues")
        directions.Rows(0).Cells(0).Value = 120D
        ' Row 15 is the last of the sixteen direction rows, so this value sits at the end of the
        ' second ring's list.
        directions.Rows(15).Cells(1).Value = 4500D

        ' Saved under a chosen name, as the Save As dialog would give it.
        form.FileName = PopFile("NewSite.pop")
        form.IsNew = False
        Assert.True(_parent.SaveFileEditForm(form))

        ' The file is parsed again from its text on disk, so the checks below test what was
        ' written and not what the form holds.
        Dim saved As New Cap88Pc.Dataset4.PopulationFile(File.ReadAllText(PopFile("NewSite.pop")), PopFile("NewSite.pop"))
        Assert.Equal({"New Site", "Newtown", "TN"}, {saved.Name, saved.City, saved.State})
        Assert.Equal({36.5D, -85.25D}, {saved.Latitude, saved.Longitude})
        Assert.Equal(2, saved.Nrads)
        Assert.Equal({1D, 3D}, saved.Distances.Select(Function(x) x.Value))
        ' The midpoints are not typed into the form; they come from the saved file, worked out
        ' from the two distances.
        Assert.Equal({500, 2000}, saved.Distances.Select(Function(x) x.Midpoint))
        Assert.Equal(120D, saved.Distances(0).DirectionValues(0))
        Assert.Equal(4500D, saved.Distances(1).DirectionValues(15))
        ' The second ring keeps all sixteen direction values, although only the last one was set.
        Assert.Equal(16, saved.Distances(1).DirectionValues.Count)
        ' Reloaded from the file just written, the form has no unsaved changes.
        Assert.False(form.Text.EndsWith("*"))
    End Sub

    <Fact>
    Public Sub OpenedFilesEditedAndSavedKeepTheirDataAndWindBody()
        ' The file is read before the edit so the saved copy can be compared against it.
        Dim original As New Cap88Pc.Dataset4.PopulationFile(File.ReadAllText(PopFile("SampleA.pop")), PopFile("SampleA.pop"))
        _parent.OpenPopulationFile(PopFile("SampleA.pop"))
        Dim popForm = _parent.MdiChildren.OfType(Of Cap88Pc.PopulationFileEdit).Single
        Find(Of TextBox)(popForm, "txtCity").Text = "Elsewhere"
        Assert.True(popForm.IsFormValid())
        ' Only the city was changed, which is enough to mark the form dirty.
        Assert.EndsWith("*", popForm.Text)
        Assert.True(_parent.SaveFileEditForm(popForm))

        Dim saved As New Cap88Pc.Dataset4.PopulationFile(File.ReadAllText(PopFile("SampleA.pop")), PopFile("SampleA.pop"))
        Assert.Equal("Elsewhere", saved.City)
        Assert.Equal(original.Name, saved.Name)
        Assert.Equal(original.Latitude, saved.Latitude)
        ' The sample file has thirteen rings; the save must neither drop nor add any.
        Assert.Equal(13, saved.Nrads)
        Assert.Equal(original.Distances.Select(Function(x) x.Value), saved.Distances.Select(Function(x) x.Value))
        ' SelectMany flattens every ring's direction values in order, so one comparison covers all
        ' the values of all the rings.
        Assert.Equal(original.Distances.SelectMany(Function(x) x.DirectionValues), saved.Distances.SelectMany(Function(x) x.DirectionValues))
        ' Reloaded after the save, the form lists each census year once.
        Assert.Equal(Date.Today.Year - 1948, Find(Of ComboBox)(popForm, "cboCensus").Items.Count)

        Dim windLines = File.ReadAllLines(WindFile("SampleA.wnd"))
        _parent.OpenWindFile(WindFile("SampleA.wnd"))
        Dim windForm = _parent.MdiChildren.OfType(Of Cap88Pc.WindFileEdit).Single
        Find(Of TextBox)(windForm, "txtStationName").Text = "Renamed Station"
        Assert.True(_parent.SaveFileEditForm(windForm))

        ' Only the first line, the station name, is expected to change; every other line of the
        ' wind file must come back as it was.
        windLines(0) = "Renamed Station"
        Assert.Equal(windLines, File.ReadAllLines(WindFile("SampleA.wnd")))
        ' As with the census years, reloading after the save must not add the twenty-four time
        ' zones a second time.
        Assert.Equal(24, Find(Of ComboBox)(windForm, "cboTimeZone").Items.Count)
    End Sub

    <Fact>
    Public Sub PopulationFileListShowsTheFolderAndSortsByAColumn()
        RunMenuHandler("OpenPopulationFileListEvent")
        Dim list = _parent.MdiChildren.Single(Function(x) x.Name = "Population File List")
        Dim grid = Find(Of DataGridView)(list, "grdPopFileList")

        ' Before any header click, the rows are in file-name order.
        Assert.Equal({"SampleA.pop", "SampleB.pop", "SampleC.pop"}, ColumnValues(grid, "FileNameOnly"))
        ClickHeader(grid, "Latitude")
        ' The first click sorts by latitude ascending: C has the lowest latitude and B the
        ' highest.
        Assert.Equal({"Sample Site C", "Sample Site A", "Sample Site B"}, ColumnValues(grid, "PopName"))
        ClickHeader(grid, "Latitude")
        ' A second click on the same header reverses the order, B then A then C.
        Assert.Equal({"Sample Site B", "Sample Site A", "Sample Site C"}, ColumnValues(grid, "PopName"))
    End Sub

    <Fact>
    Public Sub WindFileListShowsTheFolderAndSortsByAColumn()
        RunMenuHandler("OpenWindFileListEvent")
        Dim list = _parent.MdiChildren.Single(Function(x) x.Name = "Wind File List")
        Dim grid = Find(Of DataGridView)(list, "grdWindFileList")

        Assert.Equal({"Lakeview Field", "Riverton Airport", "Sandia Station"}, ColumnValues(grid, "StationName"))
        ClickHeader(grid, "TimeZone")
        ' Sorting by time zone puts C between A and B, unlike the file-name order.
        Assert.Equal({"SampleA.wnd", "SampleC.wnd", "SampleB.wnd"}, ColumnValues(grid, "FileNameOnly"))
    End Sub

    <Fact>
    Public Sub LatitudeOutOfRangeIsReportedAndBlocksTheSave()
        _parent.OpenPopulationFile(PopFile("SampleB.pop"))
        Dim popForm = _parent.MdiChildren.OfType(Of Cap88Pc.PopulationFileEdit).Single
        ' 95 lies outside the range -90 to 90; the two editors word the message differently, and
        ' each check matches its own form's text.
        Find(Of TextBox)(popForm, "txtLatitude").Text = "95"
        Assert.False(popForm.IsFormValid())
        Assert.Contains("Latitude must be between -90 and 90 degrees.", Find(Of RichTextBox)(popForm, "txtFormErrors").Text)

        _parent.OpenWindFile(WindFile("SampleB.wnd"))
        Dim windForm = _parent.MdiChildren.OfType(Of Cap88Pc.WindFileEdit).Single
        ' -91 is just below the lower bound of the wind editor's latitude range.
        Find(Of TextBox)(windForm, "txtLatitude").Text = "-91"
        Assert.False(windForm.IsFormValid())
        Assert.Contains("Latitude must be from -90 to 90.", Find(Of RichTextBox)(windForm, "txtFormErrors").Text)
    End Sub

    <Fact>
    Public Sub TextThatIsNotANumberCountsAsAnUnsavedEdit()
        _parent.OpenPopulationFile(PopFile("SampleB.pop"))
        _parent.OpenWindFile(WindFile("SampleB.wnd"))
        For Each form In _parent.MdiChildren
            Find(Of TextBox)(form, "txtLatitude").Text = "abc"
            ' IsDirty is private and looked up on each form's own runtime type; "abc" cannot be
            ' read as a number, yet it must still count as a change from the loaded value.
            Assert.True(form.GetType.GetMethod("IsDirty", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing))
        Next
    End Sub

    Private Shared Function ColumnValues(grid As DataGridView, column As String) As List(Of String)
        ' Rows are read in their displayed order, so after a header click the list reflects the
        ' sort.
        Return grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).Value)).ToList
    End Function

    ''' <summary>Raises the grid's header click, as a click on that column header does.</summary>
    Private Shared Sub ClickHeader(grid As DataGridView, column As String)
        ' Row index -1 is the header row; one left click at the cell origin.
        Dim args As New DataGridViewCellMouseEventArgs(grid.Columns(column).Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        ' OnColumnHeaderMouseClick is protected; calling it raises ColumnHeaderMouseClick, which
        ' the list form handles to sort.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, New Object() {args})
    End Sub

End Class
