Namespace Data4
''' <summary>
''' One line of DC_VAPOR.RSK: a vapor or gas chemical form a nuclide takes, with its inhalation
''' type (G or V).
''' </summary>
Public Class NuclideVaporGasType
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property ChemicalForm As String
    Public Property InhalationType As String

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName & "," & ChemicalForm
    End Function
End Class
End Namespace
