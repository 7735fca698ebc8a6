Namespace Data4
Partial Public Class AgriDatas
    Inherits Cap88TableBase(Of AgriData)

    Public Sub New()
        MyBase.New(Cap88DatabaseInits.Cap88Database.Root.Element("AgriData").Elements("Record").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Same fields as the Data3 table, read under property-style element names. Decimals are read
    ''' with the invariant culture, as the file holds them.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, AgriData) =
        Function(x) New AgriData With {
            .StateName = x.Element("StateName").Value,
            .StateAbbr = x.Element("StateAbbr").Value,
            .BeefDensity = x.Element("BeefDensity").Value.ToInvariantDecimal,
            .MilkDensity = x.Element("MilkDensity").Value.ToInvariantDecimal,
            .VegetationDensity = x.Element("VegetationDensity").Value.ToInvariantDecimal}
End Class
End Namespace
