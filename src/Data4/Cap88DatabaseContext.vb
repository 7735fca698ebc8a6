Namespace Data4
''' <summary>
''' Holds one shared instance of each version 4 table; NuclideDefault finds its shaped nuclides
''' through ShapedNuclides here.
''' </summary>
Public Module Cap88DatabaseContext
    Public Property AgriDatas As AgriDatas
    Public Property AgriSources As AgriSources
    Public Property NuclideDefaults As NuclideDefaults
    Public Property UsageRates As UsageRates
    Public Property NuclideIndexes As NuclideIndexes
    Public Property NuclideVaporGasTypes As NuclideVaporGasTypes
    Public Property ElementSpecialFormsCollection As ElementSpecialFormsCollection
    Public Property ShapedNuclides As ShapedNuclides
    Public Property DcfDecayParents As DcfDecayParents

    ''' <summary>
    ''' Runs once, before the first use of any member, so touching one table loads all nine, and an
    ''' exception from any table makes every later use of the module fail.
    ''' </summary>
    Sub New()
        ' Each table reads Cap88DatabaseInits.Cap88Database, which is loaded on its first use.
        AgriDatas = New AgriDatas()
        AgriSources = New AgriSources()
        NuclideDefaults = New NuclideDefaults()
        UsageRates = New UsageRates()
        NuclideIndexes = New NuclideIndexes()
        NuclideVaporGasTypes = New NuclideVaporGasTypes()
        ElementSpecialFormsCollection = New ElementSpecialFormsCollection()
        ShapedNuclides = New ShapedNuclides()
        DcfDecayParents = New DcfDecayParents()
    End Sub
End Module
End Namespace
