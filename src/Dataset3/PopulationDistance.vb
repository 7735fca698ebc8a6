' One distance entry of a population file, holding its position, its distance in kilometres and
' sixteen zeroed direction values. Midpoint reads the preceding entry through the PopulationFile
' back reference, which must be set whenever Index is above zero.
Namespace Dataset3
''' <summary>
''' Population distance.
''' </summary>
Public Class PopulationDistance
#Region " Properties "
    Public Property Index As Integer
    Public Property Value As Decimal
    Public Property DirectionValues As New List(Of Decimal)
#End Region

#Region " Constructors "
    Public Sub New()
        ' Prepopulate.
        For index As Int16 = 0 To 15
            Me.DirectionValues.Add(Decimal.Zero)
        Next
    End Sub
#End Region

#Region " Methods "
    Public Function Midpoint() As Integer
        Dim Result As Integer
        If Index = 0 Then
            Result = (Value * 1000) / 2
            ' Returns meters.
        Else
            Dim meters As Decimal = Value * 1000
            ' Averages with the previous entry, e.g. 1 and 3 km give 2000 meters.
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
