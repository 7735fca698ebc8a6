Namespace Data3
Partial Public Class AgriDatas
    Inherits Cap88TableBase(Of AgriData)

    Public Sub New()
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("AgriData").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Reads upper-case column names. Decimals are read with the invariant culture, as the file
    ''' holds them.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, AgriData) =
        Function(x) New AgriData With {
            .StateName = x.Element("STATE").Value,
            .StateAbbr = x.Element("STATE_AB").Value,
            .BeefDensity = x.Element("BEEF_DEN").Value.ToInvariantDecimal,
            .MilkDensity = x.Element("MILK_DEN").Value.ToInvariantDecimal,
            .VegetationDensity = x.Element("VEG_DEN").Value.ToInvariantDecimal}
End Class
End Namespace
