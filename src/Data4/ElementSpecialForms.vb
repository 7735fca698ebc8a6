Namespace Data4
''' <summary>
''' The special chemical forms of one element, each list in the order of the element's blocks in
''' the coefficient files.
''' </summary>
Public Class ElementSpecialForms
    Implements ICap88RecordId

    Public Property ElementName As String
    Public Property IngestionForms As New List(Of ElementSpecialForm)
    Public Property InhalationForms As New List(Of ElementSpecialForm)
    Public Property VaporGasForms As New List(Of ElementSpecialForm)

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return ElementName
    End Function
End Class
End Namespace
