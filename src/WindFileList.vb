' Lists the wind files found in the configured folder in a grid. Clicking a column header sorts
' the grid, and double-clicking a row opens that file in the parent MDI form. RefreshGrid reloads
' the files and reapplies the current sort. SortGrid orders the in-memory list, rebinds the grid
' and moves the header glyph, so _sortedColumn and its glyph together carry the sort state between
' calls.
Imports Cap88Pc.Dataset4

Public Class WindFileList
    
    ''' <summary>
    ''' SortGrid replaces this with a newly built sorted list each time, and the grid is rebound to
    ''' it.
    ''' </summary>
    Dim _windFiles As List(Of WindFile)
    Dim _sortedColumn As DataGridViewColumn

    Public Sub New()
        InitializeComponent()

        RefreshGrid()

        SetHelp()
    End Sub

    Private Sub SetHelp()
        HelpMethods.SetControlHelp("Usage/WindFile/WindFileList.htm", Me)
    End Sub

    Private Sub RefreshGrid()
        ' Folder and subfolder choice are read from settings on every refresh, so changes to
        ' either take effect here.
        Dim wfs As New WindFiles(My.Settings.WindFilesFolder, My.Settings.WindFilesFolderIncludeSubFolders)
        _windFiles = wfs.GetAll()

        ' Retain sort (default on first load)
        Dim newDir As SortOrder = SortOrder.None
        If _sortedColumn Is Nothing Then
            _sortedColumn = grdWindFileList.Columns("StationName")
        End If
        ' The remembered column's glyph keeps the user's direction across a refresh; with no
        ' glyph, ascending is used.
        newDir = _sortedColumn.HeaderCell.SortGlyphDirection
        If newDir = SortOrder.None Then
            newDir = SortOrder.Ascending
        End If

        DataGridViewMethods.InitializePopulationOrWindFileListGrid(grdWindFileList)
        grdWindFileList.DataSource = _windFiles
        ' Passing an explicit direction stops SortGrid from toggling, even though this column
        ' equals _sortedColumn.
        SortGrid(_sortedColumn.Index, newDir)

    End Sub

    Private Sub WindFileList_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        DirectCast(MdiParent, MDIParent).RemoveFormFromMenu(Tag)
    End Sub

    Private Sub SortGrid(colIndex As Integer, Optional sortDir As SortOrder = SortOrder.None)
        Dim col As DataGridViewColumn = grdWindFileList.Columns(colIndex)
        Dim colProp As String = col.DataPropertyName

        ' Toggle ascending/descending if needed
        If col.Equals(_sortedColumn) And sortDir = SortOrder.None _
        Then
            If col.HeaderCell.SortGlyphDirection = SortOrder.Ascending Then
                sortDir = SortOrder.Descending
            Else
                sortDir = SortOrder.Ascending
            End If
        End If
        ' Still None only when a different column was clicked, so a newly chosen column always
        ' starts ascending.
        If sortDir = SortOrder.None Then
            sortDir = SortOrder.Ascending
        End If

        ' Sort on the selected column
        Dim sortedFiles = _windFiles.OrderBy(Function(x As WindFile) As Object
                                                 ' Keys are boxed as Object and compared with the
                                                 ' default comparer; any column not listed, including
                                                 ' FileName, sorts by FileNameOnly.
                                                 Select Case colProp
                                                     Case "StationName"
                                                         Return x.StationName
                                                     Case "AveragePeriodTemperature"
                                                         Return x.AveragePeriodTemperature
                                                     Case "RecordPeriod"
                                                         Return x.RecordPeriod
                                                     Case "State"
                                                         Return x.State
                                                     Case "Latitude"
                                                         Return x.Latitude
                                                     Case "Longitude"
                                                         Return x.Longitude
                                                     Case "TimeZone"
                                                         Return x.TimeZone
                                                     Case Else
                                                         Return x.FileNameOnly
                                                 End Select
                                             End Function)
        _windFiles = sortedFiles.ToList

        ' Reverse if descending
        If sortDir = SortOrder.Descending Then
            ' Reversing the ascending result gives descending order; because OrderBy is stable,
            ' tied rows also come out in reverse.
            _windFiles.Reverse()
        End If

        ' Refresh source for sorted list
        grdWindFileList.DataSource = _windFiles

        ' Update header display and remember column; the column sorted before loses its glyph
        _sortedColumn.HeaderCell.SortGlyphDirection = SortOrder.None
        col.HeaderCell.SortGlyphDirection = sortDir
        _sortedColumn = col
    End Sub

    Private Sub grdWindFileList_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grdWindFileList.ColumnHeaderMouseClick
        ' With no direction given, a second click on the sorted column flips it, e.g. Ascending to
        ' Descending.
        SortGrid(e.ColumnIndex)
    End Sub

    Private Sub grdWindFileList_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdWindFileList.CellDoubleClick
        ' Ignore double-clicks on the header row
        If e.RowIndex < 0 Then
            Return
        End If
        Try
            ' A null cell value throws here and is reported the same way as a failed open.
            Dim fn As String = grdWindFileList.Rows(e.RowIndex).Cells("FileName").Value.ToString
            DirectCast(Me.MdiParent, MDIParent).OpenWindFile(fn)
        Catch ex As Exception
            Dim msg As String = "Error loading file. " & ex.Message
            MsgBox(msg)
            General.WriteToLog(msg, Nothing)
        End Try

    End Sub

    Private Sub btnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        RefreshGrid()
        Me.Cursor = Cursors.Default
    End Sub
End Class
