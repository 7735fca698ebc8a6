' One row of per-nuclide data, looked up by nuclide name. No behaviour is attached to its
' properties beyond the key.
Namespace Data3
Public Class NuclidePointer
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property Solubility As Boolean
    Public Property Element As Integer
    Public Property NucRec As Integer
    Public Property BitFlag As Integer
    Public Property Amad30 As Integer
    Public Property Amad10 As Integer
    Public Property Amad03 As Integer
    Public Property Amad00 As Integer
    Public Property Gas As Integer
    Public Property Year As Integer
    Public Property Week As Integer
    Public Property Day As Integer
    Public Property RadiationRisk1 As Decimal
    Public Property IngRecord As Integer
    Public Property RadiationRisk2 As Decimal
    Public Property NrRecords As Integer
    Public Property NumberInhalation As Integer
    Public Property DefaultSize As Integer
    Public Property DefaultInhalation As Decimal
    Public Property GastrointestinalIngestion As Decimal
    Public Property DefaultChemicalForm As String
    Public Property DefaultFms As String
    Public Property DefaultClass As String
    Public Property Bvs As Decimal
    Public Property Bvas As Decimal
    Public Property Fm As Decimal
    Public Property Ff As Decimal
    Public Property Lambda As Decimal

    ''' <summary>
    ''' The name is returned without trimming or case folding. A base-class GetOne therefore matches
    ''' only the exact stored text, and throws if that name appears on more than one row or on none.
    ''' </summary>
    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName
    End Function
End Class
End Namespace
