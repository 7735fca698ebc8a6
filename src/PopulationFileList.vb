''' <summary>
''' Lists the population files found in the folder named in the settings in a grid that is sorted by
''' clicking column headers. RefreshGrid reloads the list and hands it to SortGrid. SortGrid orders
''' the list, rebinds the grid and stores the direction in the sorted column's header glyph, so a
''' later refresh keeps the same column and direction. Double-clicking a row asks the MDI parent to
''' open that row's file.
''' </summary>
Public Class PopulationFileList

#Region " Private Members "

    Private _popFiles As List(Of Dataset4.PopulationFile)
    Private _sortedColumn As DataGridViewColumn

#End Region

    Public Sub New()

        InitializeComponent()

        RefreshGrid()

        SetHelp()

    End Sub

    Private Sub SetHelp()

        HelpMethods.SetControlHelp("Usage/PopulationFile/PopulationFileList.htm", Me)

    End Sub

    Private Sub RefreshGrid()

        ' Each refresh builds a new list from disk, so files added or removed since the last load
        ' appear.
        _popFiles = (New Dataset4.PopulationFiles(My.Settings.PopFilesFolder, My.Settings.PopFilesFolderIncludeSubFolders)).GetAll

        ' On the first call no column has been sorted yet, so the PopName column is the default.
        If _sortedColumn Is Nothing Then
            _sortedColumn = grdPopFileList.Columns("PopName")
        End If

        ' The current direction is passed on explicitly, so a refresh repeats it instead of
        ' toggling it, and a column with no glyph starts Ascending.
        Dim lastSortOrder As SortOrder = _sortedColumn.HeaderCell.SortGlyphDirection
        If lastSortOrder = SortOrder.None Then
            lastSortOrder = SortOrder.Ascending
        End If

        DataGridViewMethods.InitializePopulationOrWindFileListGrid(grdPopFileList)
        grdPopFileList.DataSource = _popFiles

        SortGrid(_sortedColumn.Index, lastSortOrder)

    End Sub

    Private Sub PopulationFileList_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Expects this form to be an MDI child of MDIParent, and its Tag identifies the menu entry
        ' to remove.
        DirectCast(Me.MdiParent, MDIParent).RemoveFormFromMenu(Me.Tag)
    End Sub

    ''' <summary>
    ''' With no direction given, clicking the sorted column flips it (Ascending becomes Descending,
    ''' anything else becomes Ascending), and any other column starts Ascending. For example, if
    ''' City shows Ascending and its header is clicked, sortDir arrives as None and becomes
    ''' Descending.
    ''' </summary>
    Private Sub SortGrid(ByVal colIndex As Integer, Optional ByVal sortDir As SortOrder = Windows.Forms.SortOrder.None)

        Dim col As DataGridViewColumn = grdPopFileList.Columns(colIndex)
        Dim propertyName As String = col.DataPropertyName

        If col.Equals(_sortedColumn) And sortDir = Windows.Forms.SortOrder.None Then
            If col.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.Ascending Then
                sortDir = Windows.Forms.SortOrder.Descending
            Else
                sortDir = Windows.Forms.SortOrder.Ascending
            End If
        End If

        If sortDir = Windows.Forms.SortOrder.None Then
            sortDir = Windows.Forms.SortOrder.Ascending
        End If

        ' The sort key comes from the column's DataPropertyName, and any name not listed falls
        ' back to FileNameOnly.
        Dim sortedPopFiles As IOrderedEnumerable(Of Dataset4.PopulationFile) = _popFiles.OrderBy(Function(x As Dataset4.PopulationFile) As Object
                                                                                                     Select Case propertyName
                                                                                                         Case "Name" : Return x.Name
                                                                                                         Case "Location" : Return x.Location
                                                                                                         Case "City" : Return x.City
                                                                                                         Case "State" : Return x.State
                                                                                                         Case "Latitude" : Return x.Latitude
                                                                                                         Case "Longitude" : Return x.Longitude
                                                                                                         Case "Census" : Return x.Census
                                                                                                         Case Else : Return x.FileNameOnly
                                                                                                     End Select
                                                                                                 End Function)

        _popFiles = sortedPopFiles.ToList

        ' Descending order reverses the ascending result, and because OrderBy is stable, rows with
        ' equal keys end up in reverse of their loaded order.
        If sortDir = Windows.Forms.SortOrder.Descending Then
            _popFiles.Reverse()
        End If

        grdPopFileList.DataSource = _popFiles

        ' The header glyph is where the current direction is kept. The next header click and the
        ' next refresh read it back. The column sorted before loses its glyph.
        _sortedColumn.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.None
        col.HeaderCell.SortGlyphDirection = sortDir
        _sortedColumn = col

    End Sub

    Private Sub grdPopFileList_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdPopFileList.ColumnHeaderMouseClick
        SortGrid(e.ColumnIndex)
    End Sub

    Private Sub grdPopFileList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPopFileList.CellDoubleClick
        ' A negative row index means the header row was double-clicked.
        If e.RowIndex < 0 Then
            Return
        End If
        ' Any failure, including a FileName cell whose value is Nothing, is shown to the user and
        ' logged rather than raised.
        Try
            Dim fileName As String = grdPopFileList.Rows(e.RowIndex).Cells("FileName").Value.ToString
            DirectCast(Me.MdiParent, MDIParent).OpenPopulationFile(fileName)
        Catch ex As Exception
            Dim msg As String = "Error opening file. " & ex.Message
            MsgBox(msg)
            General.WriteToLog(msg, Nothing)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.Cursor = Cursors.WaitCursor
        RefreshGrid()
        Me.Cursor = Cursors.Default
    End Sub
End Class
