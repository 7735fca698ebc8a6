Namespace Dataset3
''' <summary>
''' A version 3 dataset, read only to convert it to version 4. Its text holds each field as a
''' "--name--" label line followed by the field's value line or lines, in any order:
''' one value per line for a list, and one record per line for sources, food sources and
''' nuclides, its fields separated by commas. Booleans are T or F, enums their member names.
''' </summary>
Public Class Dataset

#Region " Properties "
    Public Property FilePrefix As String = ""
    Public Property LastChangedOn As DateTime
    Public Property LastRunOn As DateTime

    Public Property FacilityName As String = ""
    Public Property FacilityAddress1 As String = ""
    Public Property FacilityAddress2 As String = ""
    Public Property FacilityCity As String = ""
    Public Property FacilityState As String = ""
    Public Property FacilityZip As String = ""
    Public Property FacilitySourceCategory As String = ""
    Public Property FacilityEmissionYear As Nullable(Of Integer)
    Public Property FacilityComment1 As String = ""
    Public Property FacilityComment2 As String = ""

    Public Property RunType As DatasetRunType
    Public Property PopulationFileName As String = ""
    ''' <summary>
    ''' One-based: 1 is N, 0 is auto.
    ''' </summary>
    Public Property MaxExposedDirection As Integer
    Public Property MaxExposedMidpoint As Integer
    Public Property Midpoints As New List(Of Integer)
    Public Property Nrads As Integer

    Public Property CreateOrganDoseSummaries As Boolean
    Public Property CreateDoseAndRiskFactors As Boolean
    Public Property CreateConcentrationTable As Boolean
    Public Property CreateChiQTable As Boolean

    Public Property WindFileName As String = ""
    Public Property AnnualPrecipitation As Decimal
    Public Property AnnualAmbientTemperatureCelsius As Decimal
    Public Property LidHeight As Decimal
    Public Property AbsoluteHumidity As Decimal

    Public Property SourceType As DatasetSourceType
    Public Property Sources As New List(Of Source)
    Public Property PlumeType As DatasetPlumeType
    Public Property Plumes As New List(Of Decimal)

    Public Property FoodSourceType As DatasetFoodSourceType
    Public Property FoodSourceVegetable As New FoodSource
    Public Property FoodSourceMilk As New FoodSource
    Public Property FoodSourceMeat As New FoodSource
    Public Property BeefCattleDensity As Decimal
    Public Property MilkCattleDensity As Decimal
    Public Property VegetableCultivatedLandFraction As Decimal

    ''' <summary>
    ''' Days.
    ''' </summary>
    Public Property DecayStep As Decimal
    Public Property BuildUpTime As Decimal
    Public Property LimitChain As Boolean
    Public Property ChainLength As Integer
    Public Property IsRadonOnly As Boolean
    Public Property Nuclides As New List(Of Nuclide)
#End Region

