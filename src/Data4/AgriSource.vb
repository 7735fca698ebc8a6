' Holds the fractions of vegetables, milk and meat that are home produced, from the assessment
' area or imported, for one food source type.
Namespace Data4
Public Class AgriSource
    Implements ICap88RecordId

    Public Sub New()

    End Sub
    ''' <summary>
    ''' The database holds the version 3 type that the conversion wrote, so the property keeps it.
    ''' </summary>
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

    ''' <summary>
    ''' The key is the enum member's name, and Cap88TableBase.GetOne uses Single, so a table holding
    ''' two records of one type throws on lookup.
    ''' </summary>
    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return Me.FoodSourceType.ToString
    End Function
End Class
End Namespace
