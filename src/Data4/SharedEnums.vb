' Six population age groups, Infant through Adult, valued 0 to 5.
Namespace Data4
Public Module SharedEnums
    Public Enum DatasetPopulationAge
        Infant
        One
        Five
        Ten
        Fifteen
        Adult
    End Enum

End Module
End Namespace
