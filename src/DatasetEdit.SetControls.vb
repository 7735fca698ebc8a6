' Fills the dataset edit form from a Dataset object, keeps dependent controls consistent with each
' other, and prints the report text files a run produced. SetControlsFromFile is the main loader.
' Its order of steps matters: combo selections and grids are set before SetPopulationControls,
' SetEnteredSourcesFromControls and SetNuclidesGridPostUpdateControls read them back to derive
' enabled states, counts and cached food fractions. PrintReports turns ReportFolder and
' DatasetFileNamePrefix into one base path and calls PrintReport once per chosen report.
' PrintReport stores the report's lines in the shared _reportFileLines field and then calls
' reportPrintDocument.Print.
Imports System.IO
Imports Cap88Pc.Conversion
Imports Cap88Pc.Dataset4

Partial Public Class DatasetEdit
    Inherits System.Windows.Forms.Form
    Implements IFileNameForm

#Region "Public Methods"

    ''' <summary>
    ''' Matches the report file's extension without regard to case, so "Run1.CON" becomes ".con" and
    ''' toggles chkPrintConcentration. An extension not in the list changes nothing.
    ''' </summary>
    Private Sub EnableDisableReportCheckBox(ByVal filename As String, ByVal enabled As Boolean)
        Dim extension As String = Path.GetExtension(filename).ToLower
        Select Case extension
            Case ".chi" : chkPrintChiQ.Enabled = enabled
            Case ".con" : chkPrintConcentration.Enabled = enabled
            Case ".fac" : chkPrintDRFactors.Enabled = enabled
            Case ".sum" : chkPrintDRSummaries.Enabled = enabled
            Case ".gen" : chkPrintGeneral.Enabled = enabled
            Case ".syn" : chkPrintSynopsis.Enabled = enabled
            Case ".wea" : chkPrintWeather.Enabled = enabled
        End Select
    End Sub

    Private Sub PrintReports()
        Try
            ' Margins are in hundredths of an inch, so 100 gives one inch on every side.
            Dim margin As New System.Drawing.Printing.Margins(100, 100, 100, 100)
            reportPrintDialog.PrinterSettings.DefaultPageSettings.Margins = margin
            reportPrintDialog.ShowNetwork = True
            reportPrintDialog.UseEXDialog = True

            reportPrintDialog.PrinterSettings.Collate = True
            Dim printDialogResult As DialogResult = reportPrintDialog.ShowDialog()
            If (printDialogResult = Windows.Forms.DialogResult.OK) Then

                ' The document takes the printer chosen in the dialog, and StandardPrintController
                ' prints without the progress window that the default WinForms controller shows.
                reportPrintDocument.PrinterSettings = reportPrintDialog.PrinterSettings
                reportPrintDocument.PrintController = New Printing.StandardPrintController()

                Dim path As String = ReportFolder & "\"
                ' Dots are stripped from the prefix, so a prefix "run." gives "run", and the
                ' Synopsis path becomes ReportFolder\run.syn.
                Dim filename As String = DatasetFileNamePrefix.Replace(".", "")
                ' kludgy way to handle filenames, but Dataset4.vb does not hold on to the filenames
                Dim basePath As String = path & filename

                ' Expects each report tab's Name to equal its file extension without the dot, and
                ' uses the tab caption as the print job name; for example, tab Name "gen" prints
                ' basePath.gen.
                If (radPrintCurrent.Checked) Then
                    Dim currentTab As TabPage = Me.tabReports.SelectedTab
                    PrintReport(currentTab.Text, basePath & "." & currentTab.Name)
                End If

                ' A report prints only when its box is both checked and enabled, so a box that
                ' EnableDisableReportCheckBox disabled is skipped even if it is still ticked.
                If radPrintSelected.Checked Then
                    If chkPrintSynopsis.Checked And chkPrintSynopsis.Enabled Then PrintReport("Synopsis", basePath & ".syn")
                    If chkPrintGeneral.Checked And chkPrintGeneral.Enabled Then PrintReport("General", basePath & ".gen")
                    If chkPrintWeather.Checked And chkPrintWeather.Enabled Then PrintReport("Weather", basePath & ".wea")
                    If chkPrintChiQ.Checked And chkPrintChiQ.Enabled Then PrintReport("Chi/Q", basePath & ".chi")
                    If chkPrintConcentration.Checked And chkPrintConcentration.Enabled Then PrintReport("Concentration", basePath & ".con")
                    If chkPrintDRFactors.Checked And chkPrintDRFactors.Enabled Then PrintReport("D/R Factors", basePath & ".fac")
                    If chkPrintDRSummaries.Checked And chkPrintDRSummaries.Enabled Then PrintReport("D/R Summaries", basePath & ".sum")
                End If
            End If
        Catch ex As Exception
            ' A failure in any single report, including one rethrown by PrintReport, ends the
            ' whole loop, so the reports after it are not printed.
            MsgBox("Unexpected error printing reports: " & ex.Message)
        End Try
    End Sub

    Public Sub PrintReport(ByVal documentName As String, ByVal path As String)
        Try
            _reportStreamReader = New StreamReader(path)
            Dim contents As String
            ' Replace form feed character with a CRLF and formfeed.  In some cases,
            ' form feed is embedded in the middle of a line, meaning that the first
            ' part of the line goes to the old page, and the remainder to the top of the new page.
            contents = _reportStreamReader.ReadToEnd
            ' Worked example: "abc<FF>def" becomes "abc<CR><LF><FF>def", then "abc<LF><FF>def"
            ' once CRs are removed, and splits into "abc" and "<FF>def", so the form feed starts
            ' its own line.
            contents = contents.Replace(vbFormFeed, Environment.NewLine & vbFormFeed)
            ' Dropping every CR lets CRLF and LF-only files both split on LF alone, and no line
            ' keeps a trailing CR.
            contents = contents.Replace(vbCr, "")
            _reportFileLines = contents.Split(ControlChars.Lf)
            reportPrintDocument.DocumentName = documentName
            reportPrintDocument.Print()
        Catch ex As Exception
            Throw ex
        Finally
            _reportStreamReader.Dispose()
        End Try
    End Sub

    Public Sub Reload() Implements IFileNameForm.Reload
        ' A form with an empty FileName has nothing to reload, so the call is skipped.
        If FileName <> "" Then NewForm(FileName)
    End Sub

	''' <summary>
	''' Removes the current nuclide row, and optionally its whole decay chain. A ChainId above zero
	''' marks a chained nuclide. With suppressWarnings set, only the selected row is removed, with
	''' no prompt, even when it belongs to a chain. "No" keeps the list at that single row, "Yes"
	''' swaps in every row of the chain, and "Cancel" removes nothing. Needs grdNuclides to have a
	''' current row.
	''' </summary>
	Private Sub RemoveNuclide(Optional suppressWarnings As Boolean = False)
        Dim nuclideName As String = grdNuclides.CurrentRow.Cells("NuclideName").Value.ToString
        Dim chainId As Integer = grdNuclides.CurrentRow.Cells("ChainId").Value

		Dim nuclideRows As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
		nuclideRows.Add(grdNuclides.CurrentRow)
		If chainId > 0 Then
			If Not suppressWarnings Then
				Dim result As MsgBoxResult = MsgBox("Nuclide " & nuclideName &
												" is part of a chain.  Remove the entire chain? ('No' removes just the selected nuclide)", _
												MsgBoxStyle.YesNoCancel)
				Select Case result
					Case MsgBoxResult.Cancel : Return
					Case MsgBoxResult.No
					Case MsgBoxResult.Yes : nuclideRows = GetNuclideGridChainRows(chainId)
				End Select
			End If
		ElseIf Not suppressWarnings Then
			If MsgBox("Remove selected nuclide " & nuclideName & "?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
				Return
			End If
		End If

		' Rows are gathered into a separate list first, so the grid's Rows collection is not
		' walked while it is being changed.
		For Each nuc As DataGridViewRow In nuclideRows
			grdNuclides.Rows.Remove(nuc)
		Next

		' Refreshes the nuclide count, the decay-chain count and the radon-only option after rows
		' change.
		SetNuclidesGridPostUpdateControls()

    End Sub

    Private Sub SetPopulationControls()
        ' Population mode shows the population file panel, disables the midpoints grid and forces
        ' auto-determination on. Auto-determination then resets direction and midpoint to index 0
        ' and locks both. Outside population mode, the user may clear the check box to pick them
        ' by hand.
        Dim isPopulationMode As Boolean = (cboRunType.SelectedItem = Dataset4.DatasetRunType.Population)

        pnlPopulationFile.Visible = isPopulationMode
        Call grdPopulationMidpoints.EnableDisableGrid(Not isPopulationMode)
        chkAutoDetermineMaxExposed.Enabled = Not isPopulationMode

        If pnlPopulationFile.Visible = True Then chkAutoDetermineMaxExposed.Checked = True


        If chkAutoDetermineMaxExposed.Checked = True Then
            cboMaxExposedDirection.SelectedIndex = 0
            cboMaxExposedMidpoint.SelectedIndex = 0
        End If

        cboMaxExposedDirection.Enabled = Not chkAutoDetermineMaxExposed.Checked
        cboMaxExposedMidpoint.Enabled = Not chkAutoDetermineMaxExposed.Checked
    End Sub

    Private Sub SetPlumeGrid()
        Dim lblPlumeTypeCaptionText As String = "", gridColCnt As Integer, plumeType As DatasetPlumeType
        ' Buoyant and momentum plumes get one column per visible source, so the sources grid's
        ' visible column count sets the plume grid's width.
        gridColCnt =	grdSources.GetGridVisibleColumnCount()

        plumeType = CInt(cboPlumeType.SelectedItem)
        Select Case plumeType
            Case DatasetPlumeType.Buoyant
                lblPlumeTypeCaptionText = "Enter the heat release rate for each source"
                grdPlumes.SetGridRowHeaderText(0, "cal/sec")
            Case DatasetPlumeType.Momentum
                lblPlumeTypeCaptionText = "Enter the exit velocity for each source"
                grdPlumes.SetGridRowHeaderText(0, "meters/sec")
            Case DatasetPlumeType.Fixed
                lblPlumeTypeCaptionText = "Enter the plume rise for each Pasquill category"
                grdPlumes.SetGridRowHeaderText(0, "meters")
            Case DatasetPlumeType.None
                lblPlumeTypeCaptionText = "Plume rise is zero for each Pasquill category"
                grdPlumes.SetGridRowHeaderText(0, "meters")
        End Select

        lblPlumeTypeCaption.Text = lblPlumeTypeCaptionText
        ' The grid is enabled first, so leaving the None type unlocks a grid that None had
        ' disabled.
        grdPlumes.EnableDisableGrid(True)
        Select Case plumeType
            Case DatasetPlumeType.Buoyant, DatasetPlumeType.Momentum
                grdPlumes.SetGridVisibleColumns(gridColCnt)
                For i As Integer = 0 To gridColCnt - 1
                    grdPlumes.SetGridColumnHeaderText(i, (i + 1).ToString)
                Next

            ' Fixed and no-rise plumes use seven columns, headed A through G (Chr(65) is "A"), one
            ' per Pasquill category. None also fills the grid with zeros and locks it.
            Case DatasetPlumeType.Fixed, DatasetPlumeType.None   'Fixed/No rise
                grdPlumes.SetGridVisibleColumns(7)
				Dim i As Integer
                For i = 0 To 6
                    grdPlumes.SetGridColumnHeaderText(i, Chr(i + 65))
                Next
				If plumeType = DatasetPlumeType.None Then
					grdPlumes.SetGridDefaultValues(0D)
					grdPlumes.EnableDisableGrid(False)
				End If
        End Select

        grdPlumes.FitGridToCells()
    End Sub

    ''' <summary>
    ''' Order matters: each combo's DataSource is set before its SelectedItem, and run type, food
    ''' type and nuclide rows are in place before the helper routines derive their dependent state.
    ''' </summary>
    Private Sub SetControlsFromFile(ByVal datasetFile As Dataset)
        ' Sub to set user interface variables in dataset form
        ' from the given dataset.

        LastChangedOn = datasetFile.LastChangedOn
        lblLastChangedOn.Text = LastChangedOn.ToString()

        LastRunOn = datasetFile.LastRunOn
        lblLastRunOn.Text = LastRunOn.ToString()

        txtVersion.Text = Conversion.Utilities.GetDatasetVersionFileText(datasetFile.DatasetVersion)
        txtFacilityName.Text = datasetFile.FacilityName
        txtFacilityAddress1.Text = datasetFile.FacilityAddress1
        txtFacilityAddress2.Text = datasetFile.FacilityAddress2
        txtFacilityCity.Text = datasetFile.FacilityCity
        txtFacilityZip.Text = datasetFile.FacilityZip
        txtFacilityComment1.Text = datasetFile.FacilityComment1
        txtFacilityComment2.Text = datasetFile.FacilityComment2

        cboFacilityEmissionYear.SelectedItem = datasetFile.FacilityEmissionYear
        txtFacilitySourceCategory.Text = datasetFile.FacilitySourceCategory

        cboPopulationAge.SelectedItem = datasetFile.PopulationAge
        nudBuildUpTime.Value = datasetFile.BuildUpTime
        cboPopulationFileName.DataSource = GetPopulationFiles(datasetFile.PopulationFileName, DatasetDirectory)

        cboPopulationFileName.SelectedItem = If(String.IsNullOrWhiteSpace(datasetFile.PopulationFileName),
                                                Nothing, FindDropDownItem(cboPopulationFileName, datasetFile.PopulationFileName, DatasetDirectory))


        lblNrads.Text = datasetFile.Nrads

        chkCreateOrganDoseSummaries.Checked = datasetFile.CreateOrganDoseSummaries
        chkCreateDoseAndRiskFactors.Checked = datasetFile.CreateDoseAndRiskFactors
        chkCreateConcentrationTable.Checked = datasetFile.CreateConcentrationTable
        chkCreateChiQTable.Checked = datasetFile.CreateChiQTable

        cboMaxExposedDirection.SelectedItem = datasetFile.MaxExposedDirection

        ' Puts the flat midpoint list into rows of five: for example, i = 12 goes to row 2, column
        ' 2, and i = 3 goes to row 0, column 3.
        For i As Integer = 0 To datasetFile.Midpoints.Count() - 1
            Dim radius As Integer = 0
            If i < 20 Then radius = 3
            If i < 15 Then radius = 2
            If i < 10 Then radius = 1
            If i < 5 Then radius = 0
            grdPopulationMidpoints.SetGridCellValue(radius, i Mod 5, datasetFile.Midpoints(i))
        Next
        SetMidpoingDropdown()
        cboMaxExposedMidpoint.SelectedIndex = datasetFile.MaxExposedMidpoint
        ' The panel is shown here for now; SetPopulationControls below sets its real visibility
        ' from the run type.
        pnlPopulationFile.Visible = True		'Sets flowpanel population on form to visible True
        cboRunType.SelectedItem = datasetFile.RunType

        ' A saved direction and midpoint both at index 0 are read as auto-determined.
        If cboMaxExposedDirection.SelectedIndex = 0 And cboMaxExposedMidpoint.SelectedIndex = 0 Then _
            chkAutoDetermineMaxExposed.Checked = True

        SetPopulationControls()

        cboWindFileName.DataSource = GetWindFiles(datasetFile.WindFileName, DatasetDirectory)
		cboWindFileName.SelectedItem = If(String.IsNullOrWhiteSpace(datasetFile.WindFileName),
                                           Nothing, FindDropDownItem(cboWindFileName, datasetFile.WindFileName, DatasetDirectory))

        txtAnnualPrecipitation.Text = datasetFile.AnnualPrecipitation
        txtAnnualAmbientTemperature.Text = datasetFile.AnnualAmbientTemperature
        txtLidHeight.Text = datasetFile.LidHeight
        txtAbsoluteHumidity.Text = datasetFile.AbsoluteHumidity

        cboSourceType.SelectedItem = datasetFile.SourceType
        ' The source count combo holds strings, so the count is converted to text before it is
        ' selected.
        cboSourceCount.SelectedItem = datasetFile.Sources.Count().ToString
        grdSources.SetSources(datasetFile.Sources)
        grdSources.SetSourcesDepthType(datasetFile.SourceType)

        cboPlumeType.SelectedItem = datasetFile.PlumeType
		grdPlumes.SetPlumes(datasetFile.Plumes)

        cboFoodSourceType.SelectedItem = datasetFile.FoodSourceType
        ' Fractions are copied only for the Entered type; for any other type, the food fraction
        ' textboxes keep whatever they already held.
        If datasetFile.FoodSourceType = Dataset4.DatasetFoodSourceType.Entered Then
            txtFoodSourceVegetableFractionHomeProduced.Text = datasetFile.FoodSourceVegetable.FractionHomeProduced
            txtFoodSourceVegetableFractionAssessmentArea.Text = datasetFile.FoodSourceVegetable.FractionAssessmentArea
            txtFoodSourceVegetableFractionImported.Text = datasetFile.FoodSourceVegetable.FractionImported

            txtFoodSourceMilkFractionHomeProduced.Text = datasetFile.FoodSourceMilk.FractionHomeProduced
            txtFoodSourceMilkFractionAssessmentArea.Text = datasetFile.FoodSourceMilk.FractionAssessmentArea
            txtFoodSourceMilkFractionImported.Text = datasetFile.FoodSourceMilk.FractionImported

            txtFoodSourceMeatFractionHomeProduced.Text = datasetFile.FoodSourceMeat.FractionHomeProduced
            txtFoodSourceMeatFractionAssessmentArea.Text = datasetFile.FoodSourceMeat.FractionAssessmentArea
            txtFoodSourceMeatFractionImported.Text = datasetFile.FoodSourceMeat.FractionImported
        End If

		' A missing agriculture state is mapped to an empty string before being assigned as the
		' selected value.
		cboAgricultureState.SelectedValue = If(datasetFile.AgricultureState Is Nothing, "", datasetFile.AgricultureState)

        txtBeefCattleDensity.Text = datasetFile.BeefCattleDensity.ToScientific()
        txtMilkCattleDensity.Text = datasetFile.MilkCattleDensity.ToScientific()
        txtVegetableCultivatedLandFraction.Text = datasetFile.VegetableCultivatedLandFraction.ToScientific()


        ' Caches the food fractions just loaded into _enteredFoodSources, which only happens when
        ' the type is Entered.
        SetEnteredSourcesFromControls()

		txtDecayStep.Text = datasetFile.DecayStep
        ' A saved chain length above 6 selects index 0; any other value is used as the index
        ' itself, so 4 selects index 4.
        cboChainLength.SelectedIndex = If(datasetFile.ChainLength > 6, 0, datasetFile.ChainLength)

        ' Bind nuclide to nuclide grid
        grdNuclides.RowCount = 0
        For Each datasetNuclide As Nuclide In datasetFile.Nuclides
            AddNuclideGridRow(datasetNuclide)
        Next
        SetNuclidesGridPostUpdateControls()
        ' The saved radon-only flag is applied only if the grid holds exactly the single Rn-222
        ' row that enables the box.
        If chkIsRadonOnly.Enabled Then chkIsRadonOnly.Checked = datasetFile.IsRadonOnly

        SetFormCaption()
    End Sub

    Private Sub SetNuclidesGridPostUpdateControls()
        Dim nuclideCount As Integer = grdNuclides.Rows.Count
        lblNuclideCount.Text = CStr(nuclideCount)

        ' Passes -1 when "max" is selected and the numeric chain length otherwise; GetDataset()
        ' then gives the count of nuclides after decay.
        Dim maxChain As Integer = -1
        If (cboChainLength.SelectedItem <> "max") Then maxChain = CInt(cboChainLength.SelectedItem)
        lblDecayChainCount.Text = CStr(GetDataset().GetDecayedNuclideListCount(maxChain))

        Dim currentNuclides As List(Of Nuclide) = GetNuclidesFromGrid()
        ' Matches "Rn-222" without regard to case; the option is offered only when the grid holds
        ' exactly one row and that row is radon.
        Dim radonCount As Integer = currentNuclides.Where(Function(x) x.Name.ToLower = "rn-222").Count
        chkIsRadonOnly.Enabled = (radonCount = 1) And (nuclideCount = 1)
        ' Clears the check whenever the option is unavailable, so a stale radon-only flag cannot
        ' survive a change to the nuclides.
        If chkIsRadonOnly.Enabled = False Then chkIsRadonOnly.Checked = False
    End Sub


    ''' <summary>
    ''' Looks up the dataset property bound to this control in _propertyControls, then fills in that
    ''' property's default if the box is blank.
    ''' </summary>
    Private Sub SetDefaultIfEmpty(ByRef textbox As TextBox)
        Dim propertyName As String = _propertyControls.GetPropertyName(textbox)
        SetDefaultIfEmpty(textbox, propertyName)
    End Sub

    Private Sub SetDefaultIfEmpty(ByRef numericUpDown As NumericUpDown)
        Dim propertyName As String = _propertyControls.GetPropertyName(numericUpDown)
        SetDefaultIfEmpty(numericUpDown, propertyName)
    End Sub

    Private Sub SetDefaultIfEmpty(ByRef textbox As TextBox, ByVal propertyName As String)
        If String.IsNullOrWhiteSpace(textbox.Text) Then
            textbox.Text = Dataset.GetDefaultValue(propertyName)
        End If
    End Sub

    ''' <summary>
    ''' A grid cell is treated as empty only when its formatted value is null or zero-length, so a
    ''' cell holding only spaces is left as it is.
    ''' </summary>
    Private Sub SetDefaultIfEmpty(ByRef gridCell As DataGridViewCell, ByVal propertyName As String)
        If String.IsNullOrEmpty(gridCell.FormattedValue) Then
            gridCell.Value = Dataset.GetDefaultValue(propertyName)
        End If
    End Sub

    Private Sub SetDefaultIfEmpty(ByRef numericUpDown As NumericUpDown, ByVal propertyName As String)
        If String.IsNullOrWhiteSpace(numericUpDown.Text) Then
            numericUpDown.Value = Dataset.GetDefaultValue(propertyName)
        End If
    End Sub

    Private Sub SetEnteredSourcesFromControls()

        ' The selected food source type is converted to Integer before it is compared with the
        ' enum; for any other type, the cache is left untouched.
        If CInt(cboFoodSourceType.SelectedItem) = DatasetFoodSourceType.Entered Then
            _enteredFoodSources.MeatFractionAssessmentArea = txtFoodSourceMeatFractionAssessmentArea.Text
            _enteredFoodSources.MeatFractionHomeProduced = txtFoodSourceMeatFractionHomeProduced.Text
            _enteredFoodSources.MeatFractionImported = txtFoodSourceMeatFractionImported.Text
            _enteredFoodSources.MilkFractionAssessmentArea = txtFoodSourceMilkFractionAssessmentArea.Text
            _enteredFoodSources.MilkFractionHomeProduced = txtFoodSourceMilkFractionHomeProduced.Text
            _enteredFoodSources.MilkFractionImported = txtFoodSourceMilkFractionImported.Text
            _enteredFoodSources.VegetableFractionAssessmentArea = txtFoodSourceVegetableFractionAssessmentArea.Text
            _enteredFoodSources.VegetableFractionHomeProduced = txtFoodSourceVegetableFractionHomeProduced.Text
            _enteredFoodSources.VegetableFractionImported = txtFoodSourceVegetableFractionImported.Text
        End If
    End Sub

    ''' <summary>
    ''' Scrolls to and selects the row that matches both name and chain ID. If several rows match,
    ''' the last one stays selected; if none match, the selection does not change.
    ''' </summary>
    Private Sub ShowNuclideInGrid(ByVal name As String, ByVal chainId As Integer)
        For Each row As DataGridViewRow In grdNuclides.Rows
            If row.Cells("NuclideName").Value = name And row.Cells("ChainId").Value = chainId Then
                grdNuclides.FirstDisplayedScrollingRowIndex = row.Index
                grdNuclides.CurrentCell = row.Cells("NuclideName")
            End If
        Next
    End Sub

    Public Sub SetFormCaption()
        ' Shows only the file name without its folder; an empty FileName leaves just the prefix.
        Dim displayFileName As String = Path.GetFileName(FileName)
        Me.Text = "Dataset Edit - " & displayFileName
    End Sub

    Private Sub AddFormError(ByVal errMessage As String)
		' Each message is appended on its own line, so errors pile up until txtFormErrors is
		' cleared.
		txtFormErrors.Text &= errMessage & Environment.NewLine
    End Sub

#End Region

End Class
