' Two source kinds: Stack is 0 and Area is 1.
Namespace Dataset3
Public Enum DatasetSourceType
    Stack
    Area
End Enum

End Namespace
