' Holds home-produced, assessment-area and imported fractions for vegetables, milk and meat under
' one food source type. That type identifies the record: RecordId gives its text form and
' RecordIdAsFoodSourceType gives the enum value itself.
Imports Cap88Pc.Dataset3

Namespace Data3
Public Class AgriSource
    Implements ICap88RecordId

    Public Sub New()

    End Sub
    Public Property FoodSourceType As Dataset3.DatasetFoodSourceType

    Public Property VegetableFractionHomeProduced As Decimal

    Public Property VegetableFractionAssessmentArea As Decimal

    Public Property VegetableFractionImported As Decimal

    Public Property MilkFractionHomeProduced As Decimal

    Public Property MilkFractionAssessmentArea As Decimal

    Public Property MilkFractionImported As Decimal

    Public Property MeatFractionHomeProduced As Decimal

    Public Property MeatFractionAssessmentArea As Decimal

    Public Property MeatFractionImported As Decimal

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        ' Enum ToString yields the member name, or the number when the value matches no named
        ' member.
        Return Me.FoodSourceType.ToString
    End Function
    Public Function RecordIdAsFoodSourceType() As DatasetFoodSourceType
        Return Me.FoodSourceType
    End Function
End Class
End Namespace
