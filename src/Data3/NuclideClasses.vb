Namespace Data3
Partial Public Class NuclideClasses
    Inherits Cap88TableBase(Of NuclideClass)

    Public Overrides Function GetOne(ByVal nuclidePlusFms As String) As NuclideClass
        ' Uses the base lookup, so the key must match the trimmed, comma-joined form with the same
        ' case.
        Return MyBase.GetOne(nuclidePlusFms)
    End Function

    ''' <summary>
    ''' Ignores case but does not trim, unlike RecordId; the result is typed as Object, so callers
    ''' must cast it.
    ''' </summary>
    Public Overloads Function GetOne(ByVal nuclide As String, ByVal fms As String) As Object
        Return (From n In GetAll() Where n.NuclideName.ToLower = nuclide.ToLower And n.Fms.ToLower = fms.ToLower).Single
    End Function

End Class

End Namespace
