Imports System.Reflection
Imports Cap88Pc

''' <summary>
''' The dataset editor as MDIParent makes it: File > New Dataset, or a dataset file opened. The
''' settings point the population and wind folders at copies of the shipped sample files.
''' </summary>
Public Class DatasetEditTests
    Inherits TestFolders

    Private ReadOnly _parent As New MDIParent

    Public Sub New()
        UseSampleFiles(True)
    End Sub

    Public Overrides Sub Dispose()
        _parent.Dispose()
        MyBase.Dispose()
    End Sub

    Private Function SampleDataset() As String
        Return Path.Combine(_folder, "Datasets", "SampleDataset1", "SampleDataset1.dat")
    End Function

    ''' <summary>File > New > Dataset.</summary>
    Private Function NewDataset() As DatasetEdit
        GetType(MDIParent).GetMethod("NewDatasetEvent", BindingFlags.Instance Or BindingFlags.NonPublic).
            Invoke(_parent, New Object() {_parent, EventArgs.Empty})
        Return _parent.MdiChildren.OfType(Of DatasetEdit).Last
    End Function

    ''' <summary>File > Open of a 4.1 dataset, as MDIParent.OpenDatasetEvent makes its form.</summary>
    Private Function OpenDataset(fileName As String) As DatasetEdit
        Dim form As New DatasetEdit(fileName) With {.Tag = Guid.NewGuid.ToString, .MdiParent = _parent}
        form.Show()
        Return form
    End Function

    Private Shared Sub SelectTab(form As DatasetEdit, tabName As String)
        Dim tabs = Find(Of TabControl)(form, "tabDataset")
        tabs.SelectedTab = tabs.TabPages(tabName)
    End Sub

    ''' <summary>Raises the button's Click (PerformClick needs a visible main window).</summary>
    Private Shared Sub Click(form As DatasetEdit, buttonName As String)
        GetType(Button).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Find(Of Button)(form, buttonName), New Object() {EventArgs.Empty})
    End Sub

    Private Shared Sub AddNuclide(form As DatasetEdit, name As String)
        Find(Of ComboBox)(form, "cboNuclides").Text = name
        Click(form, "btnAddNuclide")
    End Sub

    Private Shared Function GridNuclides(form As DatasetEdit) As String()
        Return Find(Of DataGridView)(form, "grdNuclides").Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("NuclideName").Value)).ToArray
    End Function

    ''' <summary>
    ''' Types " East" at the end of the box (SelectedText, which Mono records for undo as typing
    ''' does), lets the form's own Validating handler see it, then saves the file.
    ''' </summary>
    Private Sub TypeAtTheEndAndSave(Of T As {New, Form, IFileNameForm})(form As T, boxName As String)
        Dim box = Find(Of TextBox)(form, boxName)
        box.SelectionStart = box.TextLength
        box.SelectedText = " East"
        form.ValidateChildren()
        Assert.EndsWith(" East", box.Text)
        Assert.Contains(" East", Find(Of RichTextBox)(form, "txtFormChanges").Text)
        Assert.True(_parent.SaveFileEditForm(form))
    End Sub

    <Fact>
    Public Sub NewDatasetFilledInAndSavedReopensWithTheSameValues()
        Dim form = NewDataset()
        Assert.Equal("Dataset1", form.FileName)

        Find(Of TextBox)(form, "txtFacilityName").Text = "New Facility"
        Find(Of ComboBox)(form, "cboFacilityEmissionYear").SelectedItem = 2020
        Dim popFiles = Find(Of ComboBox)(form, "cboPopulationFileName")
        popFiles.SelectedItem = popFiles.Items.Cast(Of DropDownFileListItem).Single(Function(x) x.FileName = "SampleB.pop")
        Dim windFiles = Find(Of ComboBox)(form, "cboWindFileName")
        windFiles.SelectedItem = windFiles.Items.Cast(Of DropDownFileListItem).Single(Function(x) x.FileName = "SampleC.wnd")
        Find(Of ComboBox)(form, "cboAgricultureState").SelectedValue = "TN"
        Find(Of ComboBox)(form, "cboFoodSourceType").SelectedItem = Dataset4.DatasetFoodSourceType.Rural
        Find(Of ComboBox)(form, "cboSourceCount").SelectedItem = "2"
        Dim sources = Find(Of DataGridView)(form, "grdSources")
        sources.Rows(0).Cells(0).Value = 30D
        sources.Rows(0).Cells(1).Value = 20D
        sources.Rows(1).Cells(0).Value = 2D
        sources.Rows(1).Cells(1).Value = 1.5D
        SelectTab(form, "Nuclides")
        AddNuclide(form, "sr-90")
        Dim nuclides = Find(Of DataGridView)(form, "grdNuclides")
        nuclides.Rows(0).Cells("RR1").Value = "1.000e-02"
        nuclides.Rows(0).Cells("RR2").Value = "2.500e-03"
        Find(Of ComboBox)(form, "cboChainLength").SelectedItem = "2"

        ' Saved under a chosen name, as the Save As dialog would give it.
        Dim fileName = Path.Combine(_folder, "New.dat")
        form.FileName = fileName
        form.IsNew = False
        Assert.True(form.IsFormValid(), Find(Of RichTextBox)(form, "txtFormErrors").Text)
        Assert.True(_parent.SaveFileEditForm(form))

        Dim saved As New Dataset4.Dataset(File.ReadAllText(fileName))
        Dim popFile As New Dataset4.PopulationFile(File.ReadAllText(popFiles.SelectedValue), popFiles.SelectedValue)
        Assert.Equal({"New Facility", "SampleB.pop", "SampleC.wnd", "TN"}, {saved.FacilityName, saved.PopulationFileName, saved.WindFileName, saved.AgricultureState})
        Assert.Equal(2020, saved.FacilityEmissionYear.Value)
        Assert.Equal(Dataset4.DatasetRunType.Population, saved.RunType)
        Assert.Equal(popFile.Nrads, saved.Nrads)
        Assert.Equal(popFile.Distances.Select(Function(x) x.Midpoint), saved.Midpoints.Take(popFile.Nrads))
        Assert.Equal(0.7D, saved.FoodSourceVegetable.FractionHomeProduced)
        Assert.Equal({30D, 20D}, saved.Sources.Select(Function(x) x.Height))
        Assert.Equal({2D, 1.5D}, saved.Sources.Select(Function(x) x.Depth))
        Assert.Equal("Sr-90", saved.Nuclides.Single.Name)
        Assert.Equal({0.01D, 0.0025D}, saved.Nuclides.Single.ReleaseRates)
        Assert.Equal(2, saved.ChainLength)
        ' Reopened from the file just written, the form shows the same dataset and no change.
        Assert.False(form.Text.EndsWith("*"))
        Assert.Equal("", OpenDataset(fileName).GetDataset().GetChanges(saved))
    End Sub

    <Fact>
    Public Sub OpenedFileEditedAndSavedKeepsItsOtherValues()
        Dim original As New Dataset4.Dataset(File.ReadAllText(SampleDataset()))
        Dim form = OpenDataset(SampleDataset())
        ' A grid's handle is made when its tab is first clicked; under Mono that leaves its first cell.
        For Each grid In {"grdPopulationMidpoints", "grdSources", "grdPlumes"}
            Find(Of DataGridView)(form, grid).Handle.ToString()
        Next
        Assert.True(form.IsFormValid(), Find(Of RichTextBox)(form, "txtFormErrors").Text)
        Assert.False(form.Text.EndsWith("*"))
        ' The sample names its population and wind files without a folder; they are the
        ' configured folders' files.
        Assert.Equal(Path.Combine(_folder, "Population Files", original.PopulationFileName), Find(Of TextBox)(form, "txtPopFilePath").Text)

        Find(Of TextBox)(form, "txtFacilityCity").Text = "Elsewhere"
        Assert.True(form.IsFormValid())
        Assert.EndsWith("*", form.Text)
        Assert.True(_parent.SaveFileEditForm(form))

        Dim saved As New Dataset4.Dataset(File.ReadAllText(SampleDataset()))
        Assert.Equal("Elsewhere", saved.FacilityCity)
        saved.FacilityCity = original.FacilityCity
        saved.LastChangedOn = original.LastChangedOn
        Assert.Equal("", saved.GetChanges(original))
    End Sub

    ''' <summary>Text typed into a box of each of the three editors stays once the box is left.</summary>
    <Fact>
    Public Sub TextTypedIntoABoxOfEachEditorIsKeptAndSaved()
        Dim popFileName = Path.Combine(_folder, "Population Files", "SampleA.pop")
        _parent.OpenPopulationFile(popFileName)
        TypeAtTheEndAndSave(_parent.MdiChildren.OfType(Of PopulationFileEdit).Single, "txtLocation")
        Assert.Equal("North Plant East", New Dataset4.PopulationFile(File.ReadAllText(popFileName), popFileName).Location)

        Dim windFileName = Path.Combine(_folder, "Wind Files", "SampleA.wnd")
        _parent.OpenWindFile(windFileName)
        TypeAtTheEndAndSave(_parent.MdiChildren.OfType(Of WindFileEdit).Single, "txtStationName")
        Assert.Equal("Riverton Airport East", File.ReadLines(windFileName).First)

        TypeAtTheEndAndSave(OpenDataset(SampleDataset()), "txtFacilityName")
        Assert.EndsWith(" East", New Dataset4.Dataset(File.ReadAllText(SampleDataset())).FacilityName)
    End Sub

    ''' <summary>A fraction typed into a cell that starts at zero, committed as the grid's CellLeave does.</summary>
    <Fact>
    Public Sub FractionTypedIntoANewSourceCellIsKept()
        Dim form = NewDataset()
        SelectTab(form, "Source")
        Find(Of ComboBox)(form, "cboSourceCount").SelectedItem = "2"
        Dim grid = Find(Of DataGridView)(form, "grdSources")
        grid.CurrentCell = grid.Rows(1).Cells(1)
        grid.BeginEdit(True)
        grid.EditingControl.Text = "0.5"
        grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Assert.Equal(0.5D, form.GetDataset().Sources(1).Depth)
    End Sub

    <Fact>
    Public Sub NuclidesAreAddedWithTheirChainRemovedAndDeletedWhenAllTheirRatesAreZero()
        Dim form = NewDataset()
        SelectTab(form, "Nuclides")
        Dim grid = Find(Of DataGridView)(form, "grdNuclides")

        ' Cs-137 decays to Ba-137m: two nuclides in its chain.
        AddNuclide(form, "Cs-137")
        AddNuclide(form, "cs-137")
        Assert.Equal({"Cs-137"}, GridNuclides(form))
        Assert.Equal("2", Find(Of Label)(form, "lblDecayChainCount").Text)
        ' The row's lists are the shaped nuclide's, its values among them.
        Dim formCell = DirectCast(grid.Rows(0).Cells("ChemicalForm"), DataGridViewComboBoxCell)
        Dim shaped = Data4.Cap88DatabaseContext.ShapedNuclides.GetOne("Cs-137")
        Assert.Same(shaped.ChemicalForms, formCell.DataSource)
        Assert.Contains(shaped.ChemicalForms, Function(x) x.Name = CStr(formCell.Value))

        AddNuclide(form, "Kr-85")
        AddNuclide(form, "I-131")
        Assert.Equal({"Cs-137", "Kr-85", "I-131"}, GridNuclides(form))
        Assert.Equal("3", Find(Of Label)(form, "lblNuclideCount").Text)
        Assert.Equal("4", Find(Of Label)(form, "lblDecayChainCount").Text)

        ' Remove the current row (I-131, just added) without the questions a single removal asks.
        Assert.Equal("I-131", grid.CurrentRow.Cells("NuclideName").Value)
        GetType(DatasetEdit).GetMethod("RemoveNuclide", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {True})
        Assert.Equal({"Cs-137", "Kr-85"}, GridNuclides(form))

        grid.Rows(0).Cells("RR1").Value = "0.000e+00"
        grid.Rows(1).Cells("RR1").Value = "1.000e+00"
        Click(form, "btnDeleteRR0")
        Assert.Equal({"Kr-85"}, GridNuclides(form))
        Assert.Equal("1", Find(Of Label)(form, "lblNuclideCount").Text)
    End Sub

    <Fact>
    Public Sub StateAndFoodSourceTypeFillTheirFields()
        Dim form = NewDataset()
        SelectTab(form, "Agricultural")
        Find(Of ComboBox)(form, "cboAgricultureState").SelectedValue = "CO"
        Dim colorado = Data4.Cap88DatabaseContext.AgriDatas.GetAll().Single(Function(x) x.StateAbbr = "CO")
        Assert.Equal(colorado.BeefDensity, CDec(Find(Of TextBox)(form, "txtBeefCattleDensity").Text))
        Assert.Equal(colorado.MilkDensity, CDec(Find(Of TextBox)(form, "txtMilkCattleDensity").Text))
        Assert.Equal(colorado.VegetationDensity, CDec(Find(Of TextBox)(form, "txtVegetableCultivatedLandFraction").Text))

        ' Entered fractions, written to a file and opened again.
        Dim foodSourceType = Find(Of ComboBox)(form, "cboFoodSourceType")
        foodSourceType.SelectedItem = Dataset4.DatasetFoodSourceType.Entered
        Dim meatHome = Find(Of TextBox)(form, "txtFoodSourceMeatFractionHomeProduced")
        meatHome.Text = "0.25"
        Find(Of TextBox)(form, "txtFoodSourceMeatFractionImported").Text = "0.75"
        Dim fileName = Path.Combine(_folder, "Entered.dat")
        File.WriteAllText(fileName, form.GetFileText())
        form = OpenDataset(fileName)
        foodSourceType = Find(Of ComboBox)(form, "cboFoodSourceType")
        meatHome = Find(Of TextBox)(form, "txtFoodSourceMeatFractionHomeProduced")

        ' Another type shows its own fractions; Entered brings the user's back.
        foodSourceType.SelectedItem = Dataset4.DatasetFoodSourceType.Rural
        Dim rural = Data4.Cap88DatabaseContext.AgriSources.GetAll().Single(Function(x) x.FoodSourceType = Dataset4.DatasetFoodSourceType.Rural)
        Assert.Equal(rural.MeatFractionHomeProduced, CDec(meatHome.Text))
        Assert.Equal(rural.MilkFractionAssessmentArea, CDec(Find(Of TextBox)(form, "txtFoodSourceMilkFractionAssessmentArea").Text))
        foodSourceType.SelectedItem = Dataset4.DatasetFoodSourceType.Entered
        Assert.Equal(0.25D, CDec(meatHome.Text))
        Assert.Equal(0.75D, CDec(Find(Of TextBox)(form, "txtFoodSourceMeatFractionImported").Text))
    End Sub

    <Fact>
    Public Sub EmptyRequiredFieldShowsItsErrorAndBlocksTheSave()
        ' The wind file the sample names is gone, so its field is empty.
        Dim windFileName = New Dataset4.Dataset(File.ReadAllText(SampleDataset())).WindFileName
        File.Delete(Path.Combine(_folder, "Wind Files", windFileName))
        UserSettings.GetWindDirectoryFiles(True)
        Dim form = OpenDataset(SampleDataset())
        Dim windFiles = Find(Of ComboBox)(form, "cboWindFileName")
        Assert.Null(windFiles.SelectedItem)

        ' IsFormValid is what SaveFileEditForm checks before it saves anything.
        Assert.False(form.IsFormValid())
        Dim errors = DirectCast(GetType(DatasetEdit).GetProperty("errorProvider", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form), ErrorProvider)
        Assert.EndsWith("Original value: " & windFileName, errors.GetError(windFiles))
        Assert.Contains(errors.GetError(windFiles), Find(Of RichTextBox)(form, "txtFormErrors").Text)

        ' A midpoint error marks the midpoints grid.
        Find(Of ComboBox)(form, "cboRunType").SelectedItem = Dataset4.DatasetRunType.Individual
        Find(Of DataGridView)(form, "grdPopulationMidpoints").Rows(0).Cells(0).Value = 0
        Assert.False(form.IsFormValid())
        Assert.Equal("First Midpoint must be greater than zero.", errors.GetError(Find(Of DataGridView)(form, "grdPopulationMidpoints")))
    End Sub

End Class
