Namespace Data4
Partial Public Class NuclideDefaults
    Inherits Cap88TableBase(Of NuclideDefault)

    Public Sub New()
        MyBase.New(Cap88DatabaseInits.Cap88Database.Root.Element("NuclideDefault").Elements("Record").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Every child element is required. AtomicWeight goes through CInt, so "238.05" is stored as
    ''' 238.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, NuclideDefault) =
        Function(x) New NuclideDefault With {
            .ElementName = x.Element("ElementName").Value,
            .AtomicWeight = CInt(x.Element("AtomicWeight").Value),
            .GastrointestinalIngestion = Decimal.Parse(x.Element("GastrointestinalIngestion").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture),
            .DefaultInhalation = Decimal.Parse(x.Element("DefaultInhalation").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture),
            .VegetableXfer = Decimal.Parse(x.Element("VegetableXfer").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture),
            .ForageXfer = Decimal.Parse(x.Element("ForageXfer").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture),
            .MilkXfer = Decimal.Parse(x.Element("MilkXfer").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture),
            .BeefXfer = Decimal.Parse(x.Element("BeefXfer").Value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)}
End Class
End Namespace
