' Validates the dataset edit form, tracks unsaved edits, and generates, loads and prints the
' dataset's reports. IsFormValid clears the error pane and then runs AreControlsValid, which does
' form-level checks and fills empty inputs with defaults. It then runs IsDatasetValid, which
' builds a Dataset from the controls and shows each rule violation on the control that
' SetPropertyControls mapped to the violating property, so that mapping must exist before
' validation. Report generation validates first, writes the dataset beside the engine, runs the
' engine and calls LoadReports. Printing shares _reportLineIndex between BeginPrint, which resets
' it, and PrintPage, which advances it.
Imports System.Text
Imports Cap88Pc.Dataset4
Imports Cap88Pc.Data4
Imports Cap88Pc.Conversion.Utilities

Partial Public Class DatasetEdit
    Inherits System.Windows.Forms.Form
    Implements IFileNameForm

    ''' <summary>
    ''' Returns False if any check fails, but keeps going so every problem is reported in one pass.
    ''' While _initializingForm is set it returns True without checking or filling anything.
    ''' </summary>
    Public Function AreControlsValid() As Boolean

        Dim valid As Boolean = True
        Dim hasStacks As Boolean

        If _initializingForm Then
            Return True
        End If

        ' Only applies when the max exposed individual is set by hand. Index 0 of both combos is
        ' the auto entry, which is refused, and the midpoint also may not be an item equal to 0.
        If chkAutoDetermineMaxExposed.Checked = False Then

            If cboMaxExposedDirection.SelectedIndex = 0 Then
                errorProvider.SetError(cboMaxExposedDirection, "Must not be auto")
                AddFormError("Max Exposed Individual Direction must not be auto")
                valid = False
            End If

            If cboMaxExposedMidpoint.SelectedIndex = 0 Then
                errorProvider.SetError(cboMaxExposedMidpoint, "Must not be auto")
                AddFormError("Max Exposed Individual Midpoint must not be auto")
                valid = False
            Else

                If cboMaxExposedMidpoint.SelectedItem = 0 Then
                    errorProvider.SetError(cboMaxExposedMidpoint, "Must not be 0")
                    AddFormError("Max Exposed Individual Midpoint must not be 0")
                    valid = False
                End If
            End If
        End If

        'Set default values for text boxes if needed
        For Each row As DataGridViewRow In grdPopulationMidpoints.Rows
            ' Every cell of every midpoint row gets the "Midpoint" default if it is empty.
            For Each cell As DataGridViewCell In row.Cells
                SetDefaultIfEmpty(cell, "Midpoint")
            Next
        Next
        ' txtLidHeight gets its default here, before the source loop below parses its text with
        ' Decimal.Parse.
        SetDefaultIfEmpty(nudBuildUpTime)
        SetDefaultIfEmpty(txtAnnualPrecipitation)
        SetDefaultIfEmpty(txtAnnualAmbientTemperature)
        SetDefaultIfEmpty(txtLidHeight)
        SetDefaultIfEmpty(txtAbsoluteHumidity)

        hasStacks = False
        ' Row 0 of the source grid takes the height default and row 1 the depth default. For stack
        ' sources, hasStacks turns True once any row-0 cell is at or above the lid height: for
        ' example, a 1200 stack under a 1000 lid gives 1200 >= 1000 and is flagged. Text that
        ' Decimal.Parse cannot read throws, and IsFormValid catches that and returns False.
        For Each row As DataGridViewRow In grdSources.Rows
            For Each cell As DataGridViewCell In row.Cells
                Dim propName As String = "Sources.Height"
                If row.Index = 1 Then
                    propName = "Sources.Depth"
                End If
                SetDefaultIfEmpty(cell, propName)
                If cboSourceType.SelectedValue = DatasetSourceType.Stack And hasStacks = False Then
                    If row.Index = 0 AndAlso Decimal.Parse(cell.Value) >= Decimal.Parse(txtLidHeight.Text) Then
                        hasStacks = True
                    End If
                End If
            Next
        Next

        ' Despite its name, hasStacks means a stack reaches the lid height, not merely that stacks
        ' exist.
        If hasStacks Then
            errorProvider.SetError(txtLidHeight, "Must be greater than the height of all stacks")
            AddFormError("Lid height must be greater than the height of all stacks.")
            valid = False
        End If

        'Set defaults for plume table
        For Each row As DataGridViewRow In grdPlumes.Rows
            ' Every plume cell gets the same default name, chosen from the plume type combo rather
            ' than from the row.
            For Each cell As DataGridViewCell In row.Cells
                Dim propName As String = "Plume"
                ' A buoyant plume takes the buoyant default; other types use the general plume
                ' default.
                If CInt(cboPlumeType.SelectedItem) = DatasetPlumeType.Buoyant Then
                    propName = "PlumeTypeBuoyant.DefaultValue"
                End If
                SetDefaultIfEmpty(cell, propName)
            Next
        Next

        ' The food source boxes are found by name prefix across all nested controls instead of
        ' being listed, and each one is cast to TextBox.
        For Each ctrl As Control In GetControls(Me)
            If ctrl.Name.StartsWith("txtFoodSource") Then
                SetDefaultIfEmpty(CType(ctrl, TextBox))
            End If
        Next
        SetDefaultIfEmpty(txtBeefCattleDensity)
        SetDefaultIfEmpty(txtMilkCattleDensity)
        SetDefaultIfEmpty(txtVegetableCultivatedLandFraction)
        SetDefaultIfEmpty(txtDecayStep)

        'Nuclides table
        For Each row As DataGridViewRow In grdNuclides.Rows
            ' Release rate cells are read by the column names RR1 through RR6 on every nuclide
            ' row.
            For index As Integer = 1 To 6
                Dim rrcell = CType(row.Cells("RR" & index), DataGridViewTextBoxCell)
                SetDefaultIfEmpty(rrcell, "Nuclides.ReleaseRate")
            Next
        Next

        Return valid

    End Function


    ''' <summary>
    ''' Compares the edited dataset with the baseline _sourceDataset. The caption is reset through
    ''' SetFormCaption before the asterisk is added, and the changes pane keeps its heading even
    ''' when there are no changes.
    ''' </summary>
    Private Sub CheckIfDatasetChanged(ByVal dataset As Dataset)
        Dim changes As String = dataset.GetChanges(_sourceDataset)
        SetFormCaption()
        If changes <> "" Then
            Me.Text &= "*"
        End If
        txtFormChanges.Text = "CHANGES" & Environment.NewLine & changes
    End Sub


    ''' <summary>
    ''' Removes every error icon and resets the error text to its heading. IsFormValid calls this
    ''' before each check so that errors already corrected do not linger.
    ''' </summary>
    Private Sub ClearErrorPane()
        errorProvider.Clear()
        txtFormErrors.Text = "ERRORS" & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Each violation's message goes into the error list. It also goes onto the control mapped to
    ''' its property name, with icons on grids placed at their top right; a violation with no mapped
    ''' control still appears in the list. The result is True only when the dataset reports no
    ''' violations.
    ''' </summary>
    Private Function IsDatasetValid() As Boolean

        Dim sb As New StringBuilder(1024)
        Dim ds = GetDataset()

        Dim ruleViolations As List(Of RuleViolation) = ds.GetRuleViolations()
        For Each ruleViolation As RuleViolation In ruleViolations
            Dim ctrl As Control = _propertyControls.GetControl(ruleViolation.PropertyName)

            If Not ctrl Is Nothing Then
                If (TypeOf ctrl Is DataGridView) Then
                    errorProvider.SetIconAlignment(ctrl, ErrorIconAlignment.TopRight)
                End If
                errorProvider.SetError(ctrl, ruleViolation.Message)
            End If

            sb.AppendLine(ruleViolation.Message)
        Next

        ' When a file combo has no selection, the saved file name from _sourceDataset is appended,
        ' both in the error list text, by replacing the exact old message, and on the combo's
        ' icon. The population file is only checked this way for population runs.
        If ruleViolations.Count > 0 Then
            ' Modify population file message to show actual value rather than "null"
            If CInt(cboRunType.SelectedItem) = DatasetRunType.Population And cboPopulationFileName.SelectedValue = Nothing Then
                Dim oldMsg = errorProvider.GetError(cboPopulationFileName)
                Dim newMsg = oldMsg & ". Original value: " & _sourceDataset.PopulationFileName
                sb.Replace(oldMsg, newMsg)
                errorProvider.SetError(cboPopulationFileName, newMsg)
            End If
            ' Modify wind file message to show actual value rather than "null"
            If cboWindFileName.SelectedValue = Nothing Then
                Dim oldMsg = errorProvider.GetError(cboWindFileName)
                Dim newMsg = oldMsg & ". Original value: " & _sourceDataset.WindFileName
                sb.Replace(oldMsg, newMsg)
                errorProvider.SetError(cboWindFileName, newMsg)
            End If
        End If

        ' Runs on every validation, so the caption marker and the changes pane follow the current
        ' edits.
        CheckIfDatasetChanged(ds)

        AddFormError(sb.ToString())
        Return ruleViolations.Count = 0
    End Function


    Private Sub AddErrorString(ByVal value As String)
    End Sub


    ''' <summary>
    ''' Writes the version into the baseline _sourceDataset, not into the edited values, and shows
    ''' its file text in txtVersion.
    ''' </summary>
    Public Sub SetNewVersion(ByVal newVersion As Integer)
        _sourceDataset.DatasetVersion = newVersion
        txtVersion.Text = GetDatasetVersionFileText(newVersion)
    End Sub

    Public Function IsDirty() As Boolean
        ' Text that does not convert, such as letters left in a numeric box, is an unsaved edit.
        Try
            ' Change text made up only of whitespace counts as no change.
            Return GetDataset().GetChanges(_sourceDataset).Trim() <> ""
        Catch ex As InvalidCastException
            Return True
        End Try
    End Function


    ''' <summary>
    ''' Returns True while the form is loading or while validation is suspended, so a partly filled
    ''' form shows no errors.
    ''' </summary>
    Public Function IsFormValid() As Boolean Implements IFileNameForm.IsFormValid

        'If not all of the stuff is loaded, don't bother validating.
        If _initializingForm Then
            Return True
        End If

        If _suspendValidation Then
            Return True
        End If

        Try

            ClearErrorPane()
            ' The non-short-circuit And runs IsDatasetValid even when the control checks fail, so
            ' both sets of errors are shown together.
            Return AreControlsValid() And IsDatasetValid()
        Catch ex As Exception
            ' Any exception during the checks, such as a grid cell that Decimal.Parse cannot read,
            ' is shown, logged and treated as invalid.
            Dim msg As String
            msg = "Error validating form. " & ex.Message
            MsgBox(msg)
            WriteToLog(msg, Nothing)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Blank text is accepted. Otherwise the error icon is set, or cleared by the empty message
    ''' when the text is numeric; for example, "12.5" passes and "12a" fails. The property name in
    ''' the message comes from _propertyControls.
    ''' </summary>
    Private Function IsNumericTextBoxValid(ByRef textbox As TextBox) As Boolean

        Dim result As String = ""

        'Allow empty textbox values
        If textbox.Text.Trim = "" Then
            Return True
        End If

        If Not IsNumeric(textbox.Text) Then
            result = _propertyControls.GetPropertyName(textbox) & " must be a number.  Press CTRL-Z to revert."
        End If

        errorProvider.SetError(textbox, result)
        AddFormError(result)

        Return result = ""

    End Function

    ''' <summary>
    ''' Follows the same pattern as IsNumericTextBoxValid, but uses IsInteger, so a value such as
    ''' "2.5" is rejected.
    ''' </summary>
    Private Function IsIntegerTextBoxValid(ByRef textbox As TextBox) As Boolean

        Dim result As String = ""

        'Allow empty textbox values
        If textbox.Text.Trim = "" Then
            Return True
        End If

        If Not IsInteger(textbox.Text) Then
            result = _propertyControls.GetPropertyName(textbox) & " must be an integer.  Press CTRL-Z to revert."
        End If

        errorProvider.SetError(textbox, result)
        AddFormError(result)

        Return result = ""

    End Function

    ''' <summary>
    ''' Builds the property-name-to-control map that IsDatasetValid uses to place violation icons
    ''' and that the text box checks use to name properties. grdNuclides is registered under two
    ''' names so that both nuclide and release rate violations land on that grid. The food source
    ''' totals map to labels because the totals are computed, not typed.
    ''' </summary>
    Private Sub SetPropertyControls()
        _propertyControls = New PropertyControls()

        _propertyControls.Add("FacilityName", txtFacilityName)
        _propertyControls.Add("FacilityAddress1", txtFacilityAddress1)
        _propertyControls.Add("FacilityAddress2", txtFacilityAddress2)
        _propertyControls.Add("FacilityCity", txtFacilityCity)
        _propertyControls.Add("FacilityZip", txtFacilityZip)
        _propertyControls.Add("FacilityComment1", txtFacilityComment1)
        _propertyControls.Add("FacilityComment2", txtFacilityComment2)
        _propertyControls.Add("FacilityEmissionYear", cboFacilityEmissionYear)
        _propertyControls.Add("FacilitySourceCategory", txtFacilitySourceCategory)
        _propertyControls.Add("BuildUpTime", nudBuildUpTime)
        _propertyControls.Add("PopulationFileName", cboPopulationFileName)
        _propertyControls.Add("CreateOrganDoseSummaries", chkCreateOrganDoseSummaries)
        _propertyControls.Add("CreateDoseAndRiskFactors", chkCreateDoseAndRiskFactors)
        _propertyControls.Add("CreateConcentrationTable", chkCreateConcentrationTable)
        _propertyControls.Add("CreateChiQTable", chkCreateChiQTable)
        _propertyControls.Add("MaxExposedDirection", cboMaxExposedDirection)
        _propertyControls.Add("MaxExposedMidpoint", cboMaxExposedMidpoint)
        _propertyControls.Add("Midpoints", grdPopulationMidpoints)
        _propertyControls.Add("RunType", cboRunType)
        _propertyControls.Add("PopulationAge", cboPopulationAge)
        _propertyControls.Add("WindFileName", cboWindFileName)
        _propertyControls.Add("AnnualPrecipitation", txtAnnualPrecipitation)
        _propertyControls.Add("AnnualAmbientTemperature", txtAnnualAmbientTemperature)
        _propertyControls.Add("LidHeight", txtLidHeight)
        _propertyControls.Add("AbsoluteHumidity", txtAbsoluteHumidity)
        _propertyControls.Add("Sources.Depth", grdSources)
        _propertyControls.Add("PlumeType", cboPlumeType)
        _propertyControls.Add("Plumes", grdPlumes)
        _propertyControls.Add("FoodSourceVegetable.GetTotal", lblFoodSourceVegetable)
        _propertyControls.Add("FoodSourceMilk.GetTotal", lblFoodSourceMilk)
        _propertyControls.Add("FoodSourceMeat.GetTotal", lblFoodSourceMeat)
        _propertyControls.Add("FoodSourceType", cboFoodSourceType)
        _propertyControls.Add("FoodSourceVegetable.FractionHomeProduced", txtFoodSourceVegetableFractionHomeProduced)
        _propertyControls.Add("FoodSourceVegetable.FractionAssessmentArea", txtFoodSourceVegetableFractionAssessmentArea)
        _propertyControls.Add("FoodSourceVegetable.FractionImported", txtFoodSourceVegetableFractionImported)
        _propertyControls.Add("FoodSourceMilk.FractionHomeProduced", txtFoodSourceMilkFractionHomeProduced)
        _propertyControls.Add("FoodSourceMilk.FractionAssessmentArea", txtFoodSourceMilkFractionAssessmentArea)
        _propertyControls.Add("FoodSourceMilk.FractionImported", txtFoodSourceMilkFractionImported)
        _propertyControls.Add("FoodSourceMeat.FractionHomeProduced", txtFoodSourceMeatFractionHomeProduced)
        _propertyControls.Add("FoodSourceMeat.FractionAssessmentArea", txtFoodSourceMeatFractionAssessmentArea)
        _propertyControls.Add("FoodSourceMeat.FractionImported", txtFoodSourceMeatFractionImported)
        _propertyControls.Add("AgricultureState", cboAgricultureState)
        _propertyControls.Add("BeefCattleDensity", txtBeefCattleDensity)
        _propertyControls.Add("MilkCattleDensity", txtMilkCattleDensity)
        _propertyControls.Add("VegetableCultivatedLandFraction", txtVegetableCultivatedLandFraction)
        _propertyControls.Add("DecayStep", txtDecayStep)
        _propertyControls.Add("ChainLength", cboChainLength)
        _propertyControls.Add("Nuclides", grdNuclides)
        _propertyControls.Add("ReleaseRates", grdNuclides)

    End Sub

