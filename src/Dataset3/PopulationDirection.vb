' Sixteen directions, with N at 0 and each step going counterclockwise by 22.5 degrees; auto is
' -1.
Namespace Dataset3
Public Enum PopulationDirection
    auto = -1

    N = 0
    NNW = 1
    NW = 2
    WNW = 3
    W = 4
    WSW = 5
    SW = 6
    SSW = 7
    S = 8
    SSE = 9
    SE = 10
    ESE = 11
    E = 12
    ENE = 13
    NE = 14
    NNE = 15
End Enum
End Namespace
