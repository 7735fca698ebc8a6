' Windows Forms editor for a population file. NewForm loads a Dataset4.PopulationFile into text
' boxes, combo boxes and three grids. It keeps that model as _sourcePopulationFile, the baseline
' for change detection. Each validation pass, dirty check or file-text request builds a fresh
' model from the controls through GetPopulationFile and compares it or writes it out. Validation
' is driven by cell-leave, Validating, Leave and selection-change events. While NewForm fills the
' controls, _initializingForm stops those events from validating. Distances sit in a grid of rows
' of five, and each distance's position selects its column in the Direction Values grid.
Imports System.ComponentModel
Imports System.Text
Public Class PopulationFileEdit
    Implements IFileNameForm

    ''' <summary>
    ''' Maps model property names to controls in both directions. IsFileValid uses it to place error
    ''' icons for rule violations, and the text box checks use it to name the field in their
    ''' messages.
    ''' </summary>
    Dim _propertyControls As PropertyControls = New PropertyControls
    ''' <summary>
    ''' While True, IsFormValid and AreControlsValid return True at once, so change events raised as
    ''' NewForm fills controls do not validate half-loaded data.
    ''' </summary>
    Dim _initializingForm As Boolean = False
    '''<summary>Model of the last edited file.</summary>
    Dim _sourcePopulationFile As New Dataset4.PopulationFile
    ''' <summary>
    ''' When True, IsFormValid returns True without clearing messages or checking anything.
    ''' </summary>
    Private _suspendValidation As Boolean = False

#Region "Form Constructors and Methods"
    ''' <summary>
    ''' A blank file: default model values with state IsNewAndEmpty, so NewForm rebuilds the
    ''' baseline from the filled controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        NewForm(New Dataset4.PopulationFile, IFileNameForm.FileState.IsNewAndEmpty)
    End Sub

    ''' <summary>
    ''' Opens a file from disk; load failures reach the caller as an exception.
    ''' </summary>
    Public Sub New(ByVal fileName As String)
        InitializeComponent()
        NewForm(fileName)
    End Sub

    ''' <summary>
    ''' Shows an unsaved in-memory model; the given object itself becomes the baseline, so any
    ''' difference between it and what the controls read back shows up as a change.
    ''' </summary>
    Public Sub New(ByVal popFile As Dataset4.PopulationFile)
        InitializeComponent()
        NewForm(popFile, IFileNameForm.FileState.IsNewPreserveData)
    End Sub

    ''' <summary>
    ''' Reload also comes through here. The name is stored before loading, so it is set even if the
    ''' load throws. A load error is rethrown as a plain Exception whose message prefixes the
    ''' original message.
    ''' </summary>
    Private Sub NewForm(ByVal fileName As String)
        If String.IsNullOrWhiteSpace(fileName) Then Throw New Exception("File name cannot be empty.")
        Me.FileName = fileName
        Dim popFile As New Dataset4.PopulationFile
        Try
            popFile.Load(ReadTextFile(fileName), fileName)
        Catch ex As Exception
            Throw New Exception("Error loading file. " + ex.Message)
        End Try
        NewForm(popFile, IFileNameForm.FileState.IsNotNew)
    End Sub

    ''' <summary>
    ''' Order matters: InitializeForm builds the grids, combo lists and handlers before
    ''' SetControlsFromFile writes into them, and SetPropertyControls must run before validation
    ''' looks up controls by property name. The flag is cleared before the closing IsFormValid, so
    ''' that pass really runs and shows the initial errors and changes.
    ''' </summary>
    Private Sub NewForm(ByVal popFile As Dataset4.PopulationFile, ByVal fileState As IFileNameForm.FileState)
        _initializingForm = True
        ' New files get the placeholder name "PopulationFile"; an opened file keeps the path
        ' stored by NewForm(fileName).
        If fileState <> IFileNameForm.FileState.IsNotNew Then FileName = "PopulationFile"
        IsNew = fileState <> IFileNameForm.FileState.IsNotNew
        InitializeForm()
        SetPropertyControls()
        SetControlsFromFile(popFile)
        ' Reading the baseline back from the controls means defaults and formatting applied by the
        ' controls are not reported as edits of an empty file.
        If fileState = IFileNameForm.FileState.IsNewAndEmpty Then
            ' file is empty and should not contain change messages
            _sourcePopulationFile = GetPopulationFile()
        Else
            _sourcePopulationFile = popFile
        End If
        _initializingForm = False
        IsFormValid()
        SetHelp()
    End Sub

    ''' <summary>
    ''' Associates help pages with the form, each tab page and the fields on it through
    ''' SetControlHelp.
    ''' </summary>
    Private Sub SetHelp()
        SetControlHelp("Usage/PopulationFile/PopulationFileEdit.htm", Me)

        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", Location)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Name", txtName)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Location", txtLocation)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "City", txtCity)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "State", cboState)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Latitude", txtLatitude)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Longitude", txtLongitude)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Census", cboCensus)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditLocationTab.htm", "Comments", txtComments)

        SetControlHelp("Usage/PopulationFile/PopulationFileEditDistancesTab.htm", Distances, grdPopulationDistances)
        SetControlHelp("Usage/PopulationFile/PopulationFileEditDistancesTab.htm", "Midpoints", grdPopulationMidpoints)

        SetControlHelp("Usage/PopulationFile/PopulationFileEditDirectionValuesTab.htm", DirectionValues, grdDirectionValues)
    End Sub

    ''' <summary>Returns list of direction values for specified column of grid.</summary>
    Private Function GetDirectionValues(ByVal column As Integer) As List(Of Decimal)
        GetDirectionValues = New List(Of Decimal)

        For row = 0 To grdDirectionValues.Rows.Count - 1
            Dim value = grdDirectionValues.Rows(row).Cells(column).Value
            GetDirectionValues.Add(CDec(value))
        Next
    End Function

    ''' <summary>
    ''' Committing first puts the just-typed text into the cell value before validation reads it.
    ''' The midpoints and Direction Values headers are then refreshed from a model rebuilt from the
    ''' grid, so a changed distance shows its new midpoint and column at once.
    ''' </summary>
    Private Sub grdPopulationDistances_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdPopulationDistances.CellLeave
        grdPopulationDistances.CommitEdit(DataGridViewDataErrorContexts.Commit)
        IsFormValid()
        SetMidpointsAndDistanceColumns(GetPopulationFile())
    End Sub

    ''' <summary>
    ''' Same commit-then-validate step as the Distances grid; direction values do not affect
    ''' midpoints or headers, so nothing else is refreshed.
    ''' </summary>
    Private Sub grdDirectionValues_CellLeave(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdDirectionValues.CellLeave
        grdDirectionValues.CommitEdit(DataGridViewDataErrorContexts.Commit)
        IsFormValid()
    End Sub

    ''' <summary>
    ''' Fits column widths and row header width to the contents each time this tab is chosen, since
    ''' values and headers may have changed while it was hidden.
    ''' </summary>
    Private Sub tabPopulationFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabPopulationFile.SelectedIndexChanged
        If tabPopulationFile.SelectedTab.Name = "DirectionValues" Then
            grdDirectionValues.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCells)
            grdDirectionValues.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
        End If
    End Sub

    ''' <summary>
    ''' InitializeForm wires this to SelectedIndexChanged of every ComboBox and CheckStateChanged of
    ''' every CheckBox not tagged "novalidation".
    ''' </summary>
    Private Sub ComboAndCheckBoxes_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Input data may or may not be valid.
        IsFormValid()
    End Sub

    ''' <summary>
    ''' Free-text boxes need no format check; validation runs only when the text differs from its
    ''' last undo point, so tabbing through unchanged fields does not rebuild the messages.
    ''' </summary>
    Private Sub StringTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If TextBoxValueChanged(sender) Then IsFormValid()
    End Sub

    ''' <summary>
    ''' Cancelling keeps focus in a box whose text is not numeric. Full validation is then skipped,
    ''' because GetPopulationFile would throw converting that text. ClearMessages runs first, so
    ''' this field's error is the one shown.
    ''' </summary>
    Private Sub NumericTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If TextBoxValueChanged(sender) Then
            ClearMessages()
            e.Cancel = Not IsNumericTextBoxValid(sender)
            If Not e.Cancel Then IsFormValid()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the numeric handler, but the text must pass IsInteger.
    ''' </summary>
    Private Sub IntegerTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        If TextBoxValueChanged(sender) Then
            ClearMessages()
            e.Cancel = Not IsIntegerTextBoxValid(sender)
            If Not e.Cancel Then IsFormValid()
        End If
    End Sub

    ''' <summary>
    ''' Reads the previous text by calling Undo twice: the first restores the earlier text and the
    ''' second re-applies the edit where Undo toggles one step; where it does not (Mono's undo
    ''' list), the current text is typed back over it, so Undo still reverts the edit. With no undo
    ''' history the box counts as unchanged, so its Validating handler does nothing.
    ''' </summary>
    Private Function TextBoxValueChanged(ByRef tbox As TextBox) As Boolean
        Dim OriginalText As String
        Dim CurrentText As String
        With tbox
            CurrentText = .Text
            If .CanUndo Then
                .Undo()
                OriginalText = .Text
                'Redo reverses an Undo, or the current text is typed back
                .Undo()
                If .Text <> CurrentText Then .SelectAll() : .SelectedText = CurrentText
            Else
                OriginalText = CurrentText
            End If
        End With
        ' Example: a box held "12" and the user typed "15"; Undo yields "12", which differs from
        ' "15", so the result is True.
        TextBoxValueChanged = (CurrentText <> OriginalText)
    End Function

    ''' <summary>
    ''' Dirty is judged by comparing a model rebuilt from the controls with the baseline, not by
    ''' tracking keystrokes. Choosing Yes asks the MDI parent to save, and a save that returns False
    ''' keeps the form open through e.Cancel.
    ''' </summary>
    Private Sub PopulationFileEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not IsDirty() Then
            ' Standard close, When file closes, MDIParent will detect it
        Else
            Dim result = MsgBox("Save changes to file '" & System.IO.Path.GetFileName(FileName) & "'?", MsgBoxStyle.YesNoCancel)
            If result = MsgBoxResult.Yes Then
                ' User wants to save the changes
                e.Cancel = Not DirectCast(MdiParent, MDIParent).SaveFileEditForm(Me, False, True)
            ElseIf result = MsgBoxResult.No Then
                ' User closes without saving
            ElseIf result = MsgBoxResult.Cancel Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the form's Tag to the MDI parent so it can drop this form's menu entry.
    ''' </summary>
    Private Sub PopulationFileEdit_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        DirectCast(MdiParent, MDIParent).RemoveFormFromMenu(Tag)
    End Sub

    ''' <summary>Returns distance values greater than 0 as model objects</summary>
    Private Function GetDistances(ByRef popFile As Dataset4.PopulationFile) As List(Of Dataset4.PopulationDistance)
        GetDistances = New List(Of Dataset4.PopulationDistance)
        Dim DistanceValue As Decimal

        For row As Integer = 0 To grdPopulationDistances.Rows.Count - 1
            Dim gridrow As DataGridViewRow = grdPopulationDistances.Rows(row)
            For col As Integer = 0 To 4
                DistanceValue = CDec(gridrow.Cells(col).Value)
                ' The index is the distance's place in the list, with zero cells skipped. The same
                ' place picks the Direction Values column, which is where that distance is shown.
                Dim index = GetDistances.Count
                If DistanceValue > 0 Then
                    GetDistances.Add(New Dataset4.PopulationDistance(popFile) With {
                                     .Index = index,
                                     .Value = Math.Round(DistanceValue, 0),
                                     .DirectionValues = GetDirectionValues(index)})
                End If
            Next
        Next
    End Function

    ''' <summary>Creates/returns the contents of the file from the form's fields</summary>
    ''' <remarks>This should be the only place where information is extracted from the form
    ''' to create the in-memory data object.</remarks>
    Private Function GetPopulationFile() As Dataset4.PopulationFile
        GetPopulationFile = New Dataset4.PopulationFile
        With GetPopulationFile
            .FileName = FileName
            .Name = txtName.Text
            .Location = txtLocation.Text
            .City = txtCity.Text
            ' SelectedValue is the StateAbbr of the chosen item because of the ValueMember
            ' binding; no selection gives "".
            .State = CStr(If(cboState.SelectedValue, ""))
            .Latitude = CDec(txtLatitude.Text)
            .Longitude = CDec(txtLongitude.Text)
            .Census = CStr(If(cboCensus.SelectedItem, ""))
            ' Line breaks typed into the multi-line box are stored as spaces, so the comment stays
            ' on one line.
            .Comments = txtComments.Text.Replace(Environment.NewLine, " ")
            ' Nsec is always written as 16, whatever the loaded file held.
            .Nsec = 16
            ' Distances are built last and pass the new object in as their owner.
            .Distances = GetDistances(GetPopulationFile)
        End With
    End Function

    '''<summary>Returns the text which makes up the file</summary>
    Public Function GetFileText() As String Implements IFileNameForm.GetFileText
        ' Built from the current controls rather than the baseline, so unsaved edits are included;
        ' it throws if latitude or longitude text does not convert.
        Return GetPopulationFile.GetFileText()
    End Function

    ''' <summary>Sets control characteristics and event handlers at opening.</summary>
    Private Sub InitializeForm()
        Dim allcontrols As List(Of Control) = GetControls(Me)

        For Each ctrl As Control In allcontrols
            ' Do not use an event handler to validate this control
            Try
                ' if name is not compatible, ignore (e.g., generate error message)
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

            ElseIf TypeOf ctrl Is TextBox Then
                Dim tag = If(ctrl.Tag, "")
                Select Case tag.ToString.ToLower
                    Case "numeric"
                        RemoveHandler DirectCast(ctrl, TextBox).Validating, AddressOf NumericTextBoxes_Validating
                        AddHandler DirectCast(ctrl, TextBox).Validating, AddressOf NumericTextBoxes_Validating
                    Case "integer"
                        RemoveHandler DirectCast(ctrl, TextBox).Validating, AddressOf IntegerTextBoxes_Validating
                        AddHandler DirectCast(ctrl, TextBox).Validating, AddressOf IntegerTextBoxes_Validating
                    Case Else
                        RemoveHandler DirectCast(ctrl, TextBox).Validating, AddressOf StringTextBoxes_Validating
                        AddHandler DirectCast(ctrl, TextBox).Validating, AddressOf StringTextBoxes_Validating
                End Select
            End If
        Next

        ' Add census years
        cboCensus.Items.Clear()
        ' Years are listed newest first, from the current year down to 1949 inclusive.
        For yr = Date.Today.Year To 1949 Step -1
            cboCensus.Items.Add(yr.ToString)
        Next

        ' States are ordered by name, show StateName and hold StateAbbr as the value. Binding can
        ' raise SelectedIndexChanged, but validation is skipped while _initializingForm is set.
        Dim states = Data4.Cap88DatabaseContext.AgriDatas.GetAll().OrderBy(Function(x) x.StateName).ToList
        cboState.DataSource = states
        cboState.DisplayMember = "StateName"
        cboState.ValueMember = "StateAbbr"

        InitializeMidpointsGrid(grdPopulationDistances)
        InitializeMidpointsGrid(grdPopulationMidpoints)
        ' Midpoints come from the model, so the grid only displays them.
        grdPopulationMidpoints.ReadOnly = True
        InitializeDirectionValuesGrid(grdDirectionValues)

    End Sub

    Public Sub Reload() Implements IFileNameForm.Reload
        ' While no file name has been set, Reload does nothing.
        If FileName <> "" Then
            NewForm(FileName)
        End If
    End Sub

    ''' <summary>Sets all controls according to fields in object.</summary>
    Private Sub SetControlsFromFile(ByVal popFile As Dataset4.PopulationFile)
        ' Location tab
        SetGridDefaultValues(grdPopulationDistances, 0D)
        SetGridDefaultValues(grdPopulationMidpoints, 0D)
        lblNrads.Text = "0"
        txtName.Text = popFile.Name
        txtLocation.Text = popFile.Location
        txtCity.Text = popFile.City
        cboState.SelectedValue = popFile.State
        txtLatitude.Text = popFile.Latitude
        txtLongitude.Text = popFile.Longitude
        ' An empty census clears the selection, so GetPopulationFile reads "" back and the field
        ' does not count as changed.
        cboCensus.SelectedItem = If(popFile.Census = "", Nothing, popFile.Census)
        txtComments.Text = popFile.Comments

        ' Distances tab, Midpoints
        lblNrads.Text = popFile.Nrads
        For distanceIndex As Integer = 0 To popFile.Distances.Count - 1
            Dim rowIndex As Integer = 0
            ' The checks run from highest to lowest threshold, so the last matching one sets the
            ' row: five distances per row, and for example index 7 lands in row 1, column 2.
            If distanceIndex < 20 Then rowIndex = 3
            If distanceIndex < 15 Then rowIndex = 2
            If distanceIndex < 10 Then rowIndex = 1
            If distanceIndex < 5 Then rowIndex = 0
            Dim colIndex As Integer = distanceIndex Mod 5
            SetGridCellValue(grdPopulationDistances, rowIndex, colIndex, popFile.Distances(distanceIndex).Value)
        Next
        SetMidpointsAndDistanceColumns(popFile)

        ' Set DirectionValues tab
        SetDirections(popFile)
    End Sub

    ''' <summary>Uses Distances grid to set values in Midpoints grid and column headers in DirectionValues grid.</summary>
    Private Sub SetMidpointsAndDistanceColumns(ByVal popFile As Dataset4.PopulationFile)
        Dim rowIndex As Integer
        For distanceIndex As Integer = 0 To 19
            rowIndex = 0
            If distanceIndex < 20 Then rowIndex = 3
            If distanceIndex < 15 Then rowIndex = 2
            If distanceIndex < 10 Then rowIndex = 1
            If distanceIndex < 5 Then rowIndex = 0
            Dim colIndex As Integer = distanceIndex Mod 5
            Dim popDistance As Dataset4.PopulationDistance
            Dim midpoint As Decimal = 0
            Dim distance As Decimal = 0
            Try
                popDistance = popFile.Distances(distanceIndex)
                midpoint = popDistance.Midpoint
                distance = popDistance.Value
            Catch
            End Try
            SetGridCellValue(grdPopulationMidpoints, rowIndex, colIndex, midpoint)
            grdDirectionValues.Columns(distanceIndex).HeaderText = CStr(distance)
            grdDirectionValues.Columns(distanceIndex).Visible = (distance > 0)
        Next
        ' Shows how many distances the model holds, which after an edit counts only nonzero cells.
        lblNrads.Text = popFile.Distances.Count
    End Sub

    ''' <summary>Sets x and y (Direction and Speed) in form</summary>
    Private Sub SetDirections(ByVal popFile As Dataset4.PopulationFile)
        For distColumn As Integer = 0 To popFile.Distances.Count - 1
            Dim popDistance As Dataset4.PopulationDistance = popFile.Distances(distColumn)
            grdDirectionValues.Columns(distColumn).HeaderText = CStr(popDistance.Value)
        Next

        SetGridDefaultValues(grdDirectionValues, 0D)

        ' Each direction's enum value serves as both the grid row index and the index into a
        ' distance's DirectionValues list.
        For dirRow As Dataset4.PopulationDirection = Dataset4.PopulationDirection.N To Dataset4.PopulationDirection.NNE
            Dim row As DataGridViewRow = grdDirectionValues.Rows(dirRow)
            For distColumn As Int32 = 0 To popFile.Distances.Count - 1
                Dim popDistance As Dataset4.PopulationDistance = popFile.Distances(distColumn)
                row.Cells(distColumn).Value = popDistance.DirectionValues(dirRow)
            Next
        Next
        grdDirectionValues.AutoResizeColumns()
    End Sub

    ''' <summary>Sets default if text box is empty.</summary>
    Private Sub SetDefaultIfEmpty(ByRef textbox As TextBox)
        Dim PropertyName = _propertyControls.GetPropertyName(textbox)
        SetDefaultIfEmpty(textbox, PropertyName)
    End Sub

    Private Sub SetDefaultIfEmpty(ByRef textbox As TextBox, ByVal propertyName As String)
        If textbox.Text.Trim = "" Then textbox.Text = Dataset4.PopulationFile.GetDefaultValue(propertyName)
    End Sub

    ''' <summary>Sets default if cell is empty.</summary>
    Private Sub SetDefaultIfEmpty(ByRef gridCell As DataGridViewCell, ByVal propertyName As String)
        ' Checks the displayed value, so a cell whose value is Nothing gets the default for the
        ' given property name.
        If String.IsNullOrEmpty(gridCell.FormattedValue) Then
            gridCell.Value = Dataset4.PopulationFile.GetDefaultValue(propertyName)
        End If
    End Sub

    Public Sub SetFormCaption()
        Dim name = System.IO.Path.GetFileName(FileName)
        ' CheckIfFileChanged calls this on each validation pass and then appends "*" when changes
        ' exist.
        Text = "Population File Edit - " & name
    End Sub

    ''' <summary>Ties database property names to associated winform controls.</summary>
    Private Sub SetPropertyControls()
        ' Rebuilt on every NewForm. Names must match the PropertyName of the model's rule
        ' violations, or IsFileValid cannot place an error icon, though the message still appears
        ' in the errors text.
        _propertyControls = New PropertyControls
        _propertyControls.Add("Name", txtName)
        _propertyControls.Add("Location", txtLocation)
        _propertyControls.Add("City", txtCity)
        _propertyControls.Add("State", cboState)
        _propertyControls.Add("Latitude", txtLatitude)
        _propertyControls.Add("Longitude", txtLongitude)
        _propertyControls.Add("Census", cboCensus)
        _propertyControls.Add("Comments", txtComments)
        'Distance information is stored in 2 structures
        _propertyControls.Add("Distances", grdPopulationDistances)
        _propertyControls.Add("PopulationDistance.DirectionValues", grdDirectionValues)
    End Sub

    '''<summary>Show error message on messages tab.</summary>
    Private Sub AddFormError(ByVal errMessage As String)
        ' Appends rather than replaces. An empty message still adds a blank line, as the text box
        ' checks do when the value is valid.
        txtFormErrors.Text &= errMessage & Environment.NewLine
    End Sub

    '''<summary>Checks the form's controls for valid values.</summary>
    Private Function AreControlsValid() As Boolean
        Dim isValid = True
        Dim testValue As Decimal

        If _initializingForm Then Return True

        SetDefaultIfEmpty(txtLatitude)
        SetDefaultIfEmpty(txtLongitude)

        If IsNumeric(txtLatitude.Text) Then
            testValue = txtLatitude.Text
            If (testValue < -90) Or (testValue > 90) Then
                AddFormError("Latitude must be between -90 and 90 degrees.")
                isValid = False
            End If
        End If

        If IsNumeric(txtLongitude.Text) Then
            testValue = txtLongitude.Text
            If (testValue < -180) Or (testValue > 180) Then
                AddFormError("Longitude must be between -180 and 180 degrees.")
                isValid = False
            End If
        End If

        ' Set default values for empty cells
        For Each row As DataGridViewRow In grdPopulationDistances.Rows
            For Each cell As DataGridViewCell In row.Cells
                SetDefaultIfEmpty(cell, "Distance")
            Next
        Next

        For Each row As DataGridViewRow In grdDirectionValues.Rows
            For Each cell As DataGridViewCell In row.Cells
                SetDefaultIfEmpty(cell, "Distances.DirectionValue")
            Next
        Next

        Return isValid
    End Function

    ''' <summary>
    ''' The caption is reset before the star is added, so repeated passes never stack stars. The
    ''' changes follow the "CHANGES" header set by ClearMessages.
    ''' </summary>
    Private Sub CheckIfFileChanged(ByVal popFile As Dataset4.PopulationFile)
        'Show all changes expected to be written as a result of save
        Dim changes = popFile.GetChanges(_sourcePopulationFile)
        SetFormCaption()
        If changes <> "" Then Text += "*"
        txtFormChanges.Text &= changes
    End Sub

    ''' <summary>Clear any messages from form and set initial messages.</summary>
    Private Sub ClearMessages()
        ' Must run before each validation pass; both message boxes append, so without it messages
        ' would accumulate.
        errorProvider.Clear()
        txtFormChanges.Text = "CHANGES" & Environment.NewLine
        txtFormErrors.Text = "ERRORS" & Environment.NewLine
    End Sub

    ''' <summary>
    ''' Builds a model from the controls, so non-numeric latitude or longitude throws here and is
    ''' reported by IsFormValid. Each violation gets an icon on its mapped control, top-right for
    ''' grids, and all messages go to the errors box. The change list is refreshed even when
    ''' violations exist.
    ''' </summary>
    Private Function IsFileValid() As Boolean
        Dim errString As New StringBuilder(1024)
        Dim popFile = GetPopulationFile()
        Dim violations = popFile.GetRuleViolations
        For Each violation In violations
            Dim vControl As Control = _propertyControls.GetControl(violation.PropertyName)
            If vControl IsNot Nothing Then
                If TypeOf (vControl) Is DataGridView Then
                    errorProvider.SetIconAlignment(vControl, ErrorIconAlignment.TopRight)
                End If
                errorProvider.SetError(vControl, violation.Message)
            End If
            errString.AppendLine(violation.Message)
        Next

        CheckIfFileChanged(popFile)

        AddFormError(errString.ToString)

        Return violations.Count = 0
    End Function

    Private Sub AddErrorString(ByVal value As String)

    End Sub

    Private Function IsDirty() As Boolean
        ' Text that does not convert, such as letters left in a numeric box, is an unsaved edit.
        Try
            ' Change text made only of whitespace counts as no change.
            Dim hasNoChanges = GetPopulationFile().GetChanges(_sourcePopulationFile).Trim = ""
            Return Not hasNoChanges
        Catch ex As InvalidCastException
            Return True
        End Try
    End Function

    Public Function IsFormValid() As Boolean Implements IFileNameForm.IsFormValid
        If _initializingForm Then Return True
        If _suspendValidation Then Return True

        Try
            ClearMessages()

            ' And, not AndAlso, so IsFileValid runs even when the control checks fail and both the
            ' errors and the change list are shown. AreControlsValid runs first so defaults are
            ' filled before the model is built.
            Return AreControlsValid() And IsFileValid()
        Catch ex As Exception
            ' Any exception is shown in a message box, logged, and reported as invalid rather than
            ' thrown to the event that triggered validation.
            Dim str As String = "Error validating form. " & ex.Message
            MsgBox(str)
            WriteToLog(str, Nothing)
            Return False
        End Try

    End Function

    Private Function IsNumericTextBoxValid(ByRef textbox As TextBox) As Boolean
        Dim message = ""
        ' Blank text passes; AreControlsValid fills a default later. On a valid value an empty
        ' message clears the box's error icon.
        If textbox.Text.Trim = "" Then Return True
        If Not IsNumeric(textbox.Text) Then
            message = _propertyControls.GetPropertyName(textbox) & " must be a number.  Press CTRL-Z to revert."
        End If
        errorProvider.SetError(textbox, message)
        AddFormError(message)
        Return (message = "")
    End Function

    Private Function IsIntegerTextBoxValid(ByRef textbox As TextBox) As Boolean
        Dim message = ""
        ' Blank passes here as in the numeric check, and an empty message clears the icon.
        If textbox.Text.Trim = "" Then Return True
        If Not IsInteger(textbox.Text) Then
            message = _propertyControls.GetPropertyName(textbox) & " must be an integer.  Press CTRL-Z to revert."
        End If
        errorProvider.SetError(textbox, message)
        AddFormError(message)
        Return (message = "")
    End Function
#End Region


    ''' <summary>
    ''' Leaving the box always validates, even when the text is unchanged and its Validating handler
    ''' did nothing, so range errors are shown again.
    ''' </summary>
    Private Sub txtLatitude_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtLatitude.Leave
        IsFormValid()
    End Sub

    Private Sub txtLongitude_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles txtLongitude.Leave
        IsFormValid()
    End Sub

    ''' <summary>
    ''' Stays "" until a constructor sets it, and Reload checks for that.
    ''' </summary>
    Public Property FileName As String = "" Implements IFileNameForm.FileName

    ''' <summary>Field that is true if disk file has never been saved.</summary>
    Public Property IsNew As Boolean Implements IFileNameForm.IsNew

    ''' <summary>Date file was last saved or opened</summary>
    Public Property LastChangedOn As Date Implements IFileNameForm.LastChangedOn

    ''' <summary>Date file was last run</summary>
    Public Property LastRunOn As Date Implements IFileNameForm.LastRunOn

End Class
