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
    Inherits TestFolders

    Private ReadOnly _parent As New MDIParent
    Private ReadOnly _form As DatasetEdit

    Public Sub New()
        ' Datasets are copied too here, and the Fortran folder setting is pointed into the temp
        ' folder.
        UseSampleFiles(True)
        ' The Fortran folder is made first so that CopyFortranFiles has a folder to copy the
        ' engine into.
        Directory.CreateDirectory(Path.Combine(_folder, "Fortran"))
        UserSettings.CopyFortranFiles(True)

        ' The editor is opened straight on the copied sample dataset, as a child of this test's
        ' main window.
        _form = New DatasetEdit(Path.Combine(_folder, "Datasets", "SampleDataset1", "SampleDataset1.dat")) With {.Tag = Guid.NewGuid.ToString, .MdiParent = _parent}
        _form.Show()
    End Sub

    Public Overrides Sub Dispose()
        _parent.Dispose()
        MyBase.Dispose()
    End Sub

    Private Sub GenerateReports()
        ' An invalid dataset would stop on a message box.
        Assert.True(_form.IsFormValid(), Find(Of RichTextBox)(_form, "txtFormErrors").Text)
        ' OnClick is protected and raises the button's Click, running the same handler a user's
        ' click runs.
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(Of Button)(_form, "btnGenerateReports"), New Object() {EventArgs.Empty})
    End Sub

    Private Function Report(extension As String) As String
        ' Reports are written to Fortran\Output, named after the dataset with one extension per
        ' report.
        Return Path.Combine(_folder, "Fortran", "Output", "SampleDataset1." & extension)
    End Function

    Private Function EnabledPrintChoices() As String()
        ' Returns the print choices whose check box is enabled, always in this fixed order, so the
        ' result can be compared as an array.
        Return {"Synopsis", "General", "Weather", "DRSummaries", "DRFactors", "Concentration", "ChiQ"}.Where(Function(x) Find(Of CheckBox)(_form, "chkPrint" & x).Enabled).ToArray
    End Function

    <Fact>
    Public Sub GeneratedReportsOfTheSampleDatasetFillTheTabsWithItsValues()
        Dim dataset = _form.GetDataset()
        Dim population = File.ReadAllLines(Path.Combine(_folder, "Population Files", dataset.PopulationFileName))
        Dim wind = File.ReadAllLines(Path.Combine(_folder, "Wind Files", dataset.WindFileName))
        ' One second earlier, giving the range below some slack.
        Dim before = Date.Now.AddSeconds(-1)

        GenerateReports()

        Assert.InRange(_form.LastRunOn, before, Date.Now)
        Assert.Equal(_form.LastRunOn.ToString(), Find(Of Label)(_form, "lblLastRunOn").Text)
        Dim tabs = Find(Of TabControl)(_form, "tabReports")
        ' Seven tabs, each named after the extension of its report file.
        Assert.Equal({"syn", "gen", "wea", "sum", "fac", "con", "chi"}, tabs.TabPages.Cast(Of TabPage).Select(Function(x) x.Name))
        Assert.Equal(7, EnabledPrintChoices.Length)
        ' The synopsis tab shows the report file's text exactly.
        Assert.Equal(File.ReadAllText(Report("syn")), Find(Of RichTextBox)(_form, "txtReportSynopsis").Text)
        Assert.Contains(dataset.FacilityName, Find(Of RichTextBox)(_form, "txtReportSynopsis").Text)
        For Each nuclide In dataset.Nuclides
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)(_form, "txtReportSynopsis").Text)
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)(_form, "txtReportDRSummaries").Text)
            Assert.Contains(nuclide.Name, Find(Of RichTextBox)(_form, "txtReportDRFactors").Text)
        Next
        ' The trimmed last line of the population file must show up in the General report, and the
        ' wind file's trimmed first line in the Weather report.
        Assert.Contains(population.Last.Trim, Find(Of RichTextBox)(_form, "txtReportGeneral").Text)
        Assert.Contains(wind.First.Trim, Find(Of RichTextBox)(_form, "txtReportWeather").Text)
        ' Lid height appears with two decimals, so it is formatted the same way before the search.
        Assert.Contains(dataset.LidHeight.ToString("0.00"), Find(Of RichTextBox)(_form, "txtReportChiQ").Text)
        Assert.Contains(dataset.Midpoints.First.ToString, Find(Of RichTextBox)(_form, "txtReportConcentration").Text)
    End Sub

    <Fact>
    Public Sub WithoutTheCreateFlagsTheOptionalReportsAreGoneAndCannotBePrinted()
        GenerateReports()
        ' With the create flags as loaded, the first run writes the Chi/Q report.
        Assert.True(File.Exists(Report("chi")))

        For Each name In {"chkCreateOrganDoseSummaries", "chkCreateDoseAndRiskFactors", "chkCreateConcentrationTable", "chkCreateChiQTable"}
            Find(Of CheckBox)(_form, name).Checked = False
        Next
        GenerateReports()

        Assert.Equal({"Synopsis", "General", "Weather"}, EnabledPrintChoices)
        ' Only the three reports that are always made keep their tabs.
        Assert.Equal({"syn", "gen", "wea"}, Find(Of TabControl)(_form, "tabReports").TabPages.Cast(Of TabPage).Select(Function(x) x.Name))
        ' chi existed after the first run, so the second run must remove outputs it no longer
        ' makes rather than leave the old files behind.
        Assert.Equal({True, True, True, False, False, False, False}, {"syn", "gen", "wea", "sum", "fac", "con", "chi"}.Select(Function(x) File.Exists(Report(x))))
    End Sub

    <Fact>
    Public Sub PrintingAReportRendersAPageForEachFormFeedSeparatedPart()
        GenerateReports()
        ' reportPrintDocument is a non-public property, reached by reflection.
        Dim document = DirectCast(GetType(DatasetEdit).GetProperty("reportPrintDocument", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(_form), PrintDocument)
        Dim preview As New PreviewPrintController
        ' The preview controller draws pages to images instead of sending them to a printer.
        document.PrintController = preview
        Dim pages As Integer

        Try
            _form.PrintReport("Synopsis", Report("syn"))
            ' The preview holds one entry per page printed.
            pages = preview.GetPreviewPageInfo().Length
        Catch ex As InvalidPrinterException
            ' With no printer installed (Mono here) Print stops before the first page, after
            ' PrintReport has read the report; the pages are then rendered as Print renders them.
            pages = RenderPages(document)
        End Try

        ' ChrW(12) is the form feed character; n form feeds split the report into n + 1 pages, so
        ' 2 form feeds give 3 pages.
        Dim formFeeds = File.ReadAllText(Report("syn")).Count(Function(c) c = ChrW(12))
        ' At least one form feed, so the test covers more than a single page.
        Assert.True(formFeeds > 0)
        Assert.Equal(formFeeds + 1, pages)
    End Sub

    ''' <summary>Raises the document's BeginPrint and PrintPage, on letter-size bitmaps, until the last page.</summary>
    Private Shared Function RenderPages(document As PrintDocument) As Integer
        ' raise calls the document's protected On methods by name, as Print would.
        Dim raise = Sub(name As String, args As EventArgs) GetType(PrintDocument).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(document, New Object() {args})
        ' BeginPrint comes first, as in Print, before any PrintPage.
        raise("OnBeginPrint", New PrintEventArgs)
        Dim pages = 0
        Dim page As PrintPageEventArgs
        Do
            ' 850 by 1100 hundredths of an inch is letter size; the margin bounds leave one inch
            ' on each side: 850 - 200 = 650 and 1100 - 200 = 900.
            Using bitmap As New Bitmap(850, 1100), graphics = System.Drawing.Graphics.FromImage(bitmap)
                page = New PrintPageEventArgs(graphics, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
                raise("OnPrintPage", page)
                pages += 1
            End Using
        Loop While page.HasMorePages
        Return pages
    End Function

End Class
