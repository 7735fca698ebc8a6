' Holds one state's beef, milk and vegetation densities, keyed for table lookup by the state
' abbreviation that RecordId returns.
Namespace Data4
Public Class AgriData
    Implements ICap88RecordId

    Public Sub New()

    End Sub
    Public Property StateName As String

    Public Property StateAbbr As String

    Public Property BeefDensity As Decimal

    Public Property MilkDensity As Decimal

    Public Property VegetationDensity As Decimal

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return Me.StateAbbr
    End Function
End Class
End Namespace
