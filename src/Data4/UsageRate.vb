Namespace Data4
Public Class UsageRate
    Implements ICap88RecordId

    Public Property PopulationAge As SharedEnums.DatasetPopulationAge
    Public Property TotalVegetables As Integer
    Public Property TotalDairy As Integer
    Public Property TotalMilk As Integer
    Public Property TotalMeat As Integer
    Public Property DrinkingWater As Integer
    Public Property Inhalation As Integer

    ''' <summary>
    ''' Records are keyed by the age name, one record per age.
    ''' </summary>
    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return Me.PopulationAge.ToString
    End Function
End Class
End Namespace
