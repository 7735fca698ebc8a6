' Pairs a message with the name of the property it concerns; the empty constructor leaves both
' Nothing.
Namespace Data4
Public Class RuleViolation
    Public Property Message As String
    Public Property PropertyName As String

    Public Sub New()

    End Sub

    Public Sub New(propertyName As String, message As String)
        Me.PropertyName = propertyName
        Me.Message = message
    End Sub
End Class
End Namespace
