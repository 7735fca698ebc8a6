Namespace Data4
''' <summary>
''' One nuclide of NucList-15.txt: its half-life, the deposition and removal constants used for
''' it, and its radioactive progeny.
''' </summary>
Public Class DcfDecayParent
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property HalfLifeInSeconds As Decimal
    Public Property DepositionVelocity As Decimal
    Public Property ScavengingCoefficient As Decimal
    Public Property SurfaceRemovalRateConstant As Decimal
    Public Property Progeny As New List(Of DcfDecayItem)

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName
    End Function
End Class
End Namespace
