' Builds one AgriSource record for each AgriSource element in the shared XML document and looks
' records up by food source type. The type can be given as the enum or as the text of its member
' name. SetEnteredValues copies the nine vegetable, milk and meat fractions of a caller's record
' onto the record of type Entered. It does not write anything back to the XML. The constructor
' reads Cap88DatabaseContext.Cap88Database, so that document must already be loaded.
Namespace Data3
Partial Public Class AgriSources
    Inherits Cap88TableBase(Of AgriSource)

    Public Sub New()
        ' Only direct children of the root are read, in document order. If a child element is
        ' missing, or its text is not a valid value, the constructor throws, and none of the
        ' records are kept.
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("AgriSource").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Reads elements named after the properties; FoodSourceType holds the enum member name.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, AgriSource) =
        Function(x) New AgriSource With {
            .FoodSourceType = CType([Enum].Parse(GetType(Dataset3.DatasetFoodSourceType), x.Element("FoodSourceType").Value), Dataset3.DatasetFoodSourceType),
            .VegetableFractionHomeProduced = x.Element("VegetableFractionHomeProduced").Value.ToInvariantDecimal,
            .VegetableFractionAssessmentArea = x.Element("VegetableFractionAssessmentArea").Value.ToInvariantDecimal,
            .VegetableFractionImported = x.Element("VegetableFractionImported").Value.ToInvariantDecimal,
            .MilkFractionHomeProduced = x.Element("MilkFractionHomeProduced").Value.ToInvariantDecimal,
            .MilkFractionAssessmentArea = x.Element("MilkFractionAssessmentArea").Value.ToInvariantDecimal,
            .MilkFractionImported = x.Element("MilkFractionImported").Value.ToInvariantDecimal,
            .MeatFractionHomeProduced = x.Element("MeatFractionHomeProduced").Value.ToInvariantDecimal,
            .MeatFractionAssessmentArea = x.Element("MeatFractionAssessmentArea").Value.ToInvariantDecimal,
            .MeatFractionImported = x.Element("MeatFractionImported").Value.ToInvariantDecimal}

    Public Overrides Function GetOne(ByVal recordId As String) As AgriSource
        ' Enum.Parse matches member names case-sensitively and also accepts numeric text. It
        ' throws ArgumentException when the text matches no member. The lookup then compares enum
        ' values rather than the RecordId string the base class uses.
        Return GetOne(System.Enum.Parse(GetType(Dataset3.DatasetFoodSourceType), recordId))
    End Function
    Public Overloads Function GetOne(ByVal recordId As Dataset3.DatasetFoodSourceType) As AgriSource
        ' Single throws InvalidOperationException when no record has this type or when more than
        ' one does. The XML must therefore hold exactly one AgriSource per food source type that
        ' is looked up.
        Return (From r In MyBase.GetAll() Where r.FoodSourceType = recordId).Single
    End Function

    Public Sub SetEnteredValues(ByVal entered As AgriSource)
        ' Requires exactly one Entered record. The entered argument must not be Nothing.
        Dim source As AgriSource = GetOne(Dataset3.DatasetFoodSourceType.Entered)
        source.MeatFractionAssessmentArea = entered.MeatFractionAssessmentArea
        source.MeatFractionHomeProduced = entered.MeatFractionHomeProduced
        source.MeatFractionImported = entered.MeatFractionImported

        source.MilkFractionAssessmentArea = entered.MilkFractionAssessmentArea
        source.MilkFractionHomeProduced = entered.MilkFractionHomeProduced
        source.MilkFractionImported = entered.MilkFractionImported

        source.VegetableFractionAssessmentArea = entered.VegetableFractionAssessmentArea
        source.VegetableFractionHomeProduced = entered.VegetableFractionHomeProduced
        source.VegetableFractionImported = entered.VegetableFractionImported
    End Sub

End Class
End Namespace
