#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.IO

#End Region

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DatasetEdit
    Inherits System.Windows.Forms.Form
    Implements IFileNameForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpGenerateAndView As System.Windows.Forms.GroupBox
    Friend WithEvents txtReportDirections As System.Windows.Forms.TextBox
    Friend WithEvents btnViewReports As System.Windows.Forms.Button
    Friend WithEvents btnGenerateReports As System.Windows.Forms.Button

#Region "Private Variables"

    Private _propertyControls As PropertyControls

    'Used to disable field checking events during form initialization.
    Private _initializingForm As Boolean

    'The original dataset with which all future changes
    'will be compared against
    Private _sourceDataset As Dataset4.Dataset

    ''' <summary>
    ''' Defaults to False, so validation runs unless code sets this to True. Any code that sets it
    ''' has to clear it again, or validation stays off for the rest of the form's life.
    ''' </summary>
    Private _suspendValidation As Boolean

    'Keeps track of the previously selected Agricultural State
    Private _previousAgricultureState As String

    'Holds a list of the food sources the user has entered on the Agricultural tab.
    Private _enteredFoodSources As Data4.AgriSource

    'A collection of uniquely identifiable report tabs. This enables us to hide the ones that are not to be printed.
    Private _hiddenReportTabs As List(Of TabPage)

    ''' <summary>
    ''' A StreamReader keeps its file open until Close or Dispose is called, so the file stays
    ''' locked for as long as this reader is left open.
    ''' </summary>
    Private _reportStreamReader As StreamReader

    ' The file is read into this string array.
    Private _reportFileLines As String()

#End Region

