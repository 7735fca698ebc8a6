Namespace Data4
Public Class ElementSpecialForm
    ''' <summary>
    ''' Inner blanks are kept, rejoined with single spaces by AddForms.
    ''' </summary>
    Public Property ChemicalForm As String
End Class
End Namespace
