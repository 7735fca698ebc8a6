Namespace Dataset4
''' <summary>
''' One distance of a population file, with its value for each of the file's directions.
''' </summary>
Public Class PopulationDistance
#Region " Properties "
    ''' <summary>
    ''' Position of the distance; Midpoint reads the distance before it at Index - 1.
    ''' </summary>
    Public Property Index As Integer
    Public Property Value As Decimal
    ''' <summary>
    ''' One value per direction, indexed by PopulationDirection (N = 0 to NNE = 15).
    ''' </summary>
    Public Property DirectionValues As New List(Of Decimal)
#End Region

#Region " Constructors "
    Public Sub New(ByVal popFile As PopulationFile)
        Me.PopulationFile = popFile
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Value scaled by 1000 to meters, rounded to whole meters; e.g. first ring 2 gives 1000, rings
    ''' 1 and 3 give 2000.
    ''' </summary>
    Public Function Midpoint() As Integer
        Dim Result As Integer
        If Index = 0 Then
            Result = (Value * 1000) / 2
        Else
            Dim meters As Decimal = Value * 1000
            ' Needs PopulationFile set whenever Index is above zero.
            Dim previousMeters As Decimal = Me.PopulationFile.Distances(Index - 1).Value * 1000
            Result = (meters + previousMeters) / 2
        End If
        Return Result
    End Function
#End Region

#Region " Back references "
    Public Property PopulationFile As PopulationFile
#End Region

End Class
End Namespace
