' Six food source kinds, from Urban at 0 to Entered at 5.
Namespace Dataset4
Public Enum DatasetFoodSourceType
    Urban
    Rural
    Local
    Regional
    Imported
    Entered
End Enum
End Namespace
