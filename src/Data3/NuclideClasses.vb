' Builds NuclideClass records from the NuclideClass elements of the shared XML document. It offers
' two lookups that compare differently.
Namespace Data3
Partial Public Class NuclideClasses
    Inherits Cap88TableBase(Of NuclideClass)

    Public Sub New()
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("NuclideClass").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Reads elements named after the properties.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, NuclideClass) =
        Function(x) New NuclideClass With {
            .NuclideName = x.Element("NuclideName").Value,
            .Fms = x.Element("Fms").Value,
            .SurfaceRemovalRateConstant = x.Element("SurfaceRemovalRateConstant").Value.ToInvariantDecimal,
            .ScavengingCoefficient = x.Element("ScavengingCoefficient").Value.ToInvariantDecimal,
            .DepositionVelocity = x.Element("DepositionVelocity").Value.ToInvariantDecimal,
            .GravitationalVelocity = x.Element("GravitationalVelocity").Value.ToInvariantDecimal}

    Public Overrides Function GetOne(ByVal nuclidePlusFms As String) As NuclideClass
        ' The base lookup compares against the trimmed "name,fms" key, case-sensitively.
        Return MyBase.GetOne(nuclidePlusFms)
    End Function

    ''' <summary>
    ''' Compares case-insensitively but without trimming, so values with stray spaces match only
    ''' here when the caller passes the same spaces. The result is typed Object, so callers must
    ''' cast it. Single throws unless exactly one row matches.
    ''' </summary>
    Public Overloads Function GetOne(ByVal nuclide As String, ByVal fms As String) As Object
        Return (From n In GetAll() Where n.NuclideName.ToLower = nuclide.ToLower And n.Fms.ToLower = fms.ToLower).Single
    End Function

End Class

End Namespace