#Region " Data Members "
    ''' <summary>
    ''' Value lines of each label, keyed by the lower-case label with its dashes.
    ''' </summary>
    Private _labelLines As New Dictionary(Of String, List(Of String))
#End Region

#Region " Constructors "
    Public Sub New(ByVal fileText As String)
        ' Carriage returns are removed so that files with CRLF and with LF line ends split into
        ' the same lines. Lines before the first label are ignored.
        Dim label As String = ""
        For Each line As String In fileText.Replace(Chr(13), "").Split(Chr(10))
            Dim text As String = line.Trim
            If text.Length > 4 AndAlso text.StartsWith("--") AndAlso text.EndsWith("--") Then
                label = text.ToLower
                _labelLines(label) = New List(Of String)
            ElseIf label <> "" Then
                _labelLines(label).Add(text)
            End If
        Next

        FilePrefix = GetValue("--fileprefix--")
        LastChangedOn = CDate(GetValue("--lastchangedon--"))
        LastRunOn = CDate(GetValue("--lastrunon--"))

        FacilityName = GetValue("--facilityname--")
        FacilityAddress1 = GetValue("--facilityaddress1--")
        FacilityAddress2 = GetValue("--facilityaddress2--")
        FacilityCity = GetValue("--facilitycity--")
        FacilityState = GetValue("--facilitystate--")
        FacilityZip = GetValue("--facilityzip--")
        FacilitySourceCategory = GetValue("--facilitysourcecategory--")
        Dim emissionYear As String = GetValue("--facilityemissionyear--")
        ' A blank year reads as no value.
        If emissionYear = "" Then FacilityEmissionYear = Nothing Else FacilityEmissionYear = CInt(emissionYear)
        FacilityComment1 = GetValue("--facilitycomment1--")
        FacilityComment2 = GetValue("--facilitycomment2--")

        RunType = [Enum].Parse(GetType(DatasetRunType), GetValue("--runtype--"), True)
        PopulationFileName = GetValue("--populationfilename--")
        MaxExposedDirection = CInt(GetValue("--maxexposeddirection--"))
        MaxExposedMidpoint = CInt(GetValue("--maxexposedmidpoint--"))
        Midpoints = GetLines("--midpoints--").Select(Function(x) CInt(x)).ToList
        Nrads = CInt(GetValue("--nrads--"))

        CreateOrganDoseSummaries = GetValue("--createorgandosesummaries--").ToBoolean
        CreateDoseAndRiskFactors = GetValue("--createdoseandriskfactors--").ToBoolean
        CreateConcentrationTable = GetValue("--createconcentrationtable--").ToBoolean
        CreateChiQTable = GetValue("--createchiqtable--").ToBoolean

        WindFileName = GetValue("--windfilename--")
        AnnualPrecipitation = CDec(GetValue("--annualprecipitation--"))
        AnnualAmbientTemperatureCelsius = CDec(GetValue("--annualambienttemperaturecelsius--"))
        LidHeight = CDec(GetValue("--lidheight--"))
        AbsoluteHumidity = CDec(GetValue("--absolutehumidity--"))

        SourceType = [Enum].Parse(GetType(DatasetSourceType), GetValue("--sourcetype--"), True)
        ' One source per line: height, depth.
        For Each line As String In GetLines("--sources--")
            Dim fields As List(Of String) = GetFields(line)
            Sources.Add(New Source With {.Height = CDec(fields(0)), .Depth = CDec(fields(1))})
        Next
        PlumeType = [Enum].Parse(GetType(DatasetPlumeType), GetValue("--plumetype--"), True)
        Plumes = GetLines("--plumes--").Select(Function(x) CDec(x)).ToList

        FoodSourceType = [Enum].Parse(GetType(DatasetFoodSourceType), GetValue("--foodsourcetype--"), True)
        FoodSourceVegetable = GetFoodSource("--foodsourcevegetable--")
        FoodSourceMilk = GetFoodSource("--foodsourcemilk--")
        FoodSourceMeat = GetFoodSource("--foodsourcemeat--")
        BeefCattleDensity = CDec(GetValue("--beefcattledensity--"))
        MilkCattleDensity = CDec(GetValue("--milkcattledensity--"))
        VegetableCultivatedLandFraction = CDec(GetValue("--vegetablecultivatedlandfraction--"))

        DecayStep = CDec(GetValue("--decaystep--"))
        BuildUpTime = CDec(GetValue("--builduptime--"))
        LimitChain = GetValue("--limitchain--").ToBoolean
        ChainLength = CInt(GetValue("--chainlength--"))
        IsRadonOnly = GetValue("--isradononly--").ToBoolean

        ' One nuclide per line: name, chain id, chemical form, Fms, size, then one release rate
        ' per source.
        For Each line As String In GetLines("--nuclides--")
            Dim fields As List(Of String) = GetFields(line)
            Nuclides.Add(New Nuclide With {.Name = fields(0), _
                                           .ChainId = CInt(fields(1)), _
                                           .ChemicalForm = fields(2), _
                                           .Fms = [Enum].Parse(GetType(NuclideFmsType), fields(3), True), _
                                           .Size = CInt(fields(4)), _
                                           .ReleaseRates = fields.Skip(5).Select(Function(x) CDec(x)).ToList})
        Next
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' The label's non-blank value lines. A missing label stops the reading with its name.
    ''' </summary>
    Private Function GetLines(ByVal label As String) As List(Of String)
        If Not _labelLines.ContainsKey(label) Then Throw New Exception("Version 3 dataset has no " & label & " line")
        Return _labelLines(label).Where(Function(x) x <> "").ToList
    End Function

    ''' <summary>
    ''' The label's first value line, or an empty string when it has none.
    ''' </summary>
    Private Function GetValue(ByVal label As String) As String
        Return GetLines(label).DefaultIfEmpty("").First
    End Function

    Private Function GetFields(ByVal line As String) As List(Of String)
        Return line.Split(","c).Select(Function(x) x.Trim).ToList
    End Function

    ''' <summary>
    ''' One line: fraction home produced, fraction assessment area, fraction imported.
    ''' </summary>
    Private Function GetFoodSource(ByVal label As String) As FoodSource
        Dim fields As List(Of String) = GetFields(GetValue(label))
        Return New FoodSource With {.FractionHomeProduced = CDec(fields(0)), _
                                    .FractionAssessmentArea = CDec(fields(1)), _
                                    .FractionImported = CDec(fields(2))}
    End Function
#End Region

End Class
End Namespace
