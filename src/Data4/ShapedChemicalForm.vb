Namespace Data4
Public Class ShapedChemicalForm
    Public Property Name As String
    Public Property AllowedInhalationTypes As New List(Of ShapedInhalationType)

    ''' <summary>
    ''' The text the nuclide grid shows; the blank form "B" shows as empty.
    ''' </summary>
    Public ReadOnly Property DisplayText As String
        Get
            Return If(Name = ChemicalForms.Blank, "", Name)
        End Get
    End Property
End Class
End Namespace
