Namespace Data4
Public Class ShapedInhalationType
    Public Property InhalationType As String
    Public Property Sizes As New List(Of Decimal)

    ''' <summary>
    ''' The text the nuclide grid shows; the blank type "B" shows as empty.
    ''' </summary>
    Public ReadOnly Property DisplayText As String
        Get
            Return If(InhalationType = InhalationTypes.Blank, "", InhalationType)
        End Get
    End Property
End Class
End Namespace
