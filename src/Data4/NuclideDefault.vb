Namespace Data4
''' <summary>
''' Per-element defaults: the atomic weight, the ingestion and inhalation scaling values, and the
''' four transfer factors.
''' </summary>
Public Class NuclideDefault
    Implements ICap88RecordId

    Public Property ElementName As String
    Public Property AtomicWeight As Integer
    Public Property GastrointestinalIngestion As Decimal
    Public Property DefaultInhalation As Decimal
    Public Property VegetableXfer As Decimal
    Public Property ForageXfer As Decimal
    Public Property MilkXfer As Decimal
    Public Property BeefXfer As Decimal

    ''' <summary>
    ''' The first inhalation type the shaped nuclides of this element allow for the form.
    ''' </summary>
    Public Function GetDefaultInhalationType(ByVal chemicalForm As String) As String
        Return GetShapedChemicalForm(chemicalForm).AllowedInhalationTypes.First.InhalationType
    End Function

    ''' <summary>
    ''' The first size allowed for the form's default inhalation type.
    ''' </summary>
    Public Function GetDefaultSize(ByVal chemicalForm As String) As Decimal
        Return GetShapedChemicalForm(chemicalForm).AllowedInhalationTypes.First.Sizes.First
    End Function

    Private Function GetShapedChemicalForm(ByVal chemicalForm As String) As ShapedChemicalForm
        ' First throws when no nuclide of this element takes the form.
        Return (From n In Cap88DatabaseContext.ShapedNuclides.GetAll
                Where n.NuclideName.ToElementName = ElementName
                From f In n.ChemicalForms
                Where f.Name = chemicalForm
                Select f).First
    End Function

    ''' <summary>
    ''' Records are keyed by element name, one record per element.
    ''' </summary>
    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return Me.ElementName
    End Function
End Class
End Namespace