#Region "Form Constructors and Methods"

    Public Sub New()
        InitializeComponent()
        ' A new dataset starts with one source of the default height and diameter.
        NewForm(New Dataset4.Dataset With {.Sources = New List(Of Dataset4.Source) From {New Dataset4.Source}}, IFileNameForm.FileState.IsNewAndEmpty)
    End Sub

    Public Sub New(ByVal fileName As String)
        InitializeComponent()
        NewForm(fileName)
    End Sub

    Public Sub New(ByVal dataset As Dataset4.Dataset)
        InitializeComponent()
        NewForm(dataset, IFileNameForm.FileState.IsNewPreserveData)
    End Sub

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

    Private Sub NewForm(ByVal fileName As String)
        If String.IsNullOrWhiteSpace(fileName) Then Throw New Exception("File name cannot be empty.")
        Me.FileName = fileName
        Dim dataset As Dataset4.Dataset
        Try
            dataset = New Dataset4.Dataset(ReadTextFile(fileName))
        Catch ex As Exception
            Throw New Exception("Error loading file. " & ex.Message)
        End Try
        NewForm(dataset, IFileNameForm.FileState.IsNotNew)
    End Sub

    Private Sub NewForm(ByVal dataset As Dataset4.Dataset, ByVal fileState As IFileNameForm.FileState)
        ' Validation stays off while the controls are filled; their handlers run meanwhile.
        _initializingForm = True
        ' Unsaved datasets take the name "Dataset" until they are saved under a real name.
        If fileState <> IFileNameForm.FileState.IsNotNew Then FileName = "Dataset"
        IsNew = fileState <> IFileNameForm.FileState.IsNotNew
        ' The dataset is the baseline while the controls are filled, so the value without a
        ' control (the file name prefix) comes from it.
        _sourceDataset = dataset
        _enteredFoodSources = New Data4.AgriSource
        InitializeForm()
        SetPropertyControls()
        SetControlsFromFile(dataset)
        ' A new empty form is compared against a dataset built from its own controls, so defaults
        ' filled in by the controls are not reported as changes.
        If fileState = IFileNameForm.FileState.IsNewAndEmpty Then _sourceDataset = GetDataset()
        _initializingForm = False
        IsFormValid()
        LoadReports()
    End Sub

    ''' <summary>Sets control lists, grids and validating handlers at opening.</summary>
    Private Sub InitializeForm()
        For Each ctrl As Control In GetControls(Me)
            ' Do not use an event handler to validate this control
            Try
                If ctrl.Tag.ToString.ToLower = "novalidation" Then Continue For
            Catch
            End Try

            ' Each handler is removed first, so a reloaded form does not get it twice.
            If TypeOf ctrl Is ComboBox Then
                RemoveHandler DirectCast(ctrl, ComboBox).SelectedIndexChanged, AddressOf ComboAndCheckBoxes_Changed
                AddHandler DirectCast(ctrl, ComboBox).SelectedIndexChanged, AddressOf ComboAndCheckBoxes_Changed
            ElseIf TypeOf ctrl Is CheckBox Then
                RemoveHandler DirectCast(ctrl, CheckBox).CheckStateChanged, AddressOf ComboAndCheckBoxes_Changed
                AddHandler DirectCast(ctrl, CheckBox).CheckStateChanged, AddressOf ComboAndCheckBoxes_Changed
            ElseIf TypeOf ctrl Is NumericUpDown Then
                RemoveHandler DirectCast(ctrl, NumericUpDown).ValueChanged, AddressOf ComboAndCheckBoxes_Changed
                AddHandler DirectCast(ctrl, NumericUpDown).ValueChanged, AddressOf ComboAndCheckBoxes_Changed
            ElseIf TypeOf ctrl Is TextBox Then
                ' The handler is chosen by the Tag text: "numeric", "integer", or anything else.
                Dim textBox = DirectCast(ctrl, TextBox)
                RemoveHandler textBox.Validating, AddressOf NumericTextBoxes_Validating
                RemoveHandler textBox.Validating, AddressOf IntegerTextBoxes_Validating
                RemoveHandler textBox.Validating, AddressOf StringTextBoxes_Validating
                Select Case If(ctrl.Tag, "").ToString.ToLower
                    Case "numeric"
                        AddHandler textBox.Validating, AddressOf NumericTextBoxes_Validating
                    Case "integer"
                        AddHandler textBox.Validating, AddressOf IntegerTextBoxes_Validating
                    Case Else
                        AddHandler textBox.Validating, AddressOf StringTextBoxes_Validating
                End Select
            End If
        Next

        InitializeMidpointsGrid(grdPopulationMidpoints)
        InitializeSourcesGrid(grdSources)
        InitializePlumesGrid(grdPlumes)
        InitializeNuclidesGrid(grdNuclides)

        cboFacilityEmissionYear.Items.Clear()
        For yr = Date.Today.Year To 1949 Step -1
            cboFacilityEmissionYear.Items.Add(yr)
        Next
        cboPopulationAge.DataSource = [Enum].GetValues(GetType(Data4.SharedEnums.DatasetPopulationAge))
        ' Enum.GetValues orders by unsigned value, which would put auto (-1) last; index 0 is auto.
        cboMaxExposedDirection.DataSource = [Enum].GetValues(GetType(Dataset4.PopulationDirection)).Cast(Of Dataset4.PopulationDirection).OrderBy(Function(x) x).ToList
        SetMidpoingDropdown()
        ' The run type comes after the direction and midpoint lists, which its handler selects in.
        cboRunType.DataSource = [Enum].GetValues(GetType(Dataset4.DatasetRunType))
        cboSourceType.DataSource = [Enum].GetValues(GetType(Dataset4.DatasetSourceType))
        cboPlumeType.DataSource = [Enum].GetValues(GetType(Dataset4.DatasetPlumeType))
        cboFoodSourceType.DataSource = [Enum].GetValues(GetType(Dataset4.DatasetFoodSourceType))

        ' The AgricultureState property holds the abbreviation, not the displayed name.
        cboAgricultureState.DisplayMember = "StateName"
        cboAgricultureState.ValueMember = "StateAbbr"
        cboAgricultureState.DataSource = Data4.Cap88DatabaseContext.AgriDatas.GetAll().OrderBy(Function(x) x.StateName).ToList

        cboNuclides.Items.Clear()
        cboNuclides.Items.AddRange(Data4.Cap88DatabaseContext.NuclideIndexes.GetAll().Select(Function(x) x.NuclideName).OrderBy(Function(x) x).ToArray)
        ' Under Mono the first DataSource above binds the grids, which starts an edit of their
        ' first cell; its text would stay the 0 set above and be committed over the loaded value
        ' when the grid is first shown.
        For Each grid In {grdPopulationMidpoints, grdSources, grdPlumes}
            grid.CancelEdit()
        Next
    End Sub

    ''' <summary>Creates/returns the dataset from the form's fields</summary>
    ''' <remarks>This should be the only place where information is extracted from the form
    ''' to create the in-memory data object.</remarks>
    Public Function GetDataset() As Dataset4.Dataset
        Dim runType As Dataset4.DatasetRunType = CType(If(cboRunType.SelectedItem, Dataset4.DatasetRunType.Individual), Dataset4.DatasetRunType)
        Dim popItem = TryCast(cboPopulationFileName.SelectedItem, DropDownFileListItem)
        Dim windItem = TryCast(cboWindFileName.SelectedItem, DropDownFileListItem)
        Dim emissionYear As Integer? = Nothing
        If cboFacilityEmissionYear.SelectedItem IsNot Nothing Then emissionYear = CInt(cboFacilityEmissionYear.SelectedItem)

        Dim midpoints As New List(Of Integer)
        For i As Integer = 0 To 19
            ' Indices 0 to 19 read four rows of five cells, as SetControlsFromFile fills them.
            midpoints.Add(CInt(GetGridCellValue(grdPopulationMidpoints, i \ 5, i Mod 5)))
        Next

        GetDataset = New Dataset4.Dataset
        With GetDataset
            .DatasetVersion = Conversion.Utilities.GetDatasetVersion(txtVersion.Text)
            .FileNamePrefix = _sourceDataset.FileNamePrefix
            .LastChangedOn = LastChangedOn
            .LastRunOn = LastRunOn

            .FacilityName = txtFacilityName.Text
            .FacilityAddress1 = txtFacilityAddress1.Text
            .FacilityAddress2 = txtFacilityAddress2.Text
            .FacilityCity = txtFacilityCity.Text
            .FacilityZip = txtFacilityZip.Text
            .FacilitySourceCategory = txtFacilitySourceCategory.Text
            .FacilityEmissionYear = emissionYear
            .FacilityComment1 = txtFacilityComment1.Text
            .FacilityComment2 = txtFacilityComment2.Text

            .RunType = runType
            ' Only a population run names a population file. A file of the dataset's or the
            ' configured folder is named without its folder.
            .PopulationFileName = If(runType <> Dataset4.DatasetRunType.Population OrElse popItem Is Nothing, "",
                                     If(popItem.IsInNonStandardFolder, popItem.FullFileName, popItem.FileName))
            .PopulationAge = CType(If(cboPopulationAge.SelectedItem, Data4.SharedEnums.DatasetPopulationAge.Adult), Data4.SharedEnums.DatasetPopulationAge)
            .BuildUpTime = CInt(nudBuildUpTime.Value)
            .Nrads = CInt(lblNrads.Text)
            .MaxExposedDirection = CType(If(cboMaxExposedDirection.SelectedItem, Dataset4.PopulationDirection.auto), Dataset4.PopulationDirection)
            ' The midpoint list holds auto at index 0, then the 20 midpoints.
            .MaxExposedMidpoint = Math.Max(cboMaxExposedMidpoint.SelectedIndex, 0)
            .Midpoints = midpoints

            .CreateOrganDoseSummaries = chkCreateOrganDoseSummaries.Checked
            .CreateDoseAndRiskFactors = chkCreateDoseAndRiskFactors.Checked
            .CreateConcentrationTable = chkCreateConcentrationTable.Checked
            .CreateChiQTable = chkCreateChiQTable.Checked

            .WindFileName = If(windItem Is Nothing, "", If(windItem.IsInNonStandardFolder, windItem.FullFileName, windItem.FileName))
            .AnnualPrecipitation = CDec(txtAnnualPrecipitation.Text)
            .AnnualAmbientTemperature = CDec(txtAnnualAmbientTemperature.Text)
            .LidHeight = CDec(txtLidHeight.Text)
            .AbsoluteHumidity = CDec(txtAbsoluteHumidity.Text)

            .SourceType = CType(If(cboSourceType.SelectedItem, Dataset4.DatasetSourceType.Stack), Dataset4.DatasetSourceType)
            .Sources = GetSources(grdSources)
            .PlumeType = CType(If(cboPlumeType.SelectedItem, Dataset4.DatasetPlumeType.Buoyant), Dataset4.DatasetPlumeType)
            .Plumes = GetPlumes(grdPlumes)

            .FoodSourceType = CType(If(cboFoodSourceType.SelectedItem, Dataset4.DatasetFoodSourceType.Urban), Dataset4.DatasetFoodSourceType)
            .FoodSourceVegetable = New Dataset4.FoodSource With {
                .FractionHomeProduced = CDec(txtFoodSourceVegetableFractionHomeProduced.Text),
                .FractionAssessmentArea = CDec(txtFoodSourceVegetableFractionAssessmentArea.Text),
                .FractionImported = CDec(txtFoodSourceVegetableFractionImported.Text)}
            .FoodSourceMilk = New Dataset4.FoodSource With {
                .FractionHomeProduced = CDec(txtFoodSourceMilkFractionHomeProduced.Text),
                .FractionAssessmentArea = CDec(txtFoodSourceMilkFractionAssessmentArea.Text),
                .FractionImported = CDec(txtFoodSourceMilkFractionImported.Text)}
            .FoodSourceMeat = New Dataset4.FoodSource With {
                .FractionHomeProduced = CDec(txtFoodSourceMeatFractionHomeProduced.Text),
                .FractionAssessmentArea = CDec(txtFoodSourceMeatFractionAssessmentArea.Text),
                .FractionImported = CDec(txtFoodSourceMeatFractionImported.Text)}
            .AgricultureState = CStr(If(cboAgricultureState.SelectedValue, ""))
            .BeefCattleDensity = CDec(txtBeefCattleDensity.Text)
            .MilkCattleDensity = CDec(txtMilkCattleDensity.Text)
            .VegetableCultivatedLandFraction = CDec(txtVegetableCultivatedLandFraction.Text)

            .DecayStep = CInt(txtDecayStep.Text)
            ' "max" (or no choice) is the longest chain a dataset allows.
            .ChainLength = If(cboChainLength.SelectedIndex <= 0, Dataset4.Dataset.DefaultValues.ChainLengthMax, CInt(cboChainLength.SelectedItem))
            .IsRadonOnly = chkIsRadonOnly.Checked
            .Nuclides = GetNuclidesFromGrid()
        End With
    End Function

    '''<summary>Returns the text which makes up the file</summary>
    Public Function GetFileText() As String Implements IFileNameForm.GetFileText
        Return GetDataset().GetFileText()
    End Function

    ''' <summary>Adds a grid row for the nuclide, with its chemical form, inhalation type and size lists.</summary>
    Public Sub AddNuclideGridRow(ByVal nuclide As Dataset4.Nuclide)
        Dim row As DataGridViewRow = grdNuclides.Rows(grdNuclides.Rows.Add())
        row.Cells("ChainId").Value = nuclide.ChainId
        row.Cells("NuclideName").Value = nuclide.Name
        row.Cells("ChemicalForm").Value = nuclide.ChemicalForm
        row.Cells("Fms").Value = nuclide.InhalationType
        row.Cells("NuclideSize").Value = nuclide.Size
        For r As Integer = 0 To Math.Min(nuclide.ReleaseRates.Count, 6) - 1
            row.Cells("RR" & (r + 1)).Value = nuclide.ReleaseRates(r).ToScientific
        Next
        SetNuclideRowLists(row)
    End Sub

    ''' <summary>
    ''' Gives the row's combo cells the lists of its shaped nuclide: the chemical forms, the
    ''' inhalation types of the row's form and the sizes of the row's type. A value that is not in
    ''' its list becomes the list's first entry.
    ''' </summary>
    Private Sub SetNuclideRowLists(ByVal row As DataGridViewRow)
        Dim shapedNuclide As Data4.ShapedNuclide = Data4.Cap88DatabaseContext.ShapedNuclides.GetOne(CStr(row.Cells("NuclideName").Value))

        Dim formCell = DirectCast(row.Cells("ChemicalForm"), DataGridViewComboBoxCell)
        formCell.DataSource = shapedNuclide.ChemicalForms
        Dim chemicalForm = shapedNuclide.ChemicalForms.FirstOrDefault(Function(x) x.Name = CStr(formCell.Value))
        If chemicalForm Is Nothing Then
            chemicalForm = shapedNuclide.ChemicalForms.First
            formCell.Value = chemicalForm.Name
        End If

        Dim typeCell = DirectCast(row.Cells("Fms"), DataGridViewComboBoxCell)
        typeCell.DataSource = chemicalForm.AllowedInhalationTypes
        Dim inhalationType = chemicalForm.AllowedInhalationTypes.FirstOrDefault(Function(x) x.InhalationType = CStr(typeCell.Value))
        If inhalationType Is Nothing Then
            inhalationType = chemicalForm.AllowedInhalationTypes.First
            typeCell.Value = inhalationType.InhalationType
        End If

        Dim sizeCell = DirectCast(row.Cells("NuclideSize"), DataGridViewComboBoxCell)
        sizeCell.DataSource = inhalationType.Sizes
        If Not inhalationType.Sizes.Contains(CDec(sizeCell.Value)) Then sizeCell.Value = inhalationType.Sizes.First
    End Sub

    ''' <summary>Returns the nuclides of the grid, one release rate per source.</summary>
    Private Function GetNuclidesFromGrid() As List(Of Dataset4.Nuclide)
        GetNuclidesFromGrid = New List(Of Dataset4.Nuclide)
        Dim sourceCount As Integer = grdSources.GetGridVisibleColumnCount()
        For Each row As DataGridViewRow In grdNuclides.Rows
            Dim nuclide = New Dataset4.Nuclide(CStr(row.Cells("NuclideName").Value), sourceCount, True) With {
                .ChainId = CInt(row.Cells("ChainId").Value),
                .ChemicalForm = CStr(row.Cells("ChemicalForm").Value),
                .InhalationType = CStr(row.Cells("Fms").Value),
                .Size = CDec(row.Cells("NuclideSize").Value)}
            nuclide.ReleaseRates.Clear()
            For r As Integer = 1 To sourceCount
                nuclide.ReleaseRates.Add(CDec(row.Cells("RR" & r).Value))
            Next
            GetNuclidesFromGrid.Add(nuclide)
        Next
    End Function

    Private Function GetNuclideGridChainRows(ByVal chainId As Integer) As List(Of DataGridViewRow)
        Return grdNuclides.Rows.Cast(Of DataGridViewRow).Where(Function(x) CInt(x.Cells("ChainId").Value) = chainId).ToList
    End Function

    ''' <summary>Population files of the configured folder, the dataset's folder and the file the dataset names.</summary>
    Public Function GetPopulationFiles(ByVal fileName As String, ByVal datasetDirectory As String) As List(Of DropDownFileListItem)
        Dim toItems As Func(Of IEnumerable(Of Dataset4.PopulationFile), List(Of DropDownFileListItem)) =
            Function(files) files.Select(Function(x) New DropDownFileListItem With {.FullFileName = x.FileName, .ExtendedInformation = x.Name}).ToList
        Return GetDropDownFiles(toItems(UserSettings.GetPopulationDirectoryFiles().GetAll()),
                                Function(folder) toItems(New Dataset4.PopulationFiles(folder, False).GetAll()),
                                fileName, datasetDirectory)
    End Function

    ''' <summary>Wind files of the configured folder, the dataset's folder and the file the dataset names.</summary>
    Public Function GetWindFiles(ByVal fileName As String, ByVal datasetDirectory As String) As List(Of DropDownFileListItem)
        Dim toItems As Func(Of IEnumerable(Of Dataset4.WindFile), List(Of DropDownFileListItem)) =
            Function(files) files.Select(Function(x) New DropDownFileListItem With {.FullFileName = x.FileName, .ExtendedInformation = x.StationName}).ToList
        Return GetDropDownFiles(toItems(UserSettings.GetWindDirectoryFiles().GetAll()),
                                Function(folder) toItems(New Dataset4.WindFiles(folder, False).GetAll()),
                                fileName, datasetDirectory)
    End Function

    ''' <summary>
    ''' Adds to the configured folder's files those of the dataset's folder, marked as in the
    ''' dataset folder, and a file named by its path in any other folder, marked as non-standard.
    ''' </summary>
    Private Function GetDropDownFiles(ByVal result As List(Of DropDownFileListItem), ByVal getFolderFiles As Func(Of String, List(Of DropDownFileListItem)),
                                      ByVal fileName As String, ByVal datasetDirectory As String) As List(Of DropDownFileListItem)
        If datasetDirectory <> "" AndAlso Directory.Exists(datasetDirectory) Then
            For Each datasetFolderItem In getFolderFiles(datasetDirectory)
                Dim item = result.FirstOrDefault(Function(x) String.Equals(x.FullFileName, datasetFolderItem.FullFileName, StringComparison.OrdinalIgnoreCase))
                If item Is Nothing Then
                    item = datasetFolderItem
                    result.Add(item)
                End If
                item.IsInDatasetFolder = True
            Next
        End If
        If Not String.IsNullOrWhiteSpace(fileName) AndAlso Path.IsPathRooted(fileName) AndAlso File.Exists(fileName) AndAlso
            Not result.Any(Function(x) String.Equals(x.FullFileName, fileName, StringComparison.OrdinalIgnoreCase)) Then
            Dim item = getFolderFiles(Path.GetDirectoryName(fileName)).FirstOrDefault(Function(x) String.Equals(x.FullFileName, fileName, StringComparison.OrdinalIgnoreCase))
            If item IsNot Nothing Then
                item.IsInNonStandardFolder = True
                result.Add(item)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Finds the combo's item for a file name as the dataset holds it: a path names its file; a
    ''' bare name is the file in the dataset's folder, else the first file of that name.
    ''' </summary>
    Public Function FindDropDownItem(ByVal combo As ComboBox, ByVal fileName As String, ByVal datasetDirectory As String) As DropDownFileListItem
        Dim items = DirectCast(combo.DataSource, List(Of DropDownFileListItem))
        Dim fullFileName = If(Path.IsPathRooted(fileName) OrElse datasetDirectory = "", fileName, Path.Combine(datasetDirectory, fileName))
        Dim item = items.FirstOrDefault(Function(x) String.Equals(x.FullFileName, fullFileName, StringComparison.OrdinalIgnoreCase))
        If item Is Nothing Then item = items.FirstOrDefault(Function(x) String.Equals(x.FileName, Path.GetFileName(fileName), StringComparison.OrdinalIgnoreCase))
        Return item
    End Function

    ''' <summary>Folder of the dataset file; empty while the dataset has never been saved.</summary>
    Public ReadOnly Property DatasetDirectory As String
        Get
            Return If(IsNew, "", Path.GetDirectoryName(FileName))
        End Get
    End Property

    ''' <summary>
    ''' The dataset's file name prefix and file name without extension, e.g. ".Sample1"; its
    ''' reports are named after it without the dots.
    ''' </summary>
    Public ReadOnly Property DatasetFileNamePrefix As String
        Get
            Return _sourceDataset.FileNamePrefix & Path.GetFileNameWithoutExtension(FileName)
        End Get
    End Property

    ''' <summary>Where the engine writes its reports: the Output folder of the Fortran folder.</summary>
    Public ReadOnly Property ReportFolder As String
        Get
            Return GetValidPath(My.Settings.FortranFilesFolder) & "Output"
        End Get
    End Property

    ''' <summary>Fills the maximum exposed midpoint list: auto, then the 20 midpoints of the grid.</summary>
    Private Sub SetMidpoingDropdown()
        Dim selectedIndex As Integer = cboMaxExposedMidpoint.SelectedIndex
        cboMaxExposedMidpoint.Items.Clear()
        cboMaxExposedMidpoint.Items.Add("auto")
        For i As Integer = 0 To 19
            cboMaxExposedMidpoint.Items.Add(CInt(GetGridCellValue(grdPopulationMidpoints, i \ 5, i Mod 5)))
        Next
        cboMaxExposedMidpoint.SelectedIndex = Math.Max(selectedIndex, 0)
    End Sub

    Public Property FileName As String = "" Implements IFileNameForm.FileName

    ''' <summary>Field that is true if disk file has never been saved.</summary>
    Public Property IsNew As Boolean Implements IFileNameForm.IsNew

    ''' <summary>Date file was last saved or opened</summary>
    Public Property LastChangedOn As Date Implements IFileNameForm.LastChangedOn

    ''' <summary>Date the reports were last generated</summary>
    Public Property LastRunOn As Date Implements IFileNameForm.LastRunOn

