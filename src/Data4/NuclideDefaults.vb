Namespace Data4
Partial Public Class NuclideDefaults
    Inherits Cap88TableBase(Of NuclideDefault)

    ''' <summary>
    ''' Shared fields are initialized before the first instance is built, so RecordFromElement is
    ''' ready when this constructor uses it.
    ''' </summary>
    Public Sub New()
        ' ToList parses every Record child here, so a malformed record makes construction throw
        ' instead of failing on a later read. If the NuclideDefault element is absent, Element
        ' returns Nothing and the Elements call throws; an empty element gives an empty table.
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
            .GastrointestinalIngestion = x.Element("GastrointestinalIngestion").Value.ToInvariantDecimal,
            .DefaultInhalation = x.Element("DefaultInhalation").Value.ToInvariantDecimal,
            .VegetableXfer = x.Element("VegetableXfer").Value.ToInvariantDecimal,
            .ForageXfer = x.Element("ForageXfer").Value.ToInvariantDecimal,
            .MilkXfer = x.Element("MilkXfer").Value.ToInvariantDecimal,
            .BeefXfer = x.Element("BeefXfer").Value.ToInvariantDecimal}
End Class
End Namespace
