Namespace Data3
Partial Public Class AgriDatas
    Inherits Cap88TableBase(Of AgriData)

    Public Sub New()
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("AgriData").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Reads upper-case column names. CDec parses with the current culture, so decimal separators
    ''' must match it.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, AgriData) =
        Function(x) New AgriData With {
            .StateName = x.Element("STATE").Value,
            .StateAbbr = x.Element("STATE_AB").Value,
            .BeefDensity = CDec(x.Element("BEEF_DEN").Value),
            .MilkDensity = CDec(x.Element("MILK_DEN").Value),
            .VegetationDensity = CDec(x.Element("VEG_DEN").Value)}
End Class
End Namespace