#End Region

#Region "Textbox and Combo Event Handlers"

    Private Sub ComboAndCheckBoxes_Changed(ByVal sender As Object, ByVal e As EventArgs)
        ' Input data may or may not be valid.
        IsFormValid()
    End Sub

    Private Sub StringTextBoxes_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If TextBoxValueChanged(sender) Then IsFormValid()
    End Sub

    Private Sub NumericTextBoxes_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If TextBoxValueChanged(sender) Then
            ClearErrorPane()
            ' Cancelling keeps focus in the box until the text is a number. Blank text passes here
            ' and is replaced with the default during validation.
            e.Cancel = Not IsNumericTextBoxValid(sender)
            If Not e.Cancel Then
                IsFormValid()
                ' Keeps what the user enters in the food source fractions.
                SetEnteredSourcesFromControls()
            End If
        End If
    End Sub

    Private Sub IntegerTextBoxes_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        If TextBoxValueChanged(sender) Then
            ClearErrorPane()
            e.Cancel = Not IsIntegerTextBoxValid(sender)
            If Not e.Cancel Then IsFormValid()
        End If
    End Sub

    ''' <summary>
    ''' Reads the previous text by calling Undo twice: the first restores the earlier text and the
    ''' second re-applies the edit where Undo toggles one step; where it does not (Mono's undo
    ''' list), the current text is typed back over it, so Undo still reverts the edit. With no undo
    ''' history the box counts as unchanged.
    ''' </summary>
    Private Function TextBoxValueChanged(ByRef tbox As TextBox) As Boolean
        Dim currentText = tbox.Text
        Dim originalText = currentText
        If tbox.CanUndo Then
            tbox.Undo()
            originalText = tbox.Text
            tbox.Undo()
            If tbox.Text <> currentText Then tbox.SelectAll() : tbox.SelectedText = currentText
        End If
        Return currentText <> originalText
    End Function

    Private Sub cboRunType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboRunType.SelectedIndexChanged
        SetPopulationControls()
    End Sub

    Private Sub chkAutoDetermineMaxExposed_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAutoDetermineMaxExposed.CheckedChanged
        SetPopulationControls()
    End Sub

    Private Sub cboPopulationFileName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPopulationFileName.SelectedIndexChanged
        Dim item = TryCast(cboPopulationFileName.SelectedItem, DropDownFileListItem)
        txtPopFilePath.Text = If(item Is Nothing, "", item.FullFileName)
        ' While a dataset is loaded, its own Nrads and midpoints are shown.
        If item Is Nothing OrElse _initializingForm Then Return
        Dim popFile As New Dataset4.PopulationFile(ReadTextFile(item.FullFileName), item.FullFileName)
        lblNrads.Text = popFile.Nrads
        For i As Integer = 0 To 19
            grdPopulationMidpoints.SetGridCellValue(i \ 5, i Mod 5, If(i < popFile.Distances.Count, popFile.Distances(i).Midpoint, 0))
        Next
        ' Mono edits the first cell once the grid is shown; that edit would keep the old midpoint.
        grdPopulationMidpoints.CancelEdit()
        SetMidpoingDropdown()
    End Sub

    Private Sub cboWindFileName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboWindFileName.SelectedIndexChanged
        Dim item = TryCast(cboWindFileName.SelectedItem, DropDownFileListItem)
        txtWindFilePath.Text = If(item Is Nothing, "", item.FullFileName)
    End Sub

    Private Sub cboSourceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSourceType.SelectedIndexChanged
        If cboSourceType.SelectedItem IsNot Nothing Then grdSources.SetSourcesDepthType(cboSourceType.SelectedItem)
    End Sub

    Private Sub cboSourceCount_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboSourceCount.SelectedIndexChanged
        ' One sources column and one release rate column per source.
        Dim sourceCount As Integer = CInt(cboSourceCount.SelectedItem)
        grdSources.SetGridVisibleColumns(sourceCount)
        grdSources.FitGridToCells()
        For r As Integer = 1 To 6
            grdNuclides.Columns("RR" & r).Visible = (r <= sourceCount)
        Next
        SetPlumeGrid()
    End Sub

    Private Sub cboPlumeType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPlumeType.SelectedIndexChanged
        SetPlumeGrid()
    End Sub

    Private Sub cboFoodSourceType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFoodSourceType.SelectedIndexChanged
        If cboFoodSourceType.SelectedItem Is Nothing Then Return
        Dim foodSourceType As Dataset4.DatasetFoodSourceType = cboFoodSourceType.SelectedItem
        ' Entered restores what the user entered; every other type shows its own fractions.
        Dim fractions As Data4.AgriSource = _enteredFoodSources
        If foodSourceType <> Dataset4.DatasetFoodSourceType.Entered Then
            fractions = Data4.Cap88DatabaseContext.AgriSources.GetAll().First(Function(x) x.FoodSourceType.ToString = foodSourceType.ToString)
        End If
        txtFoodSourceVegetableFractionHomeProduced.Text = fractions.VegetableFractionHomeProduced
        txtFoodSourceVegetableFractionAssessmentArea.Text = fractions.VegetableFractionAssessmentArea
        txtFoodSourceVegetableFractionImported.Text = fractions.VegetableFractionImported
        txtFoodSourceMilkFractionHomeProduced.Text = fractions.MilkFractionHomeProduced
        txtFoodSourceMilkFractionAssessmentArea.Text = fractions.MilkFractionAssessmentArea
        txtFoodSourceMilkFractionImported.Text = fractions.MilkFractionImported
        txtFoodSourceMeatFractionHomeProduced.Text = fractions.MeatFractionHomeProduced
        txtFoodSourceMeatFractionAssessmentArea.Text = fractions.MeatFractionAssessmentArea
        txtFoodSourceMeatFractionImported.Text = fractions.MeatFractionImported
    End Sub

    Private Sub cboAgricultureState_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboAgricultureState.SelectedIndexChanged
        Dim state = TryCast(cboAgricultureState.SelectedItem, Data4.AgriData)
        Dim stateAbbr As String = If(state Is Nothing, "", state.StateAbbr)
        ' Only a newly chosen state replaces the densities.
        If stateAbbr = _previousAgricultureState Then Return
        _previousAgricultureState = stateAbbr
        If state Is Nothing Then Return
        txtBeefCattleDensity.Text = state.BeefDensity.ToScientific()
        txtMilkCattleDensity.Text = state.MilkDensity.ToScientific()
        txtVegetableCultivatedLandFraction.Text = state.VegetationDensity.ToScientific()
    End Sub

    Private Sub cboChainLength_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboChainLength.SelectedIndexChanged
        SetNuclidesGridPostUpdateControls()
    End Sub

    Private Sub cboNuclides_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles cboNuclides.Validating
        ' A typed name selects its nuclide, whatever its case.
        Dim typedName As String = cboNuclides.Text.Trim
        Dim nuclideName = cboNuclides.Items.Cast(Of String).FirstOrDefault(Function(x) x.ToLower = typedName.ToLower)
        If typedName <> "" AndAlso nuclideName Is Nothing Then
            errorProvider.SetError(cboNuclides, "Nuclide " & typedName & " not found.")
        Else
            errorProvider.SetError(cboNuclides, "")
            If nuclideName IsNot Nothing Then cboNuclides.SelectedItem = nuclideName
        End If
    End Sub

