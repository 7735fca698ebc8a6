Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Public Module DataGridViewMethods

    ''' <summary>
    ''' Sets up a 4 × 5 grid of whole-number cells with no headers, 5 × 80 + 1 = 401 pixels wide.
    ''' </summary>
    Public Sub InitializeMidpointsGrid(ByRef grid As DataGridView)
        ' Sets up the plume midpoints grid.
        SetGridDefaultBehaviors(grid)
        grid.ColumnHeadersVisible = False
        grid.RowHeadersVisible = False
        grid.RowCount = 4
        grid.ColumnCount = 5
        SetGridDefaultColumnWidth(grid, 80)
        SetGridDefaultValues(grid, 0D)
        For i = 0 To grid.ColumnCount - 1
            grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grid.Columns(i).DefaultCellStyle.Format = "0."
        Next
        ' Sort mode and fitting act only on existing columns, so they follow the RowCount and
        ' ColumnCount settings.
        SetGridNonSortable(grid)
        FitGridToCells(grid)
    End Sub

    Public Sub InitializeSourcesGrid(ByRef grid As DataGridView)
        ' Sets up the sources input grid.  Assumes max of 6 sources.
        SetGridDefaultBehaviors(grid)
        grid.RowCount = 2
        grid.ColumnCount = 6
        SetGridRowHeaderText(grid, 0, "Height(m)")
        SetGridRowHeaderText(grid, 1, "Diameter(m)")
        grid.RowHeadersWidth = 100
        SetGridDefaultColumnWidth(grid, 70)
        For i = 0 To grid.ColumnCount - 1
            ' The integer becomes the header text, so columns are labelled 1 to 6.
            SetGridColumnHeaderText(grid, i, i + 1)
            grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' Two decimals are shown, so 1.5 displays as 1.50.
            grid.Columns(i).DefaultCellStyle.Format = "0.00"
        Next
        SetGridDefaultValues(grid, 0D)
        SetGridNonSortable(grid)
        FitGridToCells(grid)
    End Sub

    <Extension()>
    Public Sub SetSourcesDepthType(ByRef grid As DataGridView,
                                   ByVal plumeSourceType As Dataset4.DatasetSourceType)
        If plumeSourceType = Dataset4.DatasetSourceType.Area Then
            SetGridRowHeaderText(grid, 1, "Area(m2)")
        Else
            SetGridRowHeaderText(grid, 1, "Diameter(m)")
        End If
    End Sub

    Public Function GetSources(ByRef grid As DataGridView) As List(Of Dataset4.Source)
        ' Grabs the grid's values and returns them as a list of sources
        Dim sources As New List(Of Dataset4.Source)
        ' Only visible columns are read, so SetGridVisibleColumns decides how many sources come
        ' back. An empty cell converts to 0, and non-numeric text throws.
        For i = 0 To GetGridVisibleColumnCount(grid) - 1
            Dim height As Decimal = GetGridCellValue(grid, 0, i)
            Dim diameter As Decimal = GetGridCellValue(grid, 1, i)
            sources.Add(New Dataset4.Source With {.Height = height,
                                                  .Depth = diameter})
        Next
        Return sources
    End Function

    <Extension()>
    Public Sub SetSources(ByRef grid As DataGridView, ByVal sources As List(Of Dataset4.Source))
        ' Sets the grid's values with the values from the sources List
        For i = 0 To sources.Count - 1
            SetGridCellValue(grid, 0, i, sources(i).Height)
            SetGridCellValue(grid, 1, i, sources(i).Depth)
        Next
    End Sub

    Public Sub InitializePlumesGrid(ByRef grid As DataGridView)
        ' Sets up the visible wind speed categories grid
        SetGridDefaultBehaviors(grid) ' Set grid's default behavior
        grid.RowCount = 1
        grid.ColumnCount = 7
        SetGridRowHeaderText(grid, 0, "depends")
        grid.RowHeadersWidth = 100
        SetGridDefaultColumnWidth(grid, 70)
        For i = 0 To grid.ColumnCount - 1
            SetGridColumnHeaderText(grid, i, i + 1)
            grid.Columns(i).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            grid.Columns(i).DefaultCellStyle.Format = "0.00"
        Next
        SetGridDefaultValues(grid, 0D)
        SetGridNonSortable(grid)
        FitGridToCells(grid)
    End Sub

    <Extension()>
    Public Sub SetPlumes(ByRef grid As DataGridView, ByVal plumes As List(Of Decimal))
        ' Sets the visible plume windspeed grid with values from the 
        ' plumes list.
        For i = 0 To plumes.Count - 1
            SetGridCellValue(grid, 0, i, plumes(i))
        Next
    End Sub

    Public Function GetPlumes(ByRef grid As DataGridView) As List(Of Decimal)
        ' Grabs the grid's values and returns them as a list of wind speeds.
        Dim plumes As New List(Of Decimal)
        ' Every column is read, hidden ones included, so this always returns 7 values.
        For i = 0 To grid.ColumnCount - 1
            plumes.Add(GetGridCellValue(grid, 0, i))
        Next
        Return plumes
    End Function

    Public Sub InitializeNuclidesGrid(ByRef grid As DataGridView)
        SetGridDefaultBehaviors(grid)
        ' This must come after SetGridDefaultBehaviors: DataGridView rejects a RowCount of 0 while
        ' AllowUserToAddRows is True.
        grid.RowCount = 0
        ' These settings come after SetGridDefaultBehaviors so they override its values.
        grid.EditMode = DataGridViewEditMode.EditOnEnter
        grid.RowHeadersVisible = False
        grid.ColumnHeadersVisible = True
        grid.SelectionMode = DataGridViewSelectionMode.RowHeaderSelect
        grid.ScrollBars = ScrollBars.Vertical
        ' ChemicalForm, Fms and NuclideSize must already exist on the grid. A missing column gives
        ' Nothing here, and a column that is not a combo box column fails the CType.
        CType(grid.Columns("ChemicalForm"), DataGridViewComboBoxColumn).DisplayMember = "DisplayText"
        CType(grid.Columns("ChemicalForm"), DataGridViewComboBoxColumn).ValueMember = "Name"
        CType(grid.Columns("Fms"), DataGridViewComboBoxColumn).DisplayMember = "DisplayText"
        CType(grid.Columns("Fms"), DataGridViewComboBoxColumn).ValueMember = "InhalationType"
        grid.Columns("Fms").ValueType = GetType(String)
        grid.Columns("NuclideSize").ValueType = GetType(Decimal)
        SetGridNonSortable(grid)
    End Sub

    Public Sub InitializeDirectionValuesGrid(ByRef grid As DataGridView)
        SetGridDefaultBehaviors(grid)
        ' This overrides the ScrollBars.None set by SetGridDefaultBehaviors, since this grid is
        ' not fitted to its cells.
        grid.ScrollBars = ScrollBars.Both
        grid.Rows.Clear()
        grid.Columns.Clear()
        For columnIndex = 0 To 19
            grid.Columns.Add(columnIndex.ToString, columnIndex.ToString)
        Next
        ' Rows(rowIndex) expects the new row's index to equal the enum value, so N must be 0 and N
        ' to NNE must be contiguous. Each header shows the direction's name.
        For rowIndex = Dataset4.PopulationDirection.N To Dataset4.PopulationDirection.NNE
            grid.Rows.Add()
            grid.Rows(rowIndex).HeaderCell.Value = rowIndex.ToString
        Next
        grid.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)
    End Sub
    Public Sub InitializePopulationOrWindFileListGrid(ByRef grid As DataGridView)
        ' sets up the multiple wind file/population grid to be read only
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.AllowUserToOrderColumns = False
        grid.AllowUserToResizeColumns = False
        grid.AllowUserToResizeRows = False
        grid.RowHeadersVisible = True ' Shows blank column with a triangle on left side
        grid.ScrollBars = ScrollBars.Both
        grid.MultiSelect = False
        grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grid.BorderStyle = BorderStyle.None
        grid.ReadOnly = True ' Make the DataGridView read only
        grid.AutoGenerateColumns = False
        ' Columns are not generated from a data source, so only columns defined before this call
        ' become sortable. With Programmatic mode, a header click does not sort by itself; the
        ' form has to call Sort.
        SetGridSortableProgrammatic(grid)
    End Sub

    Public Sub SetGridDefaultBehaviors(ByRef grid As DataGridView)
        ' Set the grid's default behaviors
        grid.AllowUserToAddRows = False
        grid.AllowUserToDeleteRows = False
        grid.AllowUserToOrderColumns = False
        grid.AllowUserToResizeColumns = False
        grid.AllowUserToResizeRows = False
        grid.RowHeadersVisible = True
        grid.ScrollBars = ScrollBars.None
        grid.EditMode = DataGridViewEditMode.EditOnEnter
        grid.ShowEditingIcon = False
        grid.MultiSelect = False
        grid.SelectionMode = DataGridViewSelectionMode.CellSelect
        grid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        grid.BorderStyle = BorderStyle.None
    End Sub

    Public Sub SetGridNonSortable(ByRef grid As DataGridView)
        ' Sets the sort mode to non-sortable for each column in the grid
        For i = 0 To grid.ColumnCount - 1
            grid.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Public Sub SetGridSortableProgrammatic(ByRef grid As DataGridView)
        ' Makes each column sortable programatically
        For i = 0 To grid.ColumnCount - 1
            grid.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
        Next
    End Sub

    <Extension()>
    Public Sub SetGridDefaultValues(ByRef grid As DataGridView,
                                     ByVal value As Object)
        ' Populates entire grid with input value
        For r = 0 To grid.RowCount - 1
            For c = 0 To grid.ColumnCount - 1
                SetGridCellValue(grid, r, c, value)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Row height is taken from row 0 for every row, so this is exact only while all rows share
    ''' that height; with no rows the loop never runs and row 0 is not touched. Hidden columns add
    ''' no width. Sources grid: 6 × 70 + 100 row headers + 1 = 521 pixels wide.
    ''' </summary>
    <Extension()>
    Public Sub FitGridToCells(ByRef grid As DataGridView, Optional ByVal preserveHeight As Boolean = False)
        ' Resizes the datagridview so it is only as large as is needed to display all columns and rows
        Dim width As Int32 = 0
        Dim height As Int32 = 0
        For c = 0 To grid.Columns.Count - 1 ' Calculate the total width and height of the columns and rows.
            width = width + If(grid.Columns(c).Visible, grid.Columns(c).Width, 0)
        Next
        If (grid.RowHeadersVisible) Then
            width = width + grid.RowHeadersWidth
        End If
        For r = 0 To grid.Rows.Count - 1
            height = height + grid.Rows(0).Height
        Next
        If (grid.ColumnHeadersVisible) Then
            height = height + grid.ColumnHeadersHeight
        End If
        ' Size the datagridview to just fit the columns and rows.
        grid.Width = width + 1
        If (Not preserveHeight) Then
            grid.Height = height + 1
        End If
    End Sub

    Public Function GetGridCellValue(ByRef grid As DataGridView,
                                     ByVal rowIndex As Int32,
                                     ByVal columnIndex As Int32) As Object
        ' Returns the value in the specified cell in a datagridview
        Return grid.Rows(rowIndex).Cells(columnIndex).Value
    End Function

    <Extension()>
    Public Sub SetGridCellValue(ByRef grid As DataGridView,
                                ByVal rowIndex As Int32,
                                ByVal columnIndex As Int32,
                                ByVal value As Object)
        ' Sets the specified cell to the specified value
        grid.Rows(rowIndex).Cells(columnIndex).Value = value
    End Sub

    <Extension()>
    Public Function GetGridVisibleColumnCount(ByRef grid As DataGridView) As Int32
        ' Returns the number of visibile columns in the input grid
        ' Counted column by column: under Mono, Columns.GetColumnCount(Visible) always gives 0.
        Return grid.Columns.Cast(Of DataGridViewColumn)().Count(Function(x) x.Visible)
    End Function

    <Extension()>
    Public Sub SetGridVisibleColumns(ByRef grid As DataGridView, ByVal count As Int32)
        ' Sets the visibility of the leftmost grid columns to True 
        ' and the rest to False.
        If count < 0 Then Throw New Exception("Column count must be greater than or equal to zero.")
        For i = 0 To grid.Columns.Count - 1
            grid.Columns(i).Visible = i < count
        Next
    End Sub

    <Extension()>
    Public Sub SetGridColumnHeaderText(ByRef grid As DataGridView,
                                       ByVal index As Int32,
                                       ByVal value As String)
        ' Sets the column header for the specified column to the specified text
        grid.Columns(index).HeaderText = value
    End Sub

    <Extension()>
    Public Sub SetGridRowHeaderText(ByRef grid As DataGridView,
                                     ByVal index As Int32,
                                     ByVal value As Object)
        ' Sets the row header for the specified row to the specified text
        grid.Rows(index).HeaderCell.Value = value
    End Sub

    Public Sub SetGridDefaultColumnWidth(ByRef grid As DataGridView, ByVal width As Int32)
        ' Sets the default column to the specified width
        For i = 0 To grid.ColumnCount - 1
            grid.Columns(i).Width = width
        Next
    End Sub

    ''' <summary>
    ''' Text colour is set on each column so that a disabled grid looks disabled. Re-enabling
    ''' restores black, not any colour set elsewhere.
    ''' </summary>
    <Extension()>
    Public Sub EnableDisableGrid(ByRef grid As DataGridView, ByVal enabled As Boolean)
        ' Enable or disable an input grid
        Dim textColor As Color
        If enabled Then
            textColor = Color.Black
        Else
            textColor = Color.LightGray
        End If
        For Each column As DataGridViewColumn In grid.Columns
            column.DefaultCellStyle.ForeColor = textColor
        Next
        grid.Enabled = enabled
    End Sub

End Module
