Namespace Data4
''' <summary>
''' The chemical forms a nuclide may take, each with its allowed inhalation types and sizes. The
''' lists start empty so the shaping code can Add to them.
''' </summary>
Public Class ShapedNuclide
    Implements ICap88RecordId

    Public Property NuclideName As String
    Public Property ChemicalForms As New List(Of ShapedChemicalForm)

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName
    End Function
End Class
End Namespace
