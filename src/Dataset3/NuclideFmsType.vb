' Five letters F, M, S, G and V, valued 0 to 4 in order.
Namespace Dataset3
Public Enum NuclideFmsType
    F
    M
    S
    G
    V
End Enum
End Namespace
