' Keyed by NuclideName alone, so a base-class GetOne throws when a nuclide has several rows.
Namespace Data3
Public Class NuclideSize
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property Size As Integer
    Public Property ChemicalForm As String
    Public Property AllowedFms As String

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName
    End Function
End Class
End Namespace
