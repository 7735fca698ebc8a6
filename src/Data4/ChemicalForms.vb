' Holds chemical form names as string constants, plus an enum of three form groups: ingestion,
' inhalation and vapor or gas. Blank uses the single letter B. The ingestion and inhalation
' defaults are plain words.
Namespace Data4
Public Enum ChemicalFormGroup
    Ingestion
    Inhalation
    VaporGas
End Enum

Public Module ChemicalForms
    Public Const Blank = "B"
    Public Const DefaultIngestion = "Default"
    Public Const DefaultInhalation = "Particulate"
    Public Const TritiatedWaterVapor = "Tritiated Water Vapor (HTO)"
    Public Const OrganicallyBoundTritium = "Organically Bound Tritium"
    Public Const ElementalTritium = "Elemental Tritium (HT)"
    Public Const CarbonMonoxide = "Carbon Monoxide (CO)"
    Public Const CarbonDioxide = "Carbon Dioxide (CO2)"
    Public Const SulfurDioxide = "Sulfur Dioxide (SO2)"
    Public Const CarbonDisulfide = "Carbon Disulfide (CS2)"
    Public Const NickelVapor = "Nickel Vapor"
    Public Const RutheniumVapor = "Ruthenium Vapor"
    Public Const TelluriumVapor = "Tellurium Vapor"
    Public Const IodineVapor = "Iodine Vapor"
    Public Const MethylIodide = "Methyl Iodide (CH3I)"
    Public Const MercuryVapor = "Mercury Vapor"

    ''' <summary>
    ''' These are Const strings, so any comparison against them matches the exact text. Editing a
    ''' value changes which stored text still matches.
    ''' </summary>
    Public Const Inorganic = "Inorganic"
    Public Const Organic = "Organic"
    Public Const Methyl = "Methyl"


End Module
End Namespace
