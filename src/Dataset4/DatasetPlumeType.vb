' Four plume kinds: Buoyant 0, Momentum 1, Fixed 2, None 3.
Namespace Dataset4
Public Enum DatasetPlumeType
    Buoyant
    Momentum
    Fixed
    None
End Enum
End Namespace
