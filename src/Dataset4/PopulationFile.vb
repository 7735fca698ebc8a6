Namespace Dataset4
''' <summary>
''' A population file (.pop): where it is, its distances, and a value for each direction at each
''' distance. It loads from and saves to the fixed-line text format and supplies validation rules
''' through RuleViolations.
''' </summary>
''' <remarks>
''' Layout, one value per line from line 1: Name, Location, City, State, Latitude, Longitude,
''' Census, Comments, Nsec, Nrads. Line 11 holds the Nrads distances in 10-character columns. Then
''' one line per direction (Nsec lines, N first) holds that direction's value at each distance, in
''' the same columns.
''' </remarks>
Public Class PopulationFile
    Inherits Cap88Pc.Data4.RuleViolations
    Implements Cap88Pc.Data4.ICap88RecordId

    ''' <summary>
    ''' Shared ReadOnly fields, read by name through GetDefaultValue.
    ''' </summary>
    Public Structure DefaultValues
        Public Shared ReadOnly Latitude As Decimal = 0
        Public Shared ReadOnly Longitude As Decimal = 0
        Public Shared ReadOnly Distance As Decimal = 0
    End Structure

    ''' <summary>
    ''' Width of each distance and direction value column.
    ''' </summary>
    Private Const ColumnWidth As Integer = 10

    Public Property FileListId As String = ""
    Public Property FileName As String = ""
    Public ReadOnly Property FileNameOnly As String
        Get
            Return IO.Path.GetFileName(FileName)
        End Get
    End Property

    ''' <summary>
    ''' The list's id of the file.
    ''' </summary>
    Public Function RecordId() As String Implements Cap88Pc.Data4.ICap88RecordId.RecordId
        Return FileListId
    End Function

    Public Property Name As String = ""
    Public Property Location As String = ""
    Public Property City As String = ""
    Public Property State As String = ""
    Public Property Latitude As Decimal
    Public Property Longitude As Decimal
    Public Property Census As String = ""
    Public Property Comments As String = ""
    ''' <summary>
    ''' Number of directions, one direction value line each.
    ''' </summary>
    Public Property Nsec As Integer
    ''' <summary>
    ''' Number of distances.
    ''' </summary>
    Public ReadOnly Property Nrads As Integer
        Get
            Return Distances.Count
        End Get
    End Property
    Public Property Distances As List(Of PopulationDistance) = New List(Of PopulationDistance)

    Public Sub New()
        Latitude = PopulationFile.DefaultValues.Latitude
        Longitude = PopulationFile.DefaultValues.Longitude
    End Sub

    Public Sub New(ByVal fileText As String, ByVal fileName As String)
        Me.Load(fileText, fileName)
    End Sub

    ''' <summary>
    ''' Reads the fixed-line text that GetFileText writes.
    ''' </summary>
    Public Sub Load(ByVal fileText As String, ByVal fileName As String)

        Me.FileName = fileName

        fileText = fileText.Replace(Chr(13), "")
        Dim lines = fileText.Split(Chr(10)).ToList

        Name = GetColumnValue(Of String)(lines, 1, 1)
        Location = GetColumnValue(Of String)(lines, 2, 1)
        City = GetColumnValue(Of String)(lines, 3, 1)
        State = GetColumnValue(Of String)(lines, 4, 1)
        Latitude = GetColumnValue(Of Decimal)(lines, 5, 1)
        Longitude = GetColumnValue(Of Decimal)(lines, 6, 1)
        Census = GetColumnValue(Of String)(lines, 7, 1)
        Comments = GetColumnValue(Of String)(lines, 8, 1)
        Nsec = GetColumnValue(Of Integer)(lines, 9, 1)
        Dim distanceCount = GetColumnValue(Of Integer)(lines, 10, 1)

        Distances.Clear()
        For d As Integer = 0 To distanceCount - 1
            Dim distance As New PopulationDistance(Me) With {
                .Index = d,
                .Value = GetColumnValue(Of Decimal)(lines, 11, d * ColumnWidth + 1, ColumnWidth)}
            For n As Integer = 0 To Nsec - 1
                distance.DirectionValues.Add(GetColumnValue(Of Decimal)(lines, 12 + n, d * ColumnWidth + 1, ColumnWidth))
            Next
            Distances.Add(distance)
        Next

    End Sub

    ''' <summary>
    ''' Writes the file in exactly the layout Load reads.
    ''' </summary>
    Public Function GetFileText() As String

        Dim lines As New List(Of String)

        SetColumnValue(lines, 1, 1, Name, Justfication.Left)
        SetColumnValue(lines, 2, 1, Location, Justfication.Left)
        SetColumnValue(lines, 3, 1, City, Justfication.Left)
        SetColumnValue(lines, 4, 1, State, Justfication.Left)
        SetColumnValue(lines, 5, 1, Latitude.ToString, Justfication.Left)
        SetColumnValue(lines, 6, 1, Longitude.ToString, Justfication.Left)
        SetColumnValue(lines, 7, 1, Census, Justfication.Left)
        SetColumnValue(lines, 8, 1, Comments, Justfication.Left)
        SetColumnValue(lines, 9, 1, Nsec, Justfication.Left)
        SetColumnValue(lines, 10, 1, Nrads, Justfication.Left)

        For d As Integer = 0 To Distances.Count - 1
            SetColumnValue(lines, 11, d * ColumnWidth + 1, ColumnWidth, Distances(d).Value.ToString, Justfication.Left)
            For n As Integer = 0 To Nsec - 1
                SetColumnValue(lines, 12 + n, d * ColumnWidth + 1, ColumnWidth, Distances(d).DirectionValues(n).ToString, Justfication.Left)
            Next
        Next

        Return String.Join(Environment.NewLine, lines) & Environment.NewLine

    End Function

    ''' <summary>
    ''' Unknown names return 0 for direction values and an empty string otherwise.
    ''' </summary>
    Public Shared Function GetDefaultValue(ByVal propertyName As String) As Object

        Dim result As Object

        Dim default1 = New DefaultValues
        Dim field = default1.GetType.GetField(propertyName)

        If field IsNot Nothing Then
            result = field.GetValue(default1)
        Else
            Select Case propertyName
                Case "Distances.DirectionValue" : result = 0D
                Case Else : result = ""
            End Select
        End If

        Return result

    End Function

    Public Function GetChanges(ByVal oldFile As PopulationFile) As String

        Dim result As String = ""

        Dim newFile As PopulationFile = Me

        ' Only the values written to the file are compared. The file name is not one of them: a
        ' new file is renamed after its form takes its first copy.
        CompareObjects.ComparePropertyValues(result, newFile.Name, oldFile.Name, "Name")
        CompareObjects.ComparePropertyValues(result, newFile.Location, oldFile.Location, "Location")
        CompareObjects.ComparePropertyValues(result, newFile.City, oldFile.City, "City")
        CompareObjects.ComparePropertyValues(result, newFile.State, oldFile.State, "State")
        CompareObjects.ComparePropertyValues(result, newFile.Latitude, oldFile.Latitude, "Latitude")
        CompareObjects.ComparePropertyValues(result, newFile.Longitude, oldFile.Longitude, "Longitude")
        CompareObjects.ComparePropertyValues(result, newFile.Census, oldFile.Census, "Census")
        CompareObjects.ComparePropertyValues(result, newFile.Comments, oldFile.Comments, "Comments")
        CompareObjects.ComparePropertyValues(result, newFile.Nsec, oldFile.Nsec, "Nsec")

        Dim newDistances = newFile.Distances.Select(Function(x) x.Value).ToList
        Dim oldDistances = oldFile.Distances.Select(Function(x) x.Value).ToList
        CompareObjects.CompareCollectionValues(result, newDistances, oldDistances, "Distance", False, Nothing, True)

        For d As Integer = 0 To Math.Min(newFile.Distances.Count, oldFile.Distances.Count) - 1
            CompareObjects.CompareCollectionValues(result, newFile.Distances(d).DirectionValues, oldFile.Distances(d).DirectionValues, "Distance " & (d + 1) & " Direction Value", False, Nothing, True)
        Next

        Return result

    End Function

    Protected Overrides Sub ValidationRules()

        If Distances.Count = 0 Then AddViolation("Distances", "At least one distance is required.")

        For d As Integer = 0 To Distances.Count - 1
            ' Midpoints are taken between neighbouring distances, so the distances must rise.
            If d > 0 AndAlso Distances(d).Value <= Distances(d - 1).Value Then
                AddViolation("Distances", "Distances must be ascending. Distance " & (d + 1) & " is less than or equal to the preceding distance.")
            End If
            ValidateMaxLength("Distances", "Distance " & (d + 1), Distances(d).Value.ToString, ColumnWidth)

            For n As Integer = 0 To Distances(d).DirectionValues.Count - 1
                Dim label = "Direction value " & CType(n, PopulationDirection).ToString & " at distance " & (d + 1)
                ValidateEquality("PopulationDistance.DirectionValues", label, Distances(d).DirectionValues(n), EqualityComparisonType.GreaterThanOrEqualTo, 0D)
                ValidateMaxLength("PopulationDistance.DirectionValues", label, Distances(d).DirectionValues(n).ToString, ColumnWidth)
            Next
        Next

    End Sub

End Class
End Namespace
