' Edits the header fields of a wind file (station, state, position, time zone, record period,
' temperature and comments) and keeps its body lines unchanged. Every constructor goes through
' NewForm, which attaches validation handlers, fills the combos, maps property names to controls,
' copies the file into the controls and keeps a baseline copy for change detection. After a box's
' text changes, IsFormValid runs: it fills defaults into empty numeric boxes, builds a WindFile
' from the controls, shows rule violations and differences from the baseline, and marks the
' caption with "*". The _initializingForm flag keeps validation from running while the controls
' are being filled. On closing, the user is asked to save if the built file differs from the
' baseline.
Imports System.Windows.Forms
Imports Cap88Pc.Data4
Imports System.Linq
Imports Cap88Pc.Dataset4

Public Class WindFileEdit
    Implements IFileNameForm

    ''' <summary>
    ''' Maps property names to controls in both directions, so rule violations can put their icon on
    ''' the right control and messages can name the property. SetPropertyControls rebuilds it on
    ''' each load.
    ''' </summary>
    Private _propertyControls As New PropertyControls
    ''' <summary>
    ''' True only while NewForm(WindFile, FileState) runs, so change events raised while the
    ''' controls are filled do not validate half-loaded values.
    ''' </summary>
    Private _initializingForm As Boolean = False
    Private _sourceWindFile As New Cap88Pc.Dataset4.WindFile 'contains original file values used to determine if file has been changed
    Private _suspendValidation As Boolean = False
    ''' <summary>
    ''' Body lines of the file, which no control shows. GetWindFile passes a new list built with
    ''' ToList, so the built file does not share this list.
    ''' </summary>
    Private _windFileBody As New List(Of String)

#Region "Region for IFileNameForm implementation"
    ''' <summary>
    ''' Holds the path a loaded file came from, or the placeholder "WindFile" for a new one. Reload
    ''' reads from it, and the caption and save prompt show only its last part.
    ''' </summary>
    Public Property FileName() As String Implements IFileNameForm.FileName
        Get
            Return _FileName
        End Get
        Set(ByVal value As String)
            _FileName = value
        End Set
    End Property
    Private _FileName As String = ""

    Public Property IsNew() As Boolean Implements IFileNameForm.IsNew
        Get
            Return _IsNew
        End Get
        Set(ByVal value As Boolean)
            _IsNew = value
        End Set
    End Property
    Private _IsNew As Boolean

    Public Property LastChangedOn() As DateTime Implements IFileNameForm.LastChangedOn
        Get
            Return _LastChangedOn
        End Get
        Set(ByVal value As DateTime)
            _LastChangedOn = value
        End Set
    End Property
    Private _LastChangedOn As DateTime

    Public Property LastRunOn() As DateTime Implements IFileNameForm.LastRunOn
        Get
            Return _LastRunOn
        End Get
        Set(ByVal value As DateTime)
            _LastRunOn = value
        End Set
    End Property
    Private _LastRunOn As DateTime
#End Region

#Region "Textbox and Combo Event Handlers"
    ''' <summary>
    ''' Selection and check changes have no undo step to compare, so every change validates the
    ''' whole form at once.
    ''' </summary>
    Private Sub ComboAndCheckBoxes_Changed(ByVal sender As Object, ByVal e As EventArgs)
        IsFormValid()
    End Sub
    ''' <summary>
    ''' String boxes have no format of their own to check, so only the whole-form rules run.
    ''' </summary>
    Private Sub StringTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim tbox As TextBox = CType(sender, TextBox)
        Dim valueChanged As Boolean = TextBoxValueChanged(tbox)
        'if text value hasn't changed don't bother validating
        If Not valueChanged Then Return
        IsFormValid()
    End Sub
    Private Sub NumericTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim tbox As TextBox = CType(sender, TextBox)
        Dim valueChanged As Boolean = TextBoxValueChanged(tbox)
        If Not valueChanged Then Return
        ' Messages are cleared before the single-box check so that, on failure, its message is the
        ' only one shown. On success IsFormValid clears them again and rebuilds the full lists.
        ClearMessages()
        ' Cancelling keeps focus in the box, e.g. "12a" fails IsNumeric and the user must correct
        ' it or press CTRL-Z.
        e.Cancel = Not IsNumericTextBoxValid(tbox)
        If e.Cancel = True Then Return 'if there is an invalid value, don't bother calling more tests
        IsFormValid()
    End Sub
    ''' <summary>
    ''' Same flow as the numeric handler, but the check is General.IsInteger.
    ''' </summary>
    Private Sub IntegerTextBoxes_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim tbox As TextBox = CType(sender, TextBox)
        Dim valueChanged As Boolean = TextBoxValueChanged(tbox)
        If Not valueChanged Then Return
        ClearMessages()
        e.Cancel = Not IsIntegerTextBoxValid(tbox)
        If e.Cancel = True Then Return 'if there is an invalid value, don't bother calling more tests
        IsFormValid()
    End Sub
#End Region

#Region "Private Event Handlers"

    ''' <summary>
    ''' Tells whether the box's last edit changed its text. The standard TextBox keeps one undo
    ''' step, and Undo toggles it: the first Undo brings back the earlier text to read, and the
    ''' second puts the current text back. Mono keeps an undo list instead, so there the current
    ''' text is typed back over it, and Undo still reverts the edit. With nothing to undo, the box
    ''' counts as unchanged.
    ''' </summary>
    Private Function TextBoxValueChanged(ByRef tbox As TextBox) As Boolean
        Dim firstUndoText As String
        Dim beforeUndoValue As String
        With tbox
            beforeUndoValue = .Text
            If .CanUndo Then
                .Undo()
                firstUndoText = .Text
                .Undo()
                If .Text <> beforeUndoValue Then .SelectAll() : .SelectedText = beforeUndoValue
            Else
                firstUndoText = beforeUndoValue
            End If
        End With
        Return beforeUndoValue <> firstUndoText
    End Function

    Private Sub WindFileEdit_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If IsDirty() Then

            Select Case MsgBox("Save changes to file '" & System.IO.Path.GetFileName(FileName) & "'?", MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    ' The MDI parent does the save. If it reports failure, the close is cancelled
                    ' so the edits stay open; choosing No leaves e.Cancel False and the form
                    ' closes unsaved.
                    e.Cancel = Not CType(Me.MdiParent, MDIParent).SaveFileEditForm(Me, False, True)
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub WindFileEdit_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' The form's Tag identifies its entry in the parent's menu.
        CType(Me.MdiParent, MDIParent).RemoveFormFromMenu(Me.Tag)
    End Sub

#End Region

    ''' <summary>
    ''' Blank new file: the baseline is read back from the controls after loading.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.NewForm(New Cap88Pc.Dataset4.WindFile, IFileNameForm.FileState.IsNewAndEmpty)
    End Sub
    ''' <summary>
    ''' Loads from disk and keeps the given path as FileName.
    ''' </summary>
    Public Sub New(ByVal fileName As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.NewForm(fileName)
    End Sub
    ''' <summary>
    ''' Copies existing data into a new file: the name becomes "WindFile", and the given object is
    ''' the baseline.
    ''' </summary>
    Public Sub New(ByVal windFile As Cap88Pc.Dataset4.WindFile)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.NewForm(windFile, IFileNameForm.FileState.IsNewPreserveData)
    End Sub
    Private Sub NewForm(ByVal fileToLoad As String)

        If String.IsNullOrWhiteSpace(fileToLoad) Then
            Throw New Exception("File name cannot be empty.")
        End If
        ' FileName is set before loading, so it holds the path even when the load below throws.
        Me.FileName = fileToLoad
        Dim loadedFile As New Cap88Pc.Dataset4.WindFile
        Try
            loadedFile.Load(General.ReadTextFile(fileToLoad), fileToLoad)
        Catch ex As Exception
            ' Wraps any load failure in one message, and the form is left unfilled.
            Throw New Exception("Error loading file. " & ex.Message)
        End Try
        Me.NewForm(loadedFile, IFileNameForm.FileState.IsNotNew)
    End Sub
    ''' <summary>
    ''' Order matters: handlers and combo lists must exist before SetControlsFromFile sets
    ''' SelectedValue and SelectedItem, and the property map must exist before any validation
    ''' message looks up a name.
    ''' </summary>
    Private Sub NewForm(ByVal sourceFile As Cap88Pc.Dataset4.WindFile, ByVal fileState As IFileNameForm.FileState)
        _initializingForm = True
        ' Any state but IsNotNew counts as new: the placeholder name replaces the file name, and
        ' IsNew becomes True. Only IsNotNew keeps the name of a loaded file.
        If fileState <> IFileNameForm.FileState.IsNotNew Then
            Me.FileName = "WindFile"
        End If
        Me.IsNew = fileState <> IFileNameForm.FileState.IsNotNew
        Me.InitializeForm()
        Me.SetPropertyControls()
        Me.SetControlsFromFile(sourceFile)
        ' For an empty new file, whatever the controls show after loading, defaults included,
        ' counts as unchanged.
        If fileState = IFileNameForm.FileState.IsNewAndEmpty Then
            _sourceWindFile = Me.GetWindFile
        Else
            _sourceWindFile = sourceFile
        End If
        _initializingForm = False
        ' First real validation, now that _initializingForm is False. It also sets the caption
        ' through CheckIfFileChanged.
        Me.IsFormValid()
        Me.SetHelp()
    End Sub
    Private Sub SetHelp()
        ' The whole form gets the help page, and each field gets its own topic key within that
        ' page.
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", New Control() {Me})
        'set up help file entries
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "StationName", New Control() {txtStationName})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "State", New Control() {cboState})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "Latitude", New Control() {txtLatitude})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "Longitude", New Control() {txtLongitude})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "TimeZone", New Control() {cboTimeZone})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "RecordPeriod", New Control() {txtRecordPeriod})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "AveragePeriodTemperature", New Control() {txtAveragePeriodTemperature})
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileEdit.htm", "Comments", New Control() {txtComments})
    End Sub
    ''' <summary>
    ''' CDec and CInt throw InvalidCastException on text that does not convert, e.g. "abc" in
    ''' latitude. IsDirty catches that case, and IsFormValid reports it through its general Catch.
    ''' Line breaks in the comments become spaces, so "a" + NewLine + "b" is stored as "a b".
    ''' </summary>
    Private Function GetWindFile() As Cap88Pc.Dataset4.WindFile
        Return New Cap88Pc.Dataset4.WindFile With {
                       .FileName = Me.FileName,
                       .WindFileBody = _windFileBody.ToList,
                       .StationName = Me.txtStationName.Text,
                       .State = CStr(If(Me.cboState.SelectedValue, "")),
                       .Latitude = CDec(Me.txtLatitude.Text),
                       .Longitude = CDec(Me.txtLongitude.Text),
                       .TimeZone = CInt(If(Me.cboTimeZone.SelectedItem, "")),
                       .RecordPeriod = Me.txtRecordPeriod.Text,
                       .AveragePeriodTemperature = CDec(Me.txtAveragePeriodTemperature.Text),
                       .Comments = Me.txtComments.Text.Replace(Environment.NewLine, " ")
                   }
    End Function
    Public Function GetFileText() As String Implements IFileNameForm.GetFileText
        Return Me.GetWindFile.GetFileText
    End Function
    Private Sub InitializeForm()
        'Deal with text box behaviors issues
        Dim formControls As List(Of Control) = General.GetControls(Me)
        For Each ctrl As Control In formControls
            Try
                ' ToString on a Nothing Tag throws; the empty Catch swallows it, so untagged
                ' controls fall through and get handlers.
                If ctrl.Tag.ToString.ToLower = "novalidation" Then Continue For
            Catch
            End Try
            ' Each handler is removed first, so a reloaded form does not get it twice.
            Select Case True
                Case TypeOf ctrl Is ComboBox
                    RemoveHandler CType(ctrl, ComboBox).SelectedIndexChanged, AddressOf ComboAndCheckBoxes_Changed
                    AddHandler CType(ctrl, ComboBox).SelectedIndexChanged, AddressOf ComboAndCheckBoxes_Changed
                Case TypeOf ctrl Is CheckBox
                    RemoveHandler CType(ctrl, CheckBox).CheckStateChanged, AddressOf ComboAndCheckBoxes_Changed
                    AddHandler CType(ctrl, CheckBox).CheckStateChanged, AddressOf ComboAndCheckBoxes_Changed
                Case TypeOf ctrl Is TextBox
                    ' The Tag picks the check: "numeric", "integer", or the string handler for
                    ' anything else, including no tag.
                    Select Case If(ctrl.Tag, "").ToString.ToLower
                        Case "numeric"
                            RemoveHandler CType(ctrl, TextBox).Validating, AddressOf NumericTextBoxes_Validating
                            AddHandler CType(ctrl, TextBox).Validating, AddressOf NumericTextBoxes_Validating
                        Case "integer"
                            RemoveHandler CType(ctrl, TextBox).Validating, AddressOf IntegerTextBoxes_Validating
                            AddHandler CType(ctrl, TextBox).Validating, AddressOf IntegerTextBoxes_Validating
                        Case Else
                            RemoveHandler CType(ctrl, TextBox).Validating, AddressOf StringTextBoxes_Validating
                            AddHandler CType(ctrl, TextBox).Validating, AddressOf StringTextBoxes_Validating
                    End Select
            End Select
        Next

        'set up timezone combo
        Me.cboTimeZone.Items.Clear()
        For i As Integer = 0 To 23
            Me.cboTimeZone.Items.Add(i)
        Next

        'setup state combo
        Dim agriDatas As List(Of AgriData) = Cap88DatabaseContext.AgriDatas.GetAll.OrderBy(Function(x) x.StateName).ToList
        Me.cboState.DataSource = agriDatas
        Me.cboState.DisplayMember = "StateName"
        Me.cboState.ValueMember = "StateAbbr"
    End Sub
    Public Sub Reload() Implements IFileNameForm.Reload
        ' Rereads the file from disk and discards unsaved edits. A form with an empty FileName
        ' does nothing.
        If Me.FileName <> "" Then Me.NewForm(Me.FileName)
    End Sub
    Private Sub SetControlsFromFile(ByVal sourceFile As Cap88Pc.Dataset4.WindFile)
        ' Keeps the source file's list itself, not a copy; GetWindFile copies it when building a
        ' file.
        _windFileBody = sourceFile.WindFileBody
        Me.txtStationName.Text = sourceFile.StationName
        Me.cboState.SelectedValue = sourceFile.State
        Me.txtLatitude.Text = CStr(sourceFile.Latitude)
        Me.txtLongitude.Text = CStr(sourceFile.Longitude)
        Me.cboTimeZone.SelectedItem = sourceFile.TimeZone
        Me.txtRecordPeriod.Text = sourceFile.RecordPeriod
        Me.txtAveragePeriodTemperature.Text = CStr(sourceFile.AveragePeriodTemperature)
        Me.txtComments.Text = sourceFile.Comments
    End Sub
    Private Sub SetDefaultIfEmpty(ByRef txtBox As TextBox)
        Dim propertyName As String = _propertyControls.GetPropertyName(txtBox)
        Me.SetDefaultIfEmpty(txtBox, propertyName)
    End Sub
    Private Sub SetDefaultIfEmpty(ByRef txtBox As TextBox, ByVal propertyName As String)
        ' Only blank or whitespace text is replaced, with WindFile's default for that property.
        If txtBox.Text.Trim = "" Then txtBox.Text = CStr(Cap88Pc.Dataset4.WindFile.GetDefaultValue(propertyName))
    End Sub
    Private Sub SetDefaultIfEmpty(ByRef gridCell As DataGridViewCell, ByVal propertyName As String)
        If String.IsNullOrEmpty(CStr(gridCell.FormattedValue)) Then gridCell.Value = Cap88Pc.Dataset4.PopulationFile.GetDefaultValue(propertyName)
    End Sub
    Public Sub SetFormCaption()
        Dim fn As String = System.IO.Path.GetFileName(Me.FileName)
        ' CheckIfFileChanged calls this first, then appends "*" when there are changes.
        Me.Text = "Wind File Edit - " & fn
    End Sub
    Private Sub SetPropertyControls()
        _propertyControls = New PropertyControls()
        _propertyControls.Add("StationName", Me.txtStationName)
        _propertyControls.Add("State", Me.cboState)
        _propertyControls.Add("Latitude", Me.txtLatitude)
        _propertyControls.Add("Longitude", Me.txtLongitude)
        _propertyControls.Add("TimeZone", Me.cboTimeZone)
        _propertyControls.Add("RecordPeriod", Me.txtRecordPeriod)
        _propertyControls.Add("AveragePeriodTemperature", Me.txtAveragePeriodTemperature)
        _propertyControls.Add("Comments", Me.txtComments)
    End Sub
    Private Sub AddFormError(ByVal errMessage As String)
        ' Each message gets its own line under the header that ClearMessages writes.
        Me.txtFormErrors.Text &= errMessage & Environment.NewLine
    End Sub
    ''' <summary>
    ''' Always returns True. Its job is to fill defaults into empty numeric boxes so the CDec calls
    ''' in GetWindFile have text to convert, e.g. a blank latitude gets its default before
    ''' IsFileValid builds the file.
    ''' </summary>
    Private Function AreControlsValid() As Boolean
        If _initializingForm = True Then Return True
        SetDefaultIfEmpty(Me.txtLatitude)
        SetDefaultIfEmpty(Me.txtLongitude)
        SetDefaultIfEmpty(Me.txtAveragePeriodTemperature)
        Return True
    End Function
    Private Sub CheckIfFileChanged(ByVal currentFile As Cap88Pc.Dataset4.WindFile)
        ' Non-empty change text adds "*" to the caption and is appended under the CHANGES header.
        Dim changes As String = currentFile.GetChanges(_sourceWindFile)
        Me.SetFormCaption()
        If changes <> "" Then Me.Text &= "*"
        Me.txtFormChanges.Text &= changes
    End Sub
    Private Sub ClearMessages()
        ' Clears every icon and resets both message boxes to their headers, so each validation
        ' pass rebuilds the lists from scratch.
        Me.errorProvider.Clear()
        Me.txtFormChanges.Text = "CHANGES" & Environment.NewLine
        Me.txtFormErrors.Text = "ERRORS" & Environment.NewLine
    End Sub
    Private Function IsFileValid() As Boolean
        Dim sb As New System.Text.StringBuilder(1024)
        Dim currentFile As Cap88Pc.Dataset4.WindFile = Me.GetWindFile
        Dim violations As List(Of RuleViolation) = currentFile.GetRuleViolations
        Dim ctrl As Control
        For Each rv As RuleViolation In violations
            ' A violation whose property has no mapped control still goes to the error list, just
            ' without an icon.
            ctrl = _propertyControls.GetControl(rv.PropertyName)
            If ctrl IsNot Nothing Then
                If TypeOf ctrl Is DataGridView Then
                    Me.errorProvider.SetIconAlignment(ctrl, ErrorIconAlignment.TopRight)
                End If
                Me.errorProvider.SetError(ctrl, rv.Message)
            End If
            sb.AppendLine(rv.Message)
        Next
        ' The change check runs even when there are violations, so the CHANGES list stays current.
        Me.CheckIfFileChanged(currentFile)
        Me.AddFormError(sb.ToString)
        Return (violations.Count = 0)
    End Function
    Private Function IsDirty() As Boolean
        ' Text that does not convert, such as letters left in a numeric box, is an unsaved edit.
        Try
            Dim changes As String = Me.GetWindFile.GetChanges(_sourceWindFile)
            ' Whitespace-only change text does not count as dirty.
            Return (changes.Trim <> "")
        Catch ex As InvalidCastException
            Return True
        End Try
    End Function
    Public Function IsFormValid() As Boolean Implements IFileNameForm.IsFormValid
        If _initializingForm = True Then Return True
        If _suspendValidation Then Return True

        Try
            ClearMessages()
            ' The non-short-circuit And runs both sides in order, so defaults are filled before
            ' IsFileValid builds the file.
            Return Me.AreControlsValid() And Me.IsFileValid()
        Catch ex As Exception
            ' Any failure, such as a conversion error, is shown, logged, and reported as invalid
            ' instead of escaping the event handler.
            Dim message As String = "Error validating form. " & ex.Message
            MsgBox(message)
            General.WriteToLog(message, Nothing)
            Return False
        End Try

    End Function
    Private Function IsNumericTextBoxValid(ByRef txtBox As TextBox) As Boolean
        Dim message As String = ""
        ' Blank text passes here; AreControlsValid later fills in the default.
        If txtBox.Text.Trim = "" Then Return True 'if empty don't bother
        If Not IsNumeric(txtBox.Text) Then message = _propertyControls.GetPropertyName(txtBox) & " must be a number.  Press CTRL-Z to revert."
        ' An empty message clears the icon, and AddFormError then appends only a blank line.
        Me.errorProvider.SetError(txtBox, message)
        Me.AddFormError(message)
        Return (message = "")
    End Function
    Private Function IsIntegerTextBoxValid(ByRef txtBox As TextBox) As Boolean
        Dim message As String = ""
        If txtBox.Text.Trim = "" Then Return True 'if empty don't bother
        ' Uses the same flow as the numeric check, with General.IsInteger as the test.
        If Not General.IsInteger(txtBox.Text) Then message = _propertyControls.GetPropertyName(txtBox) & " must be an integer.  Press CTRL-Z to revert."
        Me.errorProvider.SetError(txtBox, message)
        Me.AddFormError(message)
        Return (message = "")
    End Function
#Region "For testing only"
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Compares the text on disk with the text this form would save.
        Dim originalFileContent As String = General.ReadTextFile(Me.FileName)
        Dim currentFileContent As String = Me.GetWindFile.GetFileText
        Dim cf As New CompareFiles(originalFileContent, currentFileContent, "")
        cf.Show()
    End Sub
#End Region
End Class
