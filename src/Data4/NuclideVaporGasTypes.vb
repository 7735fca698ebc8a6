Namespace Data4
Public Class NuclideVaporGasTypes
    Inherits Cap88TableBase(Of NuclideVaporGasType)

    Public Sub New()
        MyBase.New(Conversion.Utilities.GetListFromElement(Of NuclideVaporGasType)(Cap88DatabaseInits.Cap88Database.Root.Element("NuclideVaporGasType")))
    End Sub

    ''' <summary>
    ''' Reads DC_VAPOR.RSK: per line the nuclide name, the inhalation type (G or V), then the
    ''' chemical form, which may contain blanks.
    ''' </summary>
    Public Sub New(ByVal fileText As String)
        For Each parts In GetTextRecords(fileText)
            Add(New NuclideVaporGasType With {
                .NuclideName = parts(0),
                .InhalationType = parts(1),
                .ChemicalForm = String.Join(" ", parts.Skip(2))})
        Next
    End Sub

End Class
End Namespace
