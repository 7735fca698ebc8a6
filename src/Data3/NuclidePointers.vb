Namespace Data3
Partial Public Class NuclidePointers
    Inherits Cap88TableBase(Of NuclidePointer)

    Public Sub New()
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("NuclidePointer").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Element names are matched case-sensitively and exactly as written, including lower-case
    ''' def_cform, def_fms, def_class and the spelling lamda. Any missing element makes .Value
    ''' throw, and the record is not built. Text fields are taken as they are, and numeric ones go
    ''' through CInt or ToInvariantDecimal.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, NuclidePointer) =
        Function(x) New NuclidePointer With {
            .NuclideName = x.Element("NUCLIDE").Value,
            .Solubility = x.Element("SOLUBILITY").Value.ToBoolean,
            .Element = CInt(x.Element("ELEMENT").Value),
            .NucRec = CInt(x.Element("NUC_REC").Value),
            .BitFlag = CInt(x.Element("BIT_FLAG").Value),
            .Amad30 = CInt(x.Element("AMAD30").Value),
            .Amad10 = CInt(x.Element("AMAD10").Value),
            .Amad03 = CInt(x.Element("AMAD03").Value),
            .Amad00 = CInt(x.Element("AMAD00").Value),
            .Gas = CInt(x.Element("GAS").Value),
            .Year = CInt(x.Element("YEAR").Value),
            .Week = CInt(x.Element("WEEK").Value),
            .Day = CInt(x.Element("DAY").Value),
            .RadiationRisk1 = x.Element("RADRISK1").Value.ToInvariantDecimal,
            .IngRecord = CInt(x.Element("ING_RECORD").Value),
            .RadiationRisk2 = x.Element("RADRISK2").Value.ToInvariantDecimal,
            .NrRecords = CInt(x.Element("NR_RECS").Value),
            .NumberInhalation = CInt(x.Element("NUM_INH").Value),
            .DefaultSize = CInt(x.Element("DEF_SIZE").Value),
            .DefaultInhalation = x.Element("DEF_INH").Value.ToInvariantDecimal,
            .GastrointestinalIngestion = x.Element("GI_ING").Value.ToInvariantDecimal,
            .DefaultChemicalForm = x.Element("def_cform").Value,
            .DefaultFms = x.Element("def_fms").Value,
            .DefaultClass = x.Element("def_class").Value,
            .Bvs = x.Element("B_vs").Value.ToInvariantDecimal,
            .Bvas = x.Element("B_vas").Value.ToInvariantDecimal,
            .Fm = x.Element("F_m").Value.ToInvariantDecimal,
            .Ff = x.Element("F_f").Value.ToInvariantDecimal,
            .Lambda = x.Element("lamda").Value.ToInvariantDecimal}
End Class
End Namespace