#End Region

#Region "Grid and Button Event Handlers"

    Private Sub btnAddNuclide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddNuclide.Click
        Dim nuclideName = cboNuclides.Items.Cast(Of String).FirstOrDefault(Function(x) x.ToLower = cboNuclides.Text.Trim.ToLower)
        If nuclideName Is Nothing Then Return
        ' A nuclide already released on its own is shown rather than added twice.
        If Not GetNuclideGridChainRows(0).Any(Function(x) CStr(x.Cells("NuclideName").Value) = nuclideName) Then
            AddNuclideGridRow(New Dataset4.Nuclide(nuclideName, grdSources.GetGridVisibleColumnCount(), True))
            SetNuclidesGridPostUpdateControls()
        End If
        ShowNuclideInGrid(nuclideName, 0)
        IsFormValid()
    End Sub

    Private Sub btnRemoveNuclide_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRemoveNuclide.Click
        If grdNuclides.CurrentRow Is Nothing Then Return
        RemoveNuclide()
        IsFormValid()
    End Sub

    Private Sub btnDeleteRR0_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDeleteRR0.Click
        grdNuclides.CommitEdit(DataGridViewDataErrorContexts.Commit)
        Dim nuclides = GetNuclidesFromGrid()
        Dim zeroRows = grdNuclides.Rows.Cast(Of DataGridViewRow).Where(Function(x) nuclides(x.Index).ReleaseRates.All(Function(r) r = 0)).ToList
        ' Each row is removed as the current row, without the questions a single removal asks.
        For Each row As DataGridViewRow In zeroRows
            grdNuclides.CurrentCell = row.Cells("NuclideName")
            RemoveNuclide(True)
        Next
        IsFormValid()
    End Sub

    Private Sub btnPrintReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrintReports.Click
        PrintReports()
    End Sub

    Private Sub grdNuclides_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdNuclides.CellLeave
        If _initializingForm OrElse e.RowIndex >= grdNuclides.Rows.Count Then Return
        grdNuclides.CommitEdit(DataGridViewDataErrorContexts.Commit)
        ' A new chemical form or inhalation type changes the lists of the cells after it.
        Dim columnName As String = grdNuclides.Columns(e.ColumnIndex).Name
        If columnName = "ChemicalForm" OrElse columnName = "Fms" Then SetNuclideRowLists(grdNuclides.Rows(e.RowIndex))
        IsFormValid()
    End Sub

    Private Sub grdPlumes_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPlumes.CellLeave
        grdPlumes.CommitEdit(DataGridViewDataErrorContexts.Commit)
        IsFormValid()
    End Sub

    Private Sub grdPopulationMidpoints_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPopulationMidpoints.CellLeave
        ' The midpoint list follows the grid.
        grdPopulationMidpoints.CommitEdit(DataGridViewDataErrorContexts.Commit)
        SetMidpoingDropdown()
        IsFormValid()
    End Sub

    Private Sub grdSources_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdSources.CellLeave
        grdSources.CommitEdit(DataGridViewDataErrorContexts.Commit)
        IsFormValid()
    End Sub

    Private Sub tabDataset_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabDataset.SelectedIndexChanged
        ' The error and change panes take in every edit made on the tab just left.
        IsFormValid()
    End Sub

    Private Sub DatasetEdit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If Not IsDirty() Then Return
        Select Case MsgBox("Save changes to file '" & Path.GetFileName(FileName) & "'?", MsgBoxStyle.YesNoCancel)
            Case MsgBoxResult.Yes
                ' If the save fails, the close is cancelled so the edits are not lost.
                e.Cancel = Not DirectCast(MdiParent, MDIParent).SaveFileEditForm(Me, False, True)
            Case MsgBoxResult.No
                ' User closes without saving
            Case MsgBoxResult.Cancel
                e.Cancel = True
        End Select
    End Sub

    Private Sub DatasetEdit_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        DirectCast(MdiParent, MDIParent).RemoveFormFromMenu(Tag)
    End Sub

#End Region

End Class
