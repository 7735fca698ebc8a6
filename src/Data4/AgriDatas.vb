Namespace Data4
Partial Public Class AgriDatas
    Inherits Cap88TableBase(Of AgriData)

    Public Sub New()
        MyBase.New(Cap88DatabaseInits.Cap88Database.Root.Element("AgriData").Elements("Record").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Same fields as the Data3 table, read under property-style element names. CDec parses with
    ''' the current culture.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, AgriData) =
        Function(x) New AgriData With {
            .StateName = x.Element("StateName").Value,
            .StateAbbr = x.Element("StateAbbr").Value,
            .BeefDensity = CDec(x.Element("BeefDensity").Value),
            .MilkDensity = CDec(x.Element("MilkDensity").Value),
            .VegetationDensity = CDec(x.Element("VegetationDensity").Value)}
End Class
End Namespace
