' Serves a fixed list of records. GetAll returns that same list. GetOne matches RecordId exactly
' and throws unless exactly one record matches.
Namespace Data3
Public MustInherit Class Cap88TableBase(Of T As ICap88RecordId)
    Private _records As List(Of T)
    Public Sub New(ByVal records As List(Of T))
        _records = records
    End Sub

    Public Overridable Function GetOne(ByVal recordId As String) As T
        Return (From r In _records Where r.RecordId = recordId).Single
    End Function
    Public Overridable Function GetAll() As List(Of T)
        Return _records
    End Function

End Class
End Namespace
