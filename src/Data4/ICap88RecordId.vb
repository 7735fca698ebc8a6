Namespace Data4
'future use:  to force a unique id key to be present.
Public Interface ICap88RecordId
    ''' <summary>
    ''' Implementers return a string key meant to be unique within their table.
    ''' </summary>
    Function RecordId() As String
End Interface
End Namespace
