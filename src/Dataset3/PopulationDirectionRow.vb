' Pairs a direction with a growable list of decimal values.
Namespace Dataset3
Public Class PopulationDirectionRow
    Public Property Direction As PopulationDirection

    Public Property DistancePopulations As New List(Of Decimal)

End Class
End Namespace
