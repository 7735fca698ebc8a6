' Inhalation type codes as one-letter string constants, with Blank being B.
Namespace Data4
Public Module InhalationTypes
    Public Const Blank = "B"
    Public Const F = "F"
    Public Const M = "M"
    Public Const S = "S"
    Public Const G = "G"
    Public Const V = "V"
End Module
End Namespace
