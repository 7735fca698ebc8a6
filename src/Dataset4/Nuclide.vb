Imports Cap88Pc.Data4

Namespace Dataset4
''' <summary>
''' A released nuclide of a dataset, and also one item of a decay chain (GetDecayChain). Its
''' forms, defaults and constants come from the version 4 database; the coefficient files are
''' reached through NuclideIndex and the form offsets.
''' </summary>
Public Class Nuclide

    Public Structure DefaultValues
        Public Shared ReadOnly ReleaseRate As Decimal = 0
    End Structure

    Public Property ChainId As Integer
    Public Property Name As String
    Public Property ChemicalForm As String
    Public Property InhalationType As String
    Public Property Size As Decimal
    ''' <summary>
    ''' One release rate per source.
    ''' </summary>
    Public Property ReleaseRates As List(Of Decimal) = New List(Of Decimal)
    ''' <summary>
    ''' In a decay chain: item j is the fraction of the decays of chain item j that give this
    ''' nuclide. Empty for the first item.
    ''' </summary>
    Public Property BranchingCoefficients As List(Of Decimal) = New List(Of Decimal)

    ''' <summary>
    ''' With setDefaults the nuclide takes its default chemical form, inhalation type and size.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal sourceCount As Integer, ByVal setDefaults As Boolean)
        Me.Name = name
        For r As Integer = 1 To sourceCount
            ReleaseRates.Add(DefaultValues.ReleaseRate)
        Next
        If setDefaults Then
            ChemicalForm = GetDefaultChemicalForm()
            InhalationType = GetDefaultInhalationType()
            Size = NuclideDefault.GetDefaultSize(ChemicalForm)
        End If
    End Sub

    ''' <summary>
    ''' Chain and name; a chain may hold the same nuclide twice, hence "pseudo".
    ''' </summary>
    Public ReadOnly Property PseudoUniqueKey As String
        Get
            Return ChainId & "," & Name
        End Get
    End Property

    Public ReadOnly Property ElementName As String
        Get
            Return Name.ToElementName
        End Get
    End Property

    Public ReadOnly Property NuclideIndex As NuclideIndex
        Get
            Return Cap88DatabaseContext.NuclideIndexes.GetOne(Name)
        End Get
    End Property

    Public ReadOnly Property NuclideDefault As NuclideDefault
        Get
            Return Cap88DatabaseContext.NuclideDefaults.GetOne(ElementName)
        End Get
    End Property

#Region " Constants of the nuclide and its element "
    Public ReadOnly Property HalfLifeInSeconds As Decimal
        Get
            Return Cap88DatabaseContext.DcfDecayParents.GetOne(Name).HalfLifeInSeconds
        End Get
    End Property
    Public ReadOnly Property DepositionVelocity As Decimal
        Get
            Return Cap88DatabaseContext.DcfDecayParents.GetOne(Name).DepositionVelocity
        End Get
    End Property
    Public ReadOnly Property ScavengingCoefficient As Decimal
        Get
            Return Cap88DatabaseContext.DcfDecayParents.GetOne(Name).ScavengingCoefficient
        End Get
    End Property
    Public ReadOnly Property SurfaceRemovalRateConstant As Decimal
        Get
            Return Cap88DatabaseContext.DcfDecayParents.GetOne(Name).SurfaceRemovalRateConstant
        End Get
    End Property
    Public ReadOnly Property GastrointestinalIngestion As Decimal
        Get
            Return NuclideDefault.GastrointestinalIngestion
        End Get
    End Property
    Public ReadOnly Property DefaultInhalation As Decimal
        Get
            Return NuclideDefault.DefaultInhalation
        End Get
    End Property
    Public ReadOnly Property BeefXfer As Decimal
        Get
            Return NuclideDefault.BeefXfer
        End Get
    End Property
    Public ReadOnly Property MilkXfer As Decimal
        Get
            Return NuclideDefault.MilkXfer
        End Get
    End Property
    Public ReadOnly Property VegetableXfer As Decimal
        Get
            Return NuclideDefault.VegetableXfer
        End Get
    End Property
    Public ReadOnly Property ForageXfer As Decimal
        Get
            Return NuclideDefault.ForageXfer
        End Get
    End Property
#End Region

#Region " Chemical forms "
    ''' <summary>
    ''' The default form first, then the element's special ingestion forms: the order of the
    ''' nuclide's blocks in the ingestion coefficient files. Empty without ingestion forms.
    ''' </summary>
    Public Function GetIngestionForms() As List(Of String)
        Dim result As New List(Of String)
        If NuclideIndex.HasIngestionChemicalForms Then
            result.Add(ChemicalForms.DefaultIngestion)
            Dim special = Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne(ElementName)
            If special IsNot Nothing Then result.AddRange(special.IngestionForms.Select(Function(x) x.ChemicalForm))
        End If
        Return result
    End Function

    ''' <summary>
    ''' Particulate first, then the element's special inhalation forms. Empty without inhalation
    ''' forms.
    ''' </summary>
    Public Function GetInhalationForms() As List(Of String)
        Dim result As New List(Of String)
        If NuclideIndex.HasInhalationOrVaporGasChemicalForms Then
            result.Add(ChemicalForms.DefaultInhalation)
            Dim special = Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne(ElementName)
            If special IsNot Nothing Then result.AddRange(special.InhalationForms.Select(Function(x) x.ChemicalForm))
        End If
        Return result
    End Function

    ''' <summary>
    ''' The element's vapor and gas forms that this nuclide takes, in the element's order.
    ''' </summary>
    Public Function GetVaporGasForms() As List(Of String)
        Dim result As New List(Of String)
        Dim special = Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne(ElementName)
        If special IsNot Nothing Then
            Dim shapedForms = GetShapedNuclide.ChemicalForms.Select(Function(x) x.Name).ToList
            result.AddRange(special.VaporGasForms.Select(Function(x) x.ChemicalForm).Where(Function(x) shapedForms.Contains(x)))
        End If
        Return result
    End Function

    ''' <summary>
    ''' The first form of the shaped nuclide: Particulate, or "B" for a nuclide without forms.
    ''' </summary>
    Public Function GetDefaultChemicalForm() As String
        Return GetShapedNuclide.ChemicalForms.First.Name
    End Function

    Public Function GetDefaultInhalationType() As String
        Return NuclideDefault.GetDefaultInhalationType(GetDefaultChemicalForm)
    End Function

    ''' <summary>
    ''' The first inhalation type that the nuclide's present chemical form allows.
    ''' </summary>
    Public Function FindDefaultFms() As String
        Return GetShapedNuclide.ChemicalForms.First(Function(x) x.Name = ChemicalForm).AllowedInhalationTypes.First.InhalationType
    End Function

    Private Function GetShapedNuclide() As ShapedNuclide
        Return Cap88DatabaseContext.ShapedNuclides.GetOne(Name)
    End Function

    ''' <summary>
    ''' The inhalation forms, particulate ones first and then vapor and gas ones: the order of the
    ''' nuclide's blocks in the inhalation coefficient files.
    ''' </summary>
    Private Function GetInhalationFileForms() As List(Of String)
        Return GetInhalationForms.Concat(GetVaporGasForms).Distinct.ToList
    End Function

    ''' <summary>
    ''' The block of the chemical form among the ingestion forms; 0, the default form, for a form
    ''' that is not one of them.
    ''' </summary>
    Public Function GetIngestionChemicalFormOffset() As Integer
        Return Math.Max(0, GetIngestionForms.IndexOf(ChemicalForm))
    End Function

    ''' <summary>
    ''' The block of the chemical form among the inhalation forms; 0, Particulate, for a form
    ''' that is not one of them.
    ''' </summary>
    Public Function GetInhalationChemicalFormOffset() As Integer
        Return Math.Max(0, GetInhalationFileForms.IndexOf(ChemicalForm))
    End Function

    ''' <summary>
    ''' The position of the inhalation type among the types the form's block holds (F, M, S for a
    ''' particulate form; the one type of a vapor or gas form).
    ''' </summary>
    Public Function GetInhalationChemicalFormTypeOffset() As Integer
        Dim formName = GetInhalationFileForms(GetInhalationChemicalFormOffset)
        Dim form = GetShapedNuclide.ChemicalForms.First(Function(x) x.Name = formName)
        Return Math.Max(0, form.AllowedInhalationTypes.FindIndex(Function(x) x.InhalationType = InhalationType))
    End Function

    ''' <summary>
    ''' 0 selects the finished inhalation coefficients; any other size the regional ones.
    ''' </summary>
    Public Function GetInhalationChemicalSize() As Decimal
        Return Size
    End Function
#End Region

    ''' <summary>
    ''' The nuclide itself, then its radioactive progeny generation by generation, up to maxChain
    ''' generations (-1: all). A nuclide reached by more than one branch is listed once, with
    ''' the branching fractions of every parent. Progeny take their default forms and no release
    ''' rates.
    ''' </summary>
    Public Function GetDecayChain(ByVal maxChain As Integer) As List(Of Nuclide)
        Dim chain As New List(Of Nuclide) From {Me}
        Dim generation As New List(Of Nuclide) From {Me}
        Dim generationCount As Integer = 0

        Do While generation.Count > 0 And (maxChain < 0 Or generationCount < maxChain)
            generationCount += 1
            Dim nextGeneration As New List(Of Nuclide)
            For Each parent In generation
                Dim parentPosition = chain.IndexOf(parent)
                For Each item In Cap88DatabaseContext.DcfDecayParents.GetOne(parent.Name).Progeny
                    Dim daughter = chain.FirstOrDefault(Function(x) x.Name = item.NuclideName)
                    If daughter Is Nothing Then
                        daughter = New Nuclide(item.NuclideName, 0, True) With {.ChainId = ChainId}
                        chain.Add(daughter)
                        nextGeneration.Add(daughter)
                    End If
                    Do While daughter.BranchingCoefficients.Count <= parentPosition
                        daughter.BranchingCoefficients.Add(0)
                    Loop
                    daughter.BranchingCoefficients(parentPosition) += item.BranchingFraction
                Next
            Next
            generation = nextGeneration
        Loop

        Return chain
    End Function

End Class
End Namespace
