' Two run kinds, Individual at 0 and Population at 1.
Namespace Dataset4
Public Enum DatasetRunType
    Individual
    Population
End Enum
End Namespace
