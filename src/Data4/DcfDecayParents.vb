Namespace Data4
Public Class DcfDecayParents
    Inherits Cap88TableBase(Of DcfDecayParent)

    Private Shared ReadOnly SecondsPerUnit As New Dictionary(Of String, Decimal) From {
        {"s", 1D}, {"min", 60D}, {"h", 3600D}, {"d", 86400D}, {"y", 31557600D}}

    ''' <summary>
    ''' The database leaves out each progeny's Parent, so it is set again here.
    ''' </summary>
    Public Sub New()
        MyBase.New(Conversion.Utilities.GetListFromElement(Of DcfDecayParent)(Cap88DatabaseInits.Cap88Database.Root.Element("DcfDecayParent")))
        For Each decayParent In GetAll()
            For Each item In decayParent.Progeny
                item.Parent = decayParent
            Next
        Next
    End Sub

    ''' <summary>
    ''' Reads NucList-15.txt: per line the nuclide name, the half-life and its unit (s, min, h, d
    ''' or y of 365.25 days), the deposition velocity, scavenging coefficient and surface removal
    ''' rate constant, then a name and branching fraction for each radioactive daughter.
    ''' </summary>
    Public Sub New(ByVal fileText As String)
        For Each parts In GetTextRecords(fileText)
            Dim decayParent As New DcfDecayParent With {
                .NuclideName = parts(0),
                .HalfLifeInSeconds = CDec(parts(1)) * SecondsPerUnit(parts(2)),
                .DepositionVelocity = CDec(parts(3)),
                .ScavengingCoefficient = CDec(parts(4)),
                .SurfaceRemovalRateConstant = CDec(parts(5))}
            For i As Integer = 6 To parts.Length - 2 Step 2
                decayParent.Progeny.Add(New DcfDecayItem With {.NuclideName = parts(i), .BranchingFraction = CDec(parts(i + 1)), .Parent = decayParent})
            Next
            Add(decayParent)
        Next
    End Sub

End Class
End Namespace
