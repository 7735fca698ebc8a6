' Loads each Record under the UsageRate element of the shared Cap88 database into the list given
' to the table base. It then finds one rate record by population age.
Namespace Data4
Partial Public Class UsageRates
    Inherits Cap88TableBase(Of UsageRate)

    Public Sub New()
        MyBase.New(Cap88DatabaseInits.Cap88Database.Root.Element("UsageRate").Elements("Record").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Scans the base table's full list, so each age must appear once in the loaded data.
    ''' </summary>
    Public Overloads Function GetOne(ByVal age As SharedEnums.DatasetPopulationAge) As UsageRate
        ' Single throws if no record, or more than one, has this age.
        Return (From r In MyBase.GetAll() Where r.PopulationAge = age).Single
    End Function

    ''' <summary>
    ''' PopulationAge is parsed by exact enum name, so "Adult" maps but "adult" throws. The rates go
    ''' through CInt, which rounds "2.5" to 2.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, UsageRate) =
        Function(x) New UsageRate With {
            .PopulationAge = CType([Enum].Parse(GetType(SharedEnums.DatasetPopulationAge), x.Element("PopulationAge").Value), SharedEnums.DatasetPopulationAge),
            .TotalVegetables = CInt(x.Element("TotalVegetables").Value),
            .TotalDairy = CInt(x.Element("TotalDairy").Value),
            .TotalMilk = CInt(x.Element("TotalMilk").Value),
            .TotalMeat = CInt(x.Element("TotalMeat").Value),
            .DrinkingWater = CInt(x.Element("DrinkingWater").Value),
            .Inhalation = CInt(x.Element("Inhalation").Value)}
End Class
End Namespace
