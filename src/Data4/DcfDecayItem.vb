Namespace Data4
''' <summary>
''' A daughter of a DcfDecayParent and the fraction of the parent's decays that give it.
''' </summary>
Public Class DcfDecayItem
    Public Property NuclideName As String
    Public Property BranchingFraction As Decimal
    ''' <summary>
    ''' Not written to the database; the tables set it when they load.
    ''' </summary>
    Public Property Parent As DcfDecayParent
End Class
End Namespace
