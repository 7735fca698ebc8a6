' A nuclide class row. Its key joins the trimmed NuclideName and Fms with a comma, so " Cs-137 "
' and "F" give "Cs-137,F".
Namespace Data3
Public Class NuclideClass
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property Fms As String
    Public Property SurfaceRemovalRateConstant As Decimal
    Public Property ScavengingCoefficient As Decimal
    Public Property DepositionVelocity As Decimal
    Public Property GravitationalVelocity As Decimal

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName.Trim & "," & Fms.Trim
    End Function
End Class

End Namespace