#Region "Edit Data Tab"
    ''' <summary>
    ''' The folder is checked first so that the user gets a hint instead of a shell error;
    ''' Process.Start on a folder path opens it with the shell.
    ''' </summary>
    Private Sub btnViewReports_Click(sender As System.Object, e As System.EventArgs) Handles btnViewReports.Click
        If (Not System.IO.Directory.Exists(ReportFolder)) Then
            MsgBox("Output folder does not exist.  Have you generated the reports?")
            Exit Sub
        End If
        Process.Start(ReportFolder)
    End Sub

#End Region

#Region "Reports"

    ' The report engine, a separate program that UserSettings.CopyFortranFiles puts in the Fortran
    ' folder. It reads the dataset file it is given, and the population and wind files the dataset
    ' names from beside it, and writes the reports to the Output folder (ReportFolder).
    Private Const ReportEngineFileName As String = "Engine.exe"

    ' The line of _reportFileLines that the next printed page starts with.
    Private _reportLineIndex As Integer

    ''' <summary>
    ''' Runs in this order: validate, write the dataset text, copy the population file (population
    ''' runs only) and the wind file into the engine's folder, delete the previous reports, run the
    ''' engine hidden and wait, then record the run time and reload the reports.
    ''' </summary>
    Private Sub btnGenerateReports_Click(sender As System.Object, e As System.EventArgs) Handles btnGenerateReports.Click
        If Not IsFormValid() Then
            MsgBox("The dataset has errors (see the error list).  Correct them before generating reports.")
            Exit Sub
        End If

        ' File names are joined directly onto this path, so it must end with a path separator.
        Dim fortranFolder As String = GetValidPath(My.Settings.FortranFilesFolder)
        ' The report base name is the file prefix with its dots removed; for example, a prefix
        ' "a.b" gives ab.dat and reports ab.syn, ab.gen and so on.
        Dim reportName As String = DatasetFileNamePrefix.Replace(".", "")
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ds As Dataset = GetDataset()
            IO.File.WriteAllText(fortranFolder & reportName & ".dat", ds.GetFileText())
            If ds.RunType = DatasetRunType.Population Then
                ' Copies are overwritten and take the bare file name the dataset records, which is
                ' the name the engine looks for beside the .dat file.
                IO.File.Copy(cboPopulationFileName.SelectedValue, fortranFolder & IO.Path.GetFileName(ds.PopulationFileName), True)
            End If
            IO.File.Copy(cboWindFileName.SelectedValue, fortranFolder & IO.Path.GetFileName(ds.WindFileName), True)

            ' The reports of an earlier run are removed, so that only this run's reports are shown.
            IO.Directory.CreateDirectory(ReportFolder)
            ' These extensions match the report tab Names that LoadReports reads. File.Delete does
            ' nothing when a file is not there.
            For Each extension As String In {"syn", "gen", "wea", "sum", "fac", "con", "chi"}
                IO.File.Delete(ReportFolder & "\" & reportName & "." & extension)
            Next

            ' The .dat path is quoted so that a folder with spaces reaches the engine as one
            ' argument. CreateNoWindow only takes effect with UseShellExecute set to False.
            Dim engineStart As New ProcessStartInfo(fortranFolder & ReportEngineFileName, """" & fortranFolder & reportName & ".dat""") With {
                .UseShellExecute = False, .CreateNoWindow = True}
            Using engine As Process = Process.Start(engineStart)
                engine.WaitForExit()
                ' On a non-zero exit, LastRunOn and the report tabs stay as they were. Exiting
                ' inside Try still runs Finally, so the cursor is restored.
                If engine.ExitCode <> 0 Then
                    MsgBox("The report engine failed (exit code " & engine.ExitCode & ").  Reports were not generated.")
                    Exit Sub
                End If
            End Using

            ' The run time is recorded only after the engine succeeds.
            LastRunOn = Now
            lblLastRunOn.Text = LastRunOn.ToString()
            LoadReports()
        Catch ex As Exception
            Dim msg As String = "Unexpected error generating reports: " & ex.Message
            MsgBox(msg)
            WriteToLog(msg, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows each report that ReportFolder holds for this dataset in its tab and enables its print
    ''' choice. A report that is not there has its box cleared, its print choice disabled and its tab
    ''' hidden in _hiddenReportTabs; shown tabs keep the order of their Tags.
    ''' </summary>
    Public Sub LoadReports()
        Dim basePath As String = ReportFolder & "\" & DatasetFileNamePrefix.Replace(".", "") & "."
        ' Visible and hidden tabs are merged and sorted by their integer Tag, so a tab hidden on
        ' an earlier load returns to its place: with tags 1, 2, 3 and tab 2 hidden, it shows again
        ' between 1 and 3 once its report exists. _hiddenReportTabs is Nothing on the first call,
        ' hence the empty-list fallback.
        Dim reportTabs As List(Of TabPage) = tabReports.TabPages.Cast(Of TabPage)().Concat(If(_hiddenReportTabs, New List(Of TabPage))).
            OrderBy(Function(t) CInt(t.Tag)).ToList()

        ' Both collections are rebuilt from scratch, so each tab ends up in exactly one of them.
        _hiddenReportTabs = New List(Of TabPage)
        tabReports.TabPages.Clear()
        For Each reportTab As TabPage In reportTabs
            ' The tab's Name is the report's extension, and its only control is the report's box.
            Dim reportFile As String = basePath & reportTab.Name
            Dim isPresent As Boolean = IO.File.Exists(reportFile)
            reportTab.Controls(0).Text = If(isPresent, ReadTextFile(reportFile), "")
            EnableDisableReportCheckBox(reportFile, isPresent)
            If isPresent Then tabReports.TabPages.Add(reportTab) Else _hiddenReportTabs.Add(reportTab)
        Next
    End Sub

    Private Sub reportPrintDocument_BeginPrint(sender As Object, e As Printing.PrintEventArgs) Handles reportPrintDocument.BeginPrint
        ' Each print job starts again from the first line. Without this reset, a second print
        ' would begin where the last one ended.
        _reportLineIndex = 0
    End Sub

    ''' <summary>
    ''' Prints _reportFileLines from _reportLineIndex until the page is full or a line starting with
    ''' a form feed (PrintReport puts each form feed at the start of a line) begins a new page.
    ''' </summary>
    Private Sub reportPrintDocument_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles reportPrintDocument.PrintPage
        ' Pages use the synopsis box's font, and one font height per line.
        Dim reportFont As Font = txtReportSynopsis.Font
        Dim lineHeight As Single = reportFont.GetHeight(e.Graphics)
        ' For example, with a top margin of 100, a bottom margin of 1000 and a line height of 16,
        ' lines go at y = 100, 116, … up to 984, which is 56 lines, because 984 + 16 ≤ 1000 and
        ' 1000 + 16 does not fit.
        Dim y As Single = e.MarginBounds.Top

        ' The y > Top test means the first line of each page is always drawn. A form-feed line
        ' therefore starts a page rather than ending an empty one, and every page advances at
        ' least one line.
        Do While _reportLineIndex < _reportFileLines.Length
            Dim line As String = _reportFileLines(_reportLineIndex)
            ' A page that already holds lines ends at a form feed or when the next line won't fit.
            If y > e.MarginBounds.Top AndAlso (line.StartsWith(vbFormFeed, StringComparison.Ordinal) OrElse y + lineHeight > e.MarginBounds.Bottom) Then Exit Do
            ' Leading form feeds are stripped so that the control character is not drawn.
            e.Graphics.DrawString(line.TrimStart(vbFormFeed), reportFont, Brushes.Black, e.MarginBounds.Left, y)
            y += lineHeight
            _reportLineIndex += 1
        Loop

        ' Another PrintPage call is requested while any lines remain.
        e.HasMorePages = _reportLineIndex < _reportFileLines.Length
    End Sub

#End Region



End Class
