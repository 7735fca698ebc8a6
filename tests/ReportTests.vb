Imports System.Configuration
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Reflection
Imports Cap88Pc

''' <summary>
''' Generate Reports on the sample dataset opened as MDIParent opens it: the dataset and its
''' population and wind files go to the Fortran folder, where UserSettings.CopyFortranFiles put the
''' shipped report engine (the stand-in of stubs/Engine), and its reports come back into the tabs.
''' </summary>
Public Class ReportTests
    Implements IDisposable

    ' My.Settings is Friend; its default instance is reached through its public base class.
    Private Shared ReadOnly Settings As ApplicationSettingsBase = GetType(MDIParent).Assembly.GetType("Cap88Pc.My.MySettings").GetProperty("Default").GetValue(Nothing)
    Private Shared ReadOnly FolderSettings As String() = {"PopFilesFolder", "PopFilesFolderIncludeSubFolders", "WindFilesFolder", "WindFilesFolderIncludeSubFolders", "FortranFilesFolder"}
    Private ReadOnly _saved As New Dictionary(Of String, Object)
    Private ReadOnly _folder As String = Path.Combine(Path.GetTempPath(), "h11-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _parent As New MDIParent
    Private ReadOnly _form As DatasetEdit

    Public Sub New()
        Dim samples = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default Files")
        CopyFolder(Path.Combine(samples, "Population Files"), Path.Combine(_folder, "Population Files"))
        CopyFolder(Path.Combine(samples, "Wind Files"), Path.Combine(_folder, "Wind Files"))
        CopyFolder(Path.Combine(samples, "Datasets"), Path.Combine(_folder, "Datasets"))
        Directory.CreateDirectory(Path.Combine(_folder, "Fortran"))
        For Each name In FolderSettings
            _saved(name) = Settings(name)
        Next
        Settings("PopFilesFolder") = Path.Combine(_folder, "Population Files")
        Settings("PopFilesFolderIncludeSubFolders") = True
        Settings("WindFilesFolder") = Path.Combine(_folder, "Wind Files")
        Settings("WindFilesFolderIncludeSubFolders") = True
        Settings("FortranFilesFolder") = Path.Combine(_folder, "Fortran")
        UserSettings.GetPopulationDirectoryFiles(True)
        UserSettings.GetWindDirectoryFiles(True)
        UserSettings.CopyFortranFiles(True)

        _form = New DatasetEdit(Path.Combine(_folder, "Datasets", "SampleDataset1", "SampleDataset1.dat")) With {.Tag = Guid.NewGuid.ToString, .MdiParent = _parent}
        _form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _parent.Dispose()
        For Each name In _saved.Keys
            Settings(name) = _saved(name)
        Next
        Directory.Delete(_folder, True)
    End Sub

    Private Shared Sub CopyFolder(source As String, target As String)
        Directory.CreateDirectory(target)
        For Each f In Directory.GetFiles(source)
            File.Copy(f, Path.Combine(target, Path.GetFileName(f)))
        Next
        For Each d In Directory.GetDirectories(source)
            CopyFolder(d, Path.Combine(target, Path.GetFileName(d)))
        Next
    End Sub

    Private Function Find(Of T As Control)(name As String) As T
        Return DirectCast(_form.Controls.Find(name, True).Single, T)
    End Function

    Private Sub GenerateReports()
        ' An invalid dataset would stop on a message box.
        Assert.True(_form.IsFormValid(), Find(Of RichTextBox)("txtFormErrors").Text)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(Of Button)("btnGenerateReports"), New Object() {EventArgs.Empty})
    End Sub

    Private Function Report(extension As String) As String
        Return Path.Combine(_folder, "Fortran", "Output", "SampleDataset1." & extension)
    End Function

    Private Function EnabledPrintChoices() As String()
        Return {"Synopsis", "General", "Weather", "DRSummaries", "DRFactors", "Concentration", "ChiQ"}.Where(Function(x) Find(Of CheckBox)("chkPrint" & x).Enabled).ToArray
    End Function

    <Fact>
    Public Sub GeneratedReportsOfTheSampleDatasetFillTheTabsWithItsValues()
        Dim dataset = _form.GetDataset()
        Dim population = File.ReadAllLines(Path.Combine(_folder, "Population Files", dataset.PopulationFileName))
        Dim wind = File.ReadAllLines(Path.Combine(_folder, "Wind Files", dataset.WindFileName))
        Dim before = Date.Now.AddSeconds(-1)

        GenerateReports()

        Assert.InRange(_form.LastRunOn, before, Date.Now)
        Assert.Equal(_form.LastRunOn.ToString(), Find(Of Label)("lblLastRunOn").Text)
        Dim tabs = Find(Of TabControl)("tabReports")
        Assert.Equal({"syn", "gen", "wea", "sum", "fac", "con", "chi"}, tabs.TabPages.Cast(Of TabPage).Select(Function(x) x.Name))
        Assert.Equal(7, EnabledPrintChoices.Length)
        Assert.Equal(File.ReadAllText(Report("syn")), Find(Of RichTextBox)("txtReportSynopsis").Text)
        Assert.Contains(dataset.FacilityName, Find(Of RichTextBox)("txtReportSynopsis").Text)
        For Each nuclide In dataset.Nuclides
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)("txtReportSynopsis").Text)
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)("txtReportDRSummaries").Text)
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)("txtReportDRFactors").Text)
        Next
        Assert.Contains(population.Last.Trim, Find(Of RichTextBox)("txtReportGeneral").Text)
        Assert.Contains(wind.First.Trim, Find(Of RichTextBox)("txtReportWeather").Text)
        Assert.Contains(dataset.LidHeight.ToString("0.00"), Find(Of RichTextBox)("txtReportChiQ").Text)
        Assert.Contains(dataset.Midpoints.First.ToString, Find(Of RichTextBox)("txtReportConcentration").Text)
    End Sub

    <Fact>
    Public Sub WithoutTheCreateFlagsTheOptionalReportsAreGoneAndCannotBePrinted()
        GenerateReports()
        Assert.True(File.Exists(Report("chi")))

        For Each name In {"chkCreateOrganDoseSummaries", "chkCreateDoseAndRiskFactors", "chkCreateConcentrationTable", "chkCreateChiQTable"}
            Find(Of CheckBox)(name).Checked = False
        Next
        GenerateReports()

        Assert.Equal({"Synopsis", "General", "Weather"}, EnabledPrintChoices)
        Assert.Equal({"syn", "gen", "wea"}, Find(Of TabControl)("tabReports").TabPages.Cast(Of TabPage).Select(Function(x) x.Name))
        Assert.Equal({True, True, True, False, False, False, False}, {"syn", "gen", "wea", "sum", "fac", "con", "chi"}.Select(Function(x) File.Exists(Report(x))))
    End Sub

    <Fact>
    Public Sub PrintingAReportRendersAPageForEachFormFeedSeparatedPart()
        GenerateReports()
        Dim document = DirectCast(GetType(DatasetEdit).GetProperty("reportPrintDocument", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_form), PrintDocument)
        Dim preview As New PreviewPrintController
        document.PrintController = preview
        Dim pages As Integer

        Try
            _form.PrintReport("Synopsis", Report("syn"))
            pages = preview.GetPreviewPageInfo().Length
        Catch ex As InvalidPrinterException
            ' With no printer installed (Mono here) Print stops before the first page, after
            ' PrintReport has read the report; the pages are then rendered as Print renders them.
            pages = RenderPages(document)
        End Try

        Dim formFeeds = File.ReadAllText(Report("syn")).Count(Function(c) c = ChrW(12))
        Assert.True(formFeeds > 0)
        Assert.Equal(formFeeds + 1, pages)
    End Sub

    ''' <summary>Raises the document's BeginPrint and PrintPage, on letter-size bitmaps, until the last page.</summary>
    Private Shared Function RenderPages(document As PrintDocument) As Integer
        Dim raise = Sub(name As String, args As EventArgs) GetType(PrintDocument).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(document, New Object() {args})
        raise("OnBeginPrint", New PrintEventArgs)
        Dim pages = 0
        Dim page As PrintPageEventArgs
        Do
            Using bitmap As New Bitmap(850, 1100), graphics = System.Drawing.Graphics.FromImage(bitmap)
                page = New PrintPageEventArgs(graphics, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                raise("OnPrintPage", page)
                pages += 1
            End Using
        Loop While page.HasMorePages
        Return pages
    End Function

End Class
