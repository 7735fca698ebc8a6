' Holds one dataset's inputs, reads them from a fixed-column text layout in Load, and writes them
' back in the same order in GetFileText. GetFileText also appends a coefficient section that Load
' never reads: usage rates from Cap88DatabaseContext, plus per-nuclide dose and risk rows looked
' up in the Cap88DcfContext tables by the private helpers further down. Load and GetFileText both
' walk a line counter that NextLine pre-increments, so a field added or moved in one must be moved
' identically in the other. ValidationRules feeds the inherited AddViolation and Validate* checks,
' and GetChanges turns the differences between two instances into readable text.
Imports Cap88Pc.Data4
Imports Cap88Pc.Data4.SharedEnums

Namespace Dataset4
''' <summary>
''' Validation messages are collected through the RuleViolations base class; the checks themselves
''' live in the ValidationRules override at the end of the class.
''' </summary>
Public Class Dataset
    Inherits Cap88Pc.Data4.RuleViolations

    ''' <summary>
    ''' Shared read-only defaults. The constructor copies most of them, and GetDefaultValue looks
    ''' them up by field name through reflection, so a field must keep exactly the same name as the
    ''' property it serves.
    ''' </summary>
    Public Structure DefaultValues
        Public Shared ReadOnly AbsoluteHumidity As Decimal = 8
        Public Shared ReadOnly AnnualAmbientTemperature As Decimal = 10
        Public Shared ReadOnly AnnualPrecipitation As Decimal = 100
        Public Shared ReadOnly LidHeight As Decimal = 1000
        ''' <summary>
        ''' Plume, Midpoint and ChainLengthMax are not copied by the constructor; in this class they
        ''' are reached only by name through GetDefaultValue.
        ''' </summary>
        Public Shared ReadOnly Plume As Decimal = 0
        Public Shared ReadOnly RunType As DatasetRunType = DatasetRunType.Population
        ''' <summary>
        ''' Declared Decimal although the BuildUpTime property is Integer; the constructor's
        ''' assignment converts it, and 100 converts exactly.
        ''' </summary>
        Public Shared ReadOnly BuildUpTime As Decimal = 100

        Public Shared ReadOnly FoodSourceType As DatasetFoodSourceType = DatasetFoodSourceType.Urban

        Public Shared ReadOnly Midpoint As Integer = 0

        Public Shared ReadOnly ChainLength As Integer = 0
        Public Shared ReadOnly ChainLengthMax As Integer = 29
        Public Shared ReadOnly DecayStep As Integer = 1
        Public Shared ReadOnly PopulationAge As DatasetPopulationAge = DatasetPopulationAge.Adult

        Public Shared ReadOnly BeefCattleDensity As Decimal = 0
        Public Shared ReadOnly MilkCattleDensity As Decimal = 0
        Public Shared ReadOnly VegetableCultivatedLandFraction As Decimal = 0

    End Structure

    'Whenever you change the steps performed in 'Load' and 'GetFileText', make sure this changes appropriately
    Public Property DatasetVersion As Integer

    Public Property FileNamePrefix As String 'dot or empty string; we set this to a dot to show up at the top of a  sorted list

    ''' <summary>
    ''' Saved with the format "MMM d, yyyy hh:mm tt" and parsed back as DateTime, so seconds are
    ''' lost on a save and reload, and the month name follows the current culture.
    ''' </summary>
    Public Property LastChangedOn As DateTime
    Public Property LastRunOn As DateTime

    Public Property FacilityName As String = ""
    Public Property FacilityAddress1 As String = ""
    Public Property FacilityAddress2 As String = ""
    Public Property FacilityCity As String = ""
    Public Property FacilityZip As String = ""
    Public Property FacilitySourceCategory As String = ""
    ''' <summary>
    ''' Nothing means no year. Load maps a blank line to Nothing, and GetFileText writes an empty
    ''' string for it, so the empty state survives a round trip.
    ''' </summary>
    Public Property FacilityEmissionYear As Nullable(Of Integer)
    Public Property FacilityComment1 As String = ""
    Public Property FacilityComment2 As String = ""


    Public Property RunType As DatasetRunType
    Public Property PopulationFileName As String = ""
    ''' <summary>
    ''' Held zero-based, while the file holds it one-based: Load subtracts 1 and GetFileText adds 1.
    ''' Population runs must leave it at auto, as checked in ValidationRules.
    ''' </summary>
    Public Property MaxExposedDirection As PopulationDirection = PopulationDirection.auto
    ''' <summary>
    ''' Population runs must leave this at 0, as checked in ValidationRules.
    ''' </summary>
    Public Property MaxExposedMidpoint As Integer


    Public Property CreateOrganDoseSummaries As Boolean
    Public Property CreateDoseAndRiskFactors As Boolean
    Public Property CreateConcentrationTable As Boolean
    Public Property CreateChiQTable As Boolean

    ''' <summary>
    ''' Integer here but Decimal in DefaultValues; ValidationRules compares it with 0.5, which for
    ''' an Integer means any value of 0 or less fails.
    ''' </summary>
    Public Property BuildUpTime As Integer
    ''' <summary>
    ''' Carried through Load and GetFileText as a plain integer; nothing else in this class reads
    ''' it.
    ''' </summary>
    Public Property Nrads As Integer
    ''' <summary>
    ''' Load always refills it with exactly 20 entries. GetFileText writes zeros for any missing
    ''' positions, so a list built in code may be shorter.
    ''' </summary>
    Public Property Midpoints As List(Of Integer) = New List(Of Integer)  'should be 20 values

    Public Property PopulationAge As DatasetPopulationAge

    Public Property WindFileName As String = ""
    Public Property AnnualPrecipitation As Decimal
    Public Property AnnualAmbientTemperature As Decimal
    Public Property LidHeight As Decimal
    Public Property AbsoluteHumidity As Decimal

    Public Property SourceType As DatasetSourceType
    Public Property PlumeType As DatasetPlumeType
    Public Property Sources As List(Of Source) = New List(Of Source)

    ''' <summary>
    ''' Load can leave fewer than seven entries because each column is read inside a Try.
    ''' GetFileText pads the line back to seven columns with zeros.
    ''' </summary>
    Public Property Plumes As List(Of Decimal) = New List(Of Decimal)  '7 values for Horizontal/Vertical, 5 doses for buoyant

    Public Property FoodSourceType As DatasetFoodSourceType

    ''' <summary>
    ''' Each of the three food sources holds three fractions. ValidationRules requires each fraction
    ''' to lie in 0 to 1 and the three to total exactly 1.
    ''' </summary>
    Public Property FoodSourceVegetable As FoodSource = New FoodSource
    Public Property FoodSourceMilk As FoodSource = New FoodSource
    Public Property FoodSourceMeat As FoodSource = New FoodSource

    Public Property AgricultureState As String = ""
    Public Property BeefCattleDensity As Decimal
    Public Property MilkCattleDensity As Decimal
    Public Property VegetableCultivatedLandFraction As Decimal


    Public Property DecayStep As Integer
    Public Property ChainLength As Integer
    ''' <summary>
    ''' Each nuclide carries one release rate per entry in Sources, matching the per-source columns
    ''' on its line in the file.
    ''' </summary>
    Public Property Nuclides As List(Of Nuclide) = New List(Of Nuclide)
    ''' <summary>
    ''' When True, GetFileText writes a chain count of 1 and coefficient rows for only the first
    ''' member of each decay chain.
    ''' </summary>
    Public Property IsRadonOnly As Boolean

    ''' <summary>
    ''' Builds a new dataset from DefaultValues. Midpoints, Plumes, Sources and Nuclides start
    ''' empty, and GetFileText pads the fixed-width lines with zeros. DatasetVersion starts at 5;
    ''' only version 4 is flagged by ValidationRules.
    ''' </summary>
    Public Sub New()
        AbsoluteHumidity = Dataset.DefaultValues.AbsoluteHumidity
        AnnualAmbientTemperature = Dataset.DefaultValues.AnnualAmbientTemperature
        AnnualPrecipitation = Dataset.DefaultValues.AnnualPrecipitation
        LidHeight = Dataset.DefaultValues.LidHeight

        RunType = Dataset.DefaultValues.RunType
        BuildUpTime = Dataset.DefaultValues.BuildUpTime

        FoodSourceType = Dataset.DefaultValues.FoodSourceType

        ChainLength = Dataset.DefaultValues.ChainLength
        DecayStep = Dataset.DefaultValues.DecayStep
        PopulationAge = Dataset.DefaultValues.PopulationAge

        BeefCattleDensity = Dataset.DefaultValues.BeefCattleDensity
        MilkCattleDensity = Dataset.DefaultValues.MilkCattleDensity
        VegetableCultivatedLandFraction = Dataset.DefaultValues.VegetableCultivatedLandFraction

        DatasetVersion = 5

        FileNamePrefix = "."
        CreateChiQTable = True
        CreateConcentrationTable = True
        CreateDoseAndRiskFactors = True
        CreateOrganDoseSummaries = True

    End Sub
    ''' <summary>
    ''' Gives a dataset populated entirely from file text; Load sets every stored field, overwriting
    ''' the property initialisers.
    ''' </summary>
    Public Sub New(ByVal fileText$)

        Me.Load(fileText)

    End Sub

    Public Sub Load(ByVal fileText$)

        ' Dropping carriage returns lets files with CRLF and LF endings split the same way;
        ' otherwise a trailing carriage return would stay attached to the last value on each line.
        fileText = fileText.Replace(Chr(13), "")
        Dim lines = fileText.Split(Chr(10)).ToList

        Dim line%

        ' The first line holds version text, which GetFileText writes as the application's
        ' Major.Minor; GetDatasetVersion turns it into the integer kept in DatasetVersion.
        DatasetVersion = Cap88Pc.Conversion.Utilities.GetDatasetVersion(GetColumnValue(Of String)(lines, NextLine(line), 1))

        FileNamePrefix = GetColumnValue(Of String)(lines, NextLine(line), 1)

        LastChangedOn = GetColumnValue(Of DateTime)(lines, NextLine(line), 1)
        LastRunOn = GetColumnValue(Of DateTime)(lines, NextLine(line), 1)

        FacilityName = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilityAddress1 = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilityAddress2 = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilityCity = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilityZip = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilitySourceCategory = GetColumnValue(Of String)(lines, NextLine(line), 1)
        Dim emissionYear = GetColumnValue(Of String)(lines, NextLine(line), 1)
        ' Blank or whitespace-only text means no year; any other text goes through CInt, which
        ' throws if it is not numeric.
        If String.IsNullOrWhiteSpace(emissionYear) Then FacilityEmissionYear = Nothing Else FacilityEmissionYear = CInt(emissionYear)
        FacilityComment1 = GetColumnValue(Of String)(lines, NextLine(line), 1)
        FacilityComment2 = GetColumnValue(Of String)(lines, NextLine(line), 1)

        ' Read as the enum directly, while GetFileText writes it with CInt, so the file holds the
        ' underlying number.
        RunType = GetColumnValue(Of DatasetRunType)(lines, NextLine(line), 1)
        PopulationFileName = GetColumnValue(Of String)(lines, NextLine(line), 1)
        ' GetFileText writes the enum name, so it is parsed back by name; an unrecognised name
        ' makes Enum.Parse throw ArgumentException.
        PopulationAge = CType([Enum].Parse(GetType(DatasetPopulationAge), GetColumnValue(Of String)(lines, NextLine(line), 1)), DatasetPopulationAge)
        BuildUpTime = GetColumnValue(Of Integer)(lines, NextLine(line), 1)
        Nrads = GetColumnValue(Of Integer)(lines, NextLine(line), 1)
        ' Converts the one-based file value to the zero-based enum: a file value of 1 becomes enum
        ' value 0.
        MaxExposedDirection = CType(GetColumnValue(Of Integer)(lines, NextLine(line), 1) - 1, PopulationDirection)
        MaxExposedMidpoint = GetColumnValue(Of Integer)(lines, NextLine(line), 1)

        Midpoints.Clear()
        ' The counter is advanced once, and then all twenty midpoints are taken from that one line
        ' at columns m*10+1; for example, m = 19 reads columns 191 to 200.
        NextLine(line)
        For m As Integer = 0 To 19
            Midpoints.Add(GetColumnValue(Of Integer)(lines, line, m * 10 + 1, 10))
        Next

        NextLine(line)
        ' The four output flags share one line in 10-character columns. Only text equal to "T"
        ' yields True; anything else, including blank, yields False.
        CreateOrganDoseSummaries = GetColumnValue(Of String)(lines, line, 1, 10) = "T"
        CreateDoseAndRiskFactors = GetColumnValue(Of String)(lines, line, 11, 10) = "T"
        CreateConcentrationTable = GetColumnValue(Of String)(lines, line, 21, 10) = "T"
        CreateChiQTable = GetColumnValue(Of String)(lines, line, 31, 10) = "T"

        WindFileName = GetColumnValue(Of String)(lines, NextLine(line), 1)

        AnnualPrecipitation = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)
        AnnualAmbientTemperature = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)
        LidHeight = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)
        AbsoluteHumidity = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)

        SourceType = GetColumnValue(Of DatasetSourceType)(lines, NextLine(line), 1)
        ' sourceCount sets how many height and depth columns are read and how many release-rate
        ' columns each nuclide line holds.
        Dim sourceCount = GetColumnValue(Of Integer)(lines, NextLine(line), 1)

        NextLine(line)
        ' Heights sit on one line and depths on the next. The depth line index is computed without
        ' moving the counter, so the extra NextLine after the loop is what steps past the depth
        ' line.
        Dim sourceDepthLine = line + 1
        'read Height and Depth values together
        Sources.Clear()
        For s As Integer = 0 To sourceCount - 1
            Sources.Add(New Source With {.Height = GetColumnValue(Of Decimal)(lines, line, s * 10 + 1, 10), _
                                                   .Depth = GetColumnValue(Of Decimal)(lines, sourceDepthLine, s * 10 + 1, 10)})
        Next

        NextLine(line)

        ' The plume type is followed by a line of up to seven 10-character plume columns.
        PlumeType = GetColumnValue(Of DatasetPlumeType)(lines, NextLine(line), 1)
        NextLine(line)
        Plumes.Clear()
        For p = 0 To 6
            ' A column that is missing or not numeric is skipped without a placeholder, so later
            ' plume values move to lower indexes and Plumes ends up shorter.
            Try
                Plumes.Add(GetColumnValue(Of Decimal)(lines, line, p * 10 + 1, 10))
            Catch ex As Exception

            End Try
        Next

        FoodSourceType = GetColumnValue(Of DatasetFoodSourceType)(lines, NextLine(line), 1)

        ' The three food source lines come in the order vegetable, milk, meat, each holding
        ' home-produced, assessment-area and imported fractions at columns 1, 11 and 21.
        NextLine(line)
        FoodSourceVegetable.FractionHomeProduced = GetColumnValue(Of Decimal)(lines, line, 1, 10)
        FoodSourceVegetable.FractionAssessmentArea = GetColumnValue(Of Decimal)(lines, line, 11, 10)
        FoodSourceVegetable.FractionImported = GetColumnValue(Of Decimal)(lines, line, 21, 10)

        NextLine(line)
        FoodSourceMilk.FractionHomeProduced = GetColumnValue(Of Decimal)(lines, line, 1, 10)
        FoodSourceMilk.FractionAssessmentArea = GetColumnValue(Of Decimal)(lines, line, 11, 10)
        FoodSourceMilk.FractionImported = GetColumnValue(Of Decimal)(lines, line, 21, 10)

        NextLine(line)
        FoodSourceMeat.FractionHomeProduced = GetColumnValue(Of Decimal)(lines, line, 1, 10)
        FoodSourceMeat.FractionAssessmentArea = GetColumnValue(Of Decimal)(lines, line, 11, 10)
        FoodSourceMeat.FractionImported = GetColumnValue(Of Decimal)(lines, line, 21, 10)

        AgricultureState = GetColumnValue(Of String)(lines, NextLine(line), 1)
        BeefCattleDensity = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)
        MilkCattleDensity = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)
        VegetableCultivatedLandFraction = GetColumnValue(Of Decimal)(lines, NextLine(line), 1)

        DecayStep = GetColumnValue(Of Integer)(lines, NextLine(line), 1)
        ChainLength = GetColumnValue(Of Integer)(lines, NextLine(line), 1)
        ' Stored as "T" or another value; only "T" sets radon-only mode.
        IsRadonOnly = GetColumnValue(Of String)(lines, NextLine(line), 1) = "T"

        ' One line per released nuclide follows this count.
        Dim nuclideCount = GetColumnValue(Of Integer)(lines, NextLine(line), 1)
        Nuclides.Clear()

        For n As Integer = 0 To nuclideCount - 1

            NextLine(line)

            ' Nuclide line layout: chain id at 1, name at 11, chemical form in 40 characters at
            ' 21, inhalation type at 61, size at 71, then one 10-character release rate per source
            ' from column 81.
            Dim chainId = GetColumnValue(Of Integer)(lines, line, 1, 10)
            Dim name = GetColumnValue(Of String)(lines, line, 11, 10)
            ' Form text is normalised through ConvertNucForm before it is stored.
            Dim chemicalForm = ConvertNucForm(GetColumnValue(Of String)(lines, line, 21, 40))
            Dim inhalationType = GetColumnValue(Of String)(lines, line, 61, 10)
            Dim size = GetColumnValue(Of Decimal)(lines, line, 71, 10)

            Dim nuclide = New Nuclide(name, sourceCount, True) With {.ChainId = chainId,
                                                                  .ChemicalForm = chemicalForm,
                                                                  .InhalationType = inhalationType,
                                                                  .Size = size}

            ' Whatever release rates the constructor created are discarded and replaced with the
            ' values on the line.
            nuclide.ReleaseRates.Clear()
            For r As Integer = 0 To sourceCount - 1
                ' Release rate r starts at column r*10+81; the second source (r = 1) is read from
                ' column 91, matching the (s+8)*10+1 position used in GetFileText.
                nuclide.ReleaseRates.Add(GetColumnValue(Of Decimal)(lines, line, r * 10 + 81, 10))
            Next

            Nuclides.Add(nuclide)

        Next

    End Sub

    ''' <summary>
    ''' Returns the input unchanged unless it contains "Carbone", in which case the fixed carbon
    ''' dioxide label is returned.
    ''' </summary>
    Private Function ConvertNucForm(inValue$) As String
        Dim result = inValue

        If inValue.Contains("Carbone") Then result = "Carbon Dioxide (CO2)"
        Return result
    End Function

    ''' <summary>
    ''' Pre-increments the caller's counter through ByRef and returns the new value, so one call can
    ''' both advance the position and supply it as an argument. Calling it as a plain statement just
    ''' moves to the next line.
    ''' </summary>
    Private Function NextLine(ByRef line As Integer) As Integer
        line += 1
        Return line
    End Function

    ''' <summary>
    ''' Builds the full dataset text. The first part mirrors Load field for field. Then comes an
    ''' output-only coefficient section: usage rates, dose and risk organ name lines, and for each
    ''' released nuclide a chain count followed by ten lines per written chain member. The lines are
    ''' joined with Environment.NewLine and a trailing newline is added.
    ''' </summary>
    Public Function GetFileText$()

        Dim lines As New List(Of String)

        Dim line As Integer
        ' The version written comes from the running application's ProductVersion, not from
        ' DatasetVersion, and Load converts this text back into DatasetVersion.
        Dim version As Version = New Version(Application.ProductVersion)

        SetColumnValue(lines, NextLine(line), 1, version.Major & "." & version.Minor, Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, FileNamePrefix, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, LastChangedOn.ToString("MMM d, yyyy hh:mm tt"), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, LastRunOn.ToString("MMM d, yyyy hh:mm tt"), Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, FacilityName, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityAddress1, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityAddress2, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityCity, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityZip, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilitySourceCategory, Justfication.Left)
        ' A year with no value is written as an empty string, which Load reads back as Nothing.
        SetColumnValue(lines, NextLine(line), 1, If(FacilityEmissionYear.HasValue, FacilityEmissionYear, ""), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityComment1, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, FacilityComment2, Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, CInt(RunType), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, PopulationFileName, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, PopulationAge.ToString, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, BuildUpTime, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, Nrads, Justfication.Left)
        ' Reverses the -1 applied in Load, so enum value 0 is written as 1.
        SetColumnValue(lines, NextLine(line), 1, CInt(MaxExposedDirection) + 1, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, MaxExposedMidpoint, Justfication.Left)

        NextLine(line)
        For m As Integer = 0 To 19
            ' Missing midpoints are written as 0, so the line always has twenty columns for Load
            ' to read.
            If m > Midpoints.Count - 1 Then
                SetColumnValue(lines, line, m * 10 + 1, 10, 0, Justfication.Left)
            Else
                SetColumnValue(lines, line, m * 10 + 1, 10, Midpoints(m), Justfication.Left)
            End If
        Next

        NextLine(line)
        SetColumnValue(lines, line, 1, 10, CreateOrganDoseSummaries.ToBooleanString("TF"), Justfication.Left)
        SetColumnValue(lines, line, 11, 10, CreateDoseAndRiskFactors.ToBooleanString("TF"), Justfication.Left)
        SetColumnValue(lines, line, 21, 10, CreateConcentrationTable.ToBooleanString("TF"), Justfication.Left)
        SetColumnValue(lines, line, 31, 10, CreateChiQTable.ToBooleanString("TF"), Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, WindFileName, Justfication.Left)
        ' Fixed two-decimal formatting rounds on save; for example, 10.256 is written as 10.26 and
        ' reloads as 10.26.
        SetColumnValue(lines, NextLine(line), 1, AnnualPrecipitation.ToString("0.00"), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, AnnualAmbientTemperature.ToString("0.00"), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, LidHeight.ToString("0.00"), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, AbsoluteHumidity.ToString("0.00"), Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, CInt(SourceType), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, Sources.Count, Justfication.Left)

        ' Heights on one line, then depths on the next, in the same column positions; Load reads
        ' the second line as its depth line.
        NextLine(line)
        For s As Integer = 0 To Sources.Count - 1
            SetColumnValue(lines, line, s * 10 + 1, 10, Sources(s).Height.ToScientific, Justfication.Left)
        Next
        NextLine(line)
        For s As Integer = 0 To Sources.Count - 1
            SetColumnValue(lines, line, s * 10 + 1, 10, Sources(s).Depth.ToScientific, Justfication.Left)
        Next

        SetColumnValue(lines, NextLine(line), 1, CInt(PlumeType), Justfication.Left)
        NextLine(line)
        ' Seven columns are always written, with zeros in place of any missing plume values.
        For p As Int16 = 0 To 6
            If p > Plumes.Count - 1 Then
                SetColumnValue(lines, line, p * 10 + 1, 10, 0.ToScientific, Justfication.Left)
            Else
                SetColumnValue(lines, line, p * 10 + 1, 10, Plumes.Item(p).ToScientific, Justfication.Left)
            End If

        Next

        SetColumnValue(lines, NextLine(line), 1, FoodSourceType, Justfication.Left)

        NextLine(line)
        ' Fractions are written with four decimals, so any finer precision is rounded before
        ' ValidationRules sees the reloaded values.
        SetColumnValue(lines, line, 1, 10, FoodSourceVegetable.FractionHomeProduced.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 11, 10, FoodSourceVegetable.FractionAssessmentArea.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 21, 10, FoodSourceVegetable.FractionImported.ToString("0.0000"), Justfication.Left)

        NextLine(line)
        SetColumnValue(lines, line, 1, 10, FoodSourceMilk.FractionHomeProduced.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 11, 10, FoodSourceMilk.FractionAssessmentArea.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 21, 10, FoodSourceMilk.FractionImported.ToString("0.0000"), Justfication.Left)

        NextLine(line)
        SetColumnValue(lines, line, 1, 10, FoodSourceMeat.FractionHomeProduced.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 11, 10, FoodSourceMeat.FractionAssessmentArea.ToString("0.0000"), Justfication.Left)
        SetColumnValue(lines, line, 21, 10, FoodSourceMeat.FractionImported.ToString("0.0000"), Justfication.Left)

        ' A Nothing state is written as an empty string.
        SetColumnValue(lines, NextLine(line), 1, If(AgricultureState, ""), Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, BeefCattleDensity.ToScientific, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, MilkCattleDensity.ToScientific, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, VegetableCultivatedLandFraction.ToScientific, Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, DecayStep, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, ChainLength, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, IsRadonOnly.ToBooleanString("TF"), Justfication.Left)

        SetColumnValue(lines, NextLine(line), 1, Nuclides.Count, Justfication.Left)

        For nr As Integer = 0 To Nuclides.Count - 1
            NextLine(line)
            With Nuclides(nr)
                SetColumnValue(lines, line, 1, 10, .ChainId, Justfication.Left)
                SetColumnValue(lines, line, 11, 10, .Name, Justfication.Left)
                SetColumnValue(lines, line, 21, 40, .ChemicalForm, Justfication.Left)
                SetColumnValue(lines, line, 61, 10, .InhalationType, Justfication.Left)
                SetColumnValue(lines, line, 71, 10, .Size.ToString("0.0000"), Justfication.Left)

                For s As Integer = 0 To .ReleaseRates.Count - 1
                    ' (s+8)*10+1 gives 81 for the first source and 91 for the second, the same
                    ' columns Load reads with r*10+81.
                    SetColumnValue(lines, line, ((s + 8) * 10) + 1, 10, .ReleaseRates(s).ToScientific, Justfication.Left)
                Next
            End With
        Next

#Region "Coefficients"

        ' From here on the lines are output only; Load stops after the nuclide lines. The usage
        ' rates for the selected age go on a single line in six 10-character columns.
        Dim usageRates As UsageRate = Cap88DatabaseContext.UsageRates.GetOne(PopulationAge)

        NextLine(line)
        SetColumnValue(lines, line, 1, 10, usageRates.TotalVegetables, Justfication.Left)
        SetColumnValue(lines, line, 11, 10, usageRates.TotalDairy, Justfication.Left)
        SetColumnValue(lines, line, 21, 10, usageRates.TotalMilk, Justfication.Left)
        SetColumnValue(lines, line, 31, 10, usageRates.TotalMeat, Justfication.Left)
        SetColumnValue(lines, line, 41, 10, usageRates.DrinkingWater, Justfication.Left)
        SetColumnValue(lines, line, 51, 10, usageRates.Inhalation, Justfication.Left)

        ' The number of age enum members is the stride between chemical-form blocks in the
        ' age-ordered table lookups below.
        Dim ageCount As Integer = [Enum].GetValues(GetType(DatasetPopulationAge)).GetLength(0)

        'Get the age-specific constants
        Dim ageDays As Integer
        Dim coefficientLinePosition As Integer
        Dim ageNameExt = ""
        Dim yearDecimal As Decimal
        ' Maps the selected age to its age in days (used to match DcfInhDose rows and the
        ' remainder organ masses), its line position within a form block, and the age header text
        ' used in DcfDcfPak2Dep. Any other value leaves 0 and an empty name.
        Select Case PopulationAge
            Case DatasetPopulationAge.Infant
                ageDays = 100
                coefficientLinePosition = 0
                ageNameExt = "Infant"
                yearDecimal = 0.024
            Case DatasetPopulationAge.One
                ageDays = 365
                coefficientLinePosition = 1
                ageNameExt = "1year"
                yearDecimal = 0.024
            Case DatasetPopulationAge.Five
                ageDays = 1825
                coefficientLinePosition = 2
                ageNameExt = "5year"
                yearDecimal = 0.105
            Case DatasetPopulationAge.Ten
                ageDays = 3650
                coefficientLinePosition = 3
                ageNameExt = "10year"
                yearDecimal = 0.105
            Case DatasetPopulationAge.Fifteen
                ageDays = 5475
                coefficientLinePosition = 4
                ageNameExt = "15year"
                yearDecimal = 0.142
            Case DatasetPopulationAge.Adult
                ageDays = 7300
                coefficientLinePosition = 5
                ageNameExt = "Adult"
                yearDecimal = 0.729
        End Select

        'Get a string of 35 coefficient values in all zeros for the processor
        Dim zeroDoseLine = ""

        'Get the dose organ list and the risk organ list
        Dim doseOrganList = GetDoseOrganList.Trim
        ' Collapsing runs of spaces: each Replace pass shortens every run, so ten passes reduce
        ' any realistic run to a single space.
        Dim riskOrganList = GetRiskOrganList.Trim


        For m As Integer = 1 To 10
            doseOrganList = doseOrganList.Replace("  ", " ")
            riskOrganList = riskOrganList.Replace("  ", " ")
        Next

        'hardcoded 35 values for organ doses
        For a = 1 To 35
            ' Builds 35 zero tokens with a trailing space; ConvertCoefficientLine trims before
            ' splitting, and after dropping nine organs the zero row has 26 columns.
            zeroDoseLine += "0.000E+00 "
        Next

        'hardcoded 15 values for organ risk values, every ingestion, when in 'default state'
        Dim zeroRiskLine = ""
        ' Fifteen zeros, one per risk organ; RiskAny rows keep all of their values.
        For a = 1 To 15
            zeroRiskLine += "0.000E+00 "
        Next


        ' Organ name header lines, written with the unneeded dose organs already removed so they
        ' line up with the coefficient rows below.
        SetColumnValue(lines, NextLine(line), 1, GetDoseOrganList, Justfication.Left)
        SetColumnValue(lines, NextLine(line), 1, GetRiskOrganList, Justfication.Left)

        Dim currentNuclide As Nuclide
        ' For each released nuclide: a line with its decay chain count (1 in radon-only mode),
        ' then for each written chain member a property line, a branching line, ingestion and
        ' inhalation dose lines, two external-dose lines and four risk lines.
        For n As Integer = 0 To Nuclides.Count - 1

            currentNuclide = Nuclides(n)

            NextLine(line)

            If IsRadonOnly Then
                SetColumnValue(lines, line, 1, 10, 1, Justfication.Left)
            Else
                SetColumnValue(lines, line, 1, 10, currentNuclide.GetDecayChain(ChainLength).Count, Justfication.Left)
            End If

            ' GetDecayChain is evaluated again each time it is used here; the loop covers the
            ' whole chain even in radon-only mode, where only d = 0 is written.
            For d As Integer = 0 To currentNuclide.GetDecayChain(ChainLength).Count - 1

                If Not IsRadonOnly Or (IsRadonOnly And d = 0) Then

                    Dim currentChainItem = currentNuclide.GetDecayChain(ChainLength).Item(d)

#Region "Doseorgans.dat"

                    Dim ingsDatLine = ""
                    Dim ingGiScaling As Decimal

                    'set default values (handling age??)
                    If currentChainItem.NuclideIndex.HasIngestionChemicalForms Then

                        Dim ingChemFormOffset As Integer = currentChainItem.GetIngestionChemicalFormOffset()
                        ' Rows are grouped by chemical form, with one row per age in each group.
                        ' For example, with DcfIngsDat = 40, form offset 1, six ages and Adult
                        ' (position 5), fpos = 40 + 6 + 5 = 51; the -1 turns that one-based row
                        ' number into list index 50.
                        Dim fpos As Integer = currentChainItem.NuclideIndex.DcfIngsDat + ingChemFormOffset * ageCount + coefficientLinePosition

                        'read the scaling value from the DcfIngsDat line
                        ingGiScaling = CType(Cap88DcfContext.DcfDcfIngsDat(fpos - 1).Substring(13, 7), Decimal)

                        'read the 50 coefficents of the DcfIngsDat line starting at the effective bone line
                        ingsDatLine = ConvertCoefficientLine(Cap88DcfContext.DcfDcfIngsDat(fpos - 1).Substring(21), Dataset.CoefficientOrganSource.DcfIngsDat)

                    Else
                        ' Without ingestion chemical forms, the GI scaling comes from the chain
                        ' item itself and the dose row is all zeros.
                        ingGiScaling = currentChainItem.GastrointestinalIngestion
                        ingsDatLine = ConvertCoefficientLine(zeroDoseLine, Dataset.CoefficientOrganSource.DcfIngsDat)
                    End If

#End Region

#Region "vapor.dat"

                    Dim vaporDatLineInh = ""
                    Dim defaultInhalationValue$ = ""

                    'get default value (handling age??)
                    Dim inhalationScaling As Decimal
                    Dim hdbLineNumber As Integer = 0

                    If currentChainItem.NuclideIndex.HasInhalationOrVaporGasChemicalForms Then

                        Dim chemFormOffset As Integer = currentChainItem.GetInhalationChemicalFormOffset()
                        Dim chemFormParticleTypeOffset As Integer = currentChainItem.GetInhalationChemicalFormTypeOffset()

                        ' A zero size uses the DcfInhDose row located by name, form and age; any
                        ' other size combines the regional hdb tables through GetDoseInhalation.
                        If currentChainItem.GetInhalationChemicalSize = 0D Then

                            hdbLineNumber = GetDCHLineForNuclide(currentChainItem.Name, chemFormOffset, ageDays)
                            defaultInhalationValue = Cap88DcfContext.DcfInhDose(hdbLineNumber).Substring(15, 7)

                            vaporDatLineInh = ConvertCoefficientLine(Cap88DcfContext.DcfInhDose(hdbLineNumber).Substring(23), Dataset.CoefficientOrganSource.DcfVaporDat)

                        Else
                            ' hdb rows come in form blocks, each holding three particle types, and
                            ' each type holds one row per age. For example, Hdb = 100, form offset
                            ' 1, type offset 2, six ages, Adult: 100 + 18 + 12 + 5 = 135.
                            hdbLineNumber = currentChainItem.NuclideIndex.Hdb + chemFormOffset * ageCount * 3 + chemFormParticleTypeOffset * ageCount + coefficientLinePosition
                            ' GetDoseInhalation also fills defaultInhalationValue through its
                            ' ByRef parameter, which the conversion below depends on.
                            vaporDatLineInh = ConvertCoefficientLine(GetDoseInhalation(ageNameExt, currentChainItem.GetInhalationChemicalSize(), hdbLineNumber, ageDays, defaultInhalationValue), Dataset.CoefficientOrganSource.Hdb)
                        End If

                    Else
                        'return the 35 zeros
                        defaultInhalationValue = currentChainItem.DefaultInhalation
                        ' Without inhalation or vapour forms, the scaling comes from the chain
                        ' item and the dose row is all zeros.
                        vaporDatLineInh = ConvertCoefficientLine(zeroDoseLine, Dataset.CoefficientOrganSource.DcfVaporDat)
                    End If

                    ' Every branch above assigns the text before this conversion; text that is not
                    ' numeric makes CType throw InvalidCastException.
                    inhalationScaling = CType(defaultInhalationValue, Decimal)

#End Region

                    ' Property line: name at 1, chemical form in 40 characters at 11, then
                    ' 10-character columns from 51 through 161 for type, size, half-life,
                    ' deposition, scavenging, removal, the two scalings and the four transfer
                    ' factors.
                    NextLine(line)
                    SetColumnValue(lines, line, 1, 10, currentChainItem.Name, Justfication.Left)
                    SetColumnValue(lines, line, 11, 40, currentChainItem.ChemicalForm, Justfication.Left)
                    SetColumnValue(lines, line, 51, 10, currentChainItem.InhalationType, Justfication.Left)
                    SetColumnValue(lines, line, 61, 10, currentChainItem.Size.ToString("0.0000"), Justfication.Left)

                    SetColumnValue(lines, line, 71, 10, currentChainItem.HalfLifeInSeconds.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 81, 10, currentChainItem.DepositionVelocity.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 91, 10, currentChainItem.ScavengingCoefficient.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 101, 10, currentChainItem.SurfaceRemovalRateConstant.ToScientific, Justfication.Left)

                    SetColumnValue(lines, line, 111, 10, inhalationScaling.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 121, 10, ingGiScaling.ToScientific, Justfication.Left)

                    SetColumnValue(lines, line, 131, 10, currentChainItem.BeefXfer.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 141, 10, currentChainItem.MilkXfer.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 151, 10, currentChainItem.VegetableXfer.ToScientific, Justfication.Left)
                    SetColumnValue(lines, line, 161, 10, currentChainItem.ForageXfer.ToScientific, Justfication.Left)

                    'Branching Coefficients (30)
                    NextLine(line)
                    Dim branchingCoefficients = currentChainItem.BranchingCoefficients
                    ' Always thirty columns: missing coefficients are written as zero, and any
                    ' beyond thirty are not written.
                    For bc As Integer = 0 To 29
                        Dim linevalue As Decimal = 0
                        If bc < branchingCoefficients.Count Then linevalue = branchingCoefficients(bc)

                        SetColumnValue(lines, line, bc * 10 + 1, 10, linevalue.ToScientific, Justfication.Left)
                    Next

                    NextLine(line)
                    SetColumnValue(lines, line, 1, ingsDatLine, Justfication.Left)

                    NextLine(line)
                    SetColumnValue(lines, line, 1, vaporDatLineInh, Justfication.Left)


#Region "Fgr12iii.dat"
                    NextLine(line)
                    ' Fgr12iiiDat is a one-based row number into both Fgr12iii tables; the first 8
                    ' characters of each row are skipped and the rest is remapped by
                    ' ConvertCoefficientLine.
                    SetColumnValue(lines, line, 1, ConvertCoefficientLine(Cap88DcfContext.DcfFgr12iii1Dat(currentChainItem.NuclideIndex.Fgr12iiiDat - 1).Substring(8), Dataset.CoefficientOrganSource.Fgr12iii), Justfication.Left)
                    NextLine(line)
                    SetColumnValue(lines, line, 1, ConvertCoefficientLine(Cap88DcfContext.DcfFgr12iii3Dat(currentChainItem.NuclideIndex.Fgr12iiiDat - 1).Substring(8), Dataset.CoefficientOrganSource.Fgr12iii), Justfication.Left)
#End Region

#Region "Risk.dat"

                    NextLine(line)
                    'riskingsrbs
                    Dim ingstionRisk As String = ""
                    If currentChainItem.NuclideIndex.HasIngestionChemicalForms Then
                        Dim formOffset = currentChainItem.GetIngestionChemicalFormOffset
                        ' Trace: DcfIngsRbs = 10 with form offset 1 gives 10 + 30 + 15 = 55, so
                        ' GetIngestionRisks reads rows 55 to 69 at column 35 + 4*9 = 71.
                        Dim riskStartLine = currentChainItem.NuclideIndex.DcfIngsRbs + formOffset * 30 + 15

                        ingstionRisk = ConvertCoefficientLine(GetIngestionRisks(riskStartLine, 4), Dataset.CoefficientOrganSource.RiskAny)
                    Else
                        'return the 15 zeros
                        ingstionRisk = ConvertCoefficientLine(zeroRiskLine, Dataset.CoefficientOrganSource.RiskAny)
                    End If

                    SetColumnValue(lines, line, 1, ingstionRisk, Justfication.Left)

                    NextLine(line)
                    Dim riskinhalationrbs As String = ""

                    Dim riskRbsLine As Integer = 0
                    If currentChainItem.NuclideIndex.HasInhalationOrVaporGasChemicalForms Then

                        Dim formOffset = currentChainItem.GetInhalationChemicalFormOffset
                        Dim formParticleTypeOffset = currentChainItem.GetInhalationChemicalFormTypeOffset

                        ' Locates the risk block for the form and particle type, then reads 15
                        ' rows at column 29 + 4*9 = 65 with an age factor of 1.
                        riskRbsLine = GetDCRiskLineForNuclide(currentChainItem.NuclideIndex.Rbs, formOffset, formParticleTypeOffset)
                        riskinhalationrbs = ConvertCoefficientLine(GetRiskInhalation(4, 1D, currentChainItem.GetInhalationChemicalSize(), riskRbsLine), Dataset.CoefficientOrganSource.RiskAny)
                    Else
                        'return the 15 zeros
                        riskinhalationrbs = ConvertCoefficientLine(zeroRiskLine, Dataset.CoefficientOrganSource.RiskAny)
                    End If

                    SetColumnValue(lines, line, 1, riskinhalationrbs, Justfication.Left)


                    NextLine(line)
                    ' External risks come from two consecutive 15-row blocks, the second starting
                    ' 15 rows after the first, both at column 30 + 4*9 = 66.
                    Dim extRisksText As String = ConvertCoefficientLine(GetExtRisks(currentChainItem.NuclideIndex.ExtRisksRbs, 4), Dataset.CoefficientOrganSource.RiskAny)
                    SetColumnValue(lines, line, 1, extRisksText, Justfication.Left)

                    NextLine(line)
                    Dim extRisksTextAnnual As String = ConvertCoefficientLine(GetExtRisks(currentChainItem.NuclideIndex.ExtRisksRbs + 15, 4), Dataset.CoefficientOrganSource.RiskAny)
                    SetColumnValue(lines, line, 1, extRisksTextAnnual, Justfication.Left)

#End Region

                End If
            Next

        Next
#End Region


        Return String.Join(Environment.NewLine, lines) & Environment.NewLine

    End Function

    ''' <summary>
    ''' Converts the one-based startLine to a zero-based index, skips chemFormOffset form blocks,
    ''' then skips formTypeOffset blocks of 15 rows, and adds 1 to return a one-based row. A form
    ''' whose row has "F" at index 8 spans 45 rows, and any other form spans 15. Example: startLine
    ''' 101, offset 1, first form "F", type offset 1 gives 100 + 45 + 15 + 1 = 161.
    ''' </summary>
    Private Function GetDCRiskLineForNuclide(startLine%, chemFormOffset%, formTypeOffset%) As Integer

        'cap88's riskinhalationrbs05-09.do file uses '6' for lines per nuclide; this is incorrect.
        'Should use 15 lines for each nuclide (based on Dose values)
        Dim lineInFile = startLine - 1

        ' With an offset of zero or less the loop is skipped. Otherwise it runs exactly
        ' chemFormOffset times, because formCounter is checked after each step.
        Dim chemFormActive = chemFormOffset <= 0
        Dim formCounter = 0

        Do While Not chemFormActive

            If Cap88DcfContext.DcfInhRsk(lineInFile).Substring(8, 1) = "F" Then
                lineInFile = lineInFile + 45  'there are 3 lines per organ (3 * 15)
            Else
                lineInFile = lineInFile + 15
            End If
            formCounter += 1
            If formCounter = chemFormOffset Then chemFormActive = True


        Loop

        lineInFile = lineInFile + formTypeOffset * 15 + 1

        Return lineInFile
    End Function

    ''' <summary>
    ''' Returns a zero-based DcfInhDose index, used directly without -1. It scans for the first row
    ''' whose first 8 characters, right-trimmed, equal the name, and throws if none matches. It then
    ''' skips form blocks of 18 rows when index 13 holds "F" and 6 rows otherwise, and walks forward
    ''' until the age in characters 8 to 11 equals ageInDays.
    ''' </summary>
    Private Function GetDCHLineForNuclide(name As String, chemFormOffset As Integer, ageInDays As Integer) As Integer

        Dim lineInFile As Integer = 0

        Dim nuclideInDcfInhDose = False
        Dim formCounter As Integer = 0
        Dim formFinished = chemFormOffset <= 0

        Do
            If RTrim(Left(Cap88DcfContext.DcfInhDose.Item(lineInFile), 8)) = name Then
                nuclideInDcfInhDose = True
            Else
                lineInFile += 1
            End If
        Loop While lineInFile < Cap88DcfContext.DcfInhDose.Count And Not nuclideInDcfInhDose

        If Not nuclideInDcfInhDose Then Throw New Exception("did not find nuclide of proper form")

        Do While Not formFinished
            If Cap88DcfContext.DcfInhDose.Item(lineInFile).Substring(13, 1) = "F" Then
                lineInFile += (6 + 12) 'f
            Else
                lineInFile += (6 + 0) 'fp or bound
            End If

            formCounter += 1
            If formCounter = chemFormOffset Then formFinished = True
        Loop

        Dim ageFound = False
        Do While Not ageFound
            If Integer.Parse(LTrim(Cap88DcfContext.DcfInhDose(lineInFile).Substring(8, 4))) = ageInDays Then
                ageFound = True
            Else
                lineInFile += 1
            End If
        Loop

        Return lineInFile
    End Function

    ''' <summary>
    ''' Finds the DcfDcfPak2Dep header for the age name (case-insensitive), locates the requested
    ''' size on the next line by its scientific text, and reads nine 9-character regional factors
    ''' below it in that column. Each of the nine regional hdb rows is scaled by its factor, and the
    ''' scaled rows are summed organ by organ; the remainder and effective values are then appended.
    ''' The size must match the table text exactly as ToScientific prints it.
    ''' </summary>
    Private Function GetDoseInhalation(dcfPak2DepAge$, size As Decimal, hdbLine As Integer, ageInDays As Integer, ByRef defaultInhalationValue$) As String
        Dim rmorgvalue(8) As Decimal

        If size = 0 Then Throw New Exception("should not have made it here with a zero size")
        Dim lineAtSize As Integer = Cap88DcfContext.DcfDcfPak2Dep.FindIndex(Function(x) x.Substring(0, 10).Trim.ToLower = dcfPak2DepAge.ToLower)
        lineAtSize += 1
        Dim sizeStringposition As Integer = Cap88DcfContext.DcfDcfPak2Dep.Item(lineAtSize).ToLower.IndexOf(size.ToScientific.ToLower)

        For x = 0 To 8
            lineAtSize += 1
            rmorgvalue(x) = CDec(Cap88DcfContext.DcfDcfPak2Dep.Item(lineAtSize).Substring(sizeStringposition, 9))
        Next

        'process effective masses
        Dim organList As New List(Of List(Of Decimal))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfAiHdb(hdbLine - 1), rmorgvalue(0), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbeGelHdb(hdbLine - 1), rmorgvalue(1), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbeSolHdb(hdbLine - 1), rmorgvalue(2), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbeSeqHdb(hdbLine - 1), rmorgvalue(3), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbiGelHdb(hdbLine - 1), rmorgvalue(4), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbiSolHdb(hdbLine - 1), rmorgvalue(5), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfBbiSeqHdb(hdbLine - 1), rmorgvalue(6), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfEt1Hdb(hdbLine - 1), rmorgvalue(7), ageInDays))
        organList.Add(GetDoseInhalationOrganValues(Cap88DcfContext.DcfEt2Hdb(hdbLine - 1), rmorgvalue(8), ageInDays))

        ' The scaling returned to the caller comes from the Et1 row, characters 15 to 21.
        defaultInhalationValue = Cap88DcfContext.DcfEt1Hdb(hdbLine - 1).Substring(15, 7)

        Dim organSums As New List(Of Decimal)
        For o As Integer = 0 To organList(0).Count - 1
            ' Copies the loop index for the lambda. Each organ sum is AI[o]*f0 + BBe gel[o]*f1 +
            ' ... + ET2[o]*f8.
            Dim x = o
            organSums.Add(organList.Select(Function(y) y(x)).Sum())
        Next

        AddDoseInhalationOrganRemainingEffectiveValue(organSums, ageInDays)

        Dim result = ""
        For o As Integer = 0 To organSums.Count - 1

            result += organSums(o).ToScientific & " "
        Next

        Return result.Trim
    End Function

    ''' <summary>
    ''' Skips the 23-character name prefix, converts each whitespace-separated token and multiplies
    ''' it by the regional factor. The values must be separated by single characters, because an
    ''' empty token would fail CDec.
    ''' </summary>
    Private Function GetDoseInhalationOrganValues(lineText$, ageCoefficient As Decimal, ageInDays As Integer) As List(Of Decimal)

        'trim off the organ name
        lineText = lineText.Substring(23)

        Return lineText.Split().Select(Function(x) CDec(x)).ToList.Select(Function(x) x * ageCoefficient).ToList

    End Function

    ''' <summary>
    ''' Appends two values to the organ coefficients: a remainder dose and an effective sum. The
    ''' organ names come from the unreduced header, so their positions match organCoeffs. Regular
    ''' organs get fixed weights, and remainder organs are weighted by age-specific masses. An organ
    ''' can carry both flags; for example, thymus matches a regular case and also appears in the
    ''' mass table.
    ''' </summary>
    Private Sub AddDoseInhalationOrganRemainingEffectiveValue(ByRef organCoeffs As List(Of Decimal), ageInDays As Integer)

        'This is a mess of code, but it works.  Could make it more elegant at some later date.
        'The values for effecive mass percentage of the remainder organs is automatic,
        'but fairly arbitrary.  No part of the application currently allows one to
        'set these weightings.

        Dim doseOrganList = General.SplitByColumn(GetDoseOrganList(True), 10)
        ' Only masses for the exact age in days are kept, which must be one of the six ages in
        ' GetRemainderOrganMasses; if none match, the remainder Max below has nothing to work on
        ' and throws.
        Dim remainderOrganMasses = GetRemainderOrganMasses().Where(Function(a) a.Age = ageInDays).ToList

        'trim both
        doseOrganList = doseOrganList.ConvertAll(Function(a) a.Trim.ToLower)
        For Each o In remainderOrganMasses
            ' The masses are lowercased in place; this is harmless because GetRemainderOrganMasses
            ' builds a fresh list on every call.
            o.OrganName = o.OrganName.Trim.ToLower
        Next

        'Put everything together in a list of InhalationOrgan class objects
        's_wall      is  r_marrow
        'uli_wall    is  liver
        'lli_wall    is  thyroid
        'ob_wall     is  ovaries
        'ub_wall     is  testes
        'ob_content  is  lung
        'thymus      is  thymus
        'adrenal     is  breasts
        'si_wall     is  bone_sur
        'kidney      is  skin

        Dim organList As New List(Of InhalationOrgan)
        Dim ovaryOrgan As New InhalationOrgan
        Dim testesOrgan As New InhalationOrgan

        ' organCoeffs must not hold more entries than doseOrganList, since each coefficient takes
        ' its name by the same index.
        For o As Integer = 0 To organCoeffs.Count - 1

            Dim organ = New InhalationOrgan With {.OrganName = doseOrganList(o), .Coefficient = organCoeffs(o)}

            Select Case organ.OrganName
                Case "st_wall", "lung", "r_marrow"
                    organ.RegularWeighting = 0.12
                    organ.IsRegular = True
                Case "uli_wall"
                    organ.RegularWeighting = 0.06816
                    organ.IsRegular = True
                Case "lli_wall"
                    organ.RegularWeighting = 0.05184
                    organ.IsRegular = True
                Case "ub_wall", "liver", "thyroid", "breasts", "thymus"
                    organ.RegularWeighting = 0.05
                    organ.IsRegular = True
                Case "bone_sur", "skin"
                    organ.RegularWeighting = 0.01
                    organ.IsRegular = True
                Case "ovaries"
                    ovaryOrgan = organ
                    organ.IsRegular = True
                Case "testes"
                    testesOrgan = organ
                    organ.IsRegular = True
            End Select

            'get remainder weightings and flag it
            Dim newOrgMass = remainderOrganMasses.SingleOrDefault(Function(a) a.OrganName = organ.OrganName)
            If newOrgMass IsNot Nothing Then
                organ.RemainderWeighting = newOrgMass.Mass
                organ.IsRemainder = True
            End If

            organList.Add(organ)

        Next

        Dim testesOvaryWeightings As Decimal = 0.2

        ' The 0.2 weight goes to whichever of ovaries and testes has the larger coefficient, and
        ' to testes on a tie. If either organ is missing from the list, its placeholder object,
        ' not part of organList, receives nothing that affects the sums.
        If ovaryOrgan.Coefficient > testesOrgan.Coefficient Then
            ovaryOrgan.RegularWeighting = testesOvaryWeightings
        Else
            testesOrgan.RegularWeighting = testesOvaryWeightings
        End If

        '1. Get the max value of the regular organ coeffs and of the remainder organ coeffs
        'maxivalue, maxirwvalue
        Dim maxivalue = (From n In organList Where n.IsRegular Select n.Coefficient).Max
        Dim maxirwvalue = (From n In organList Where n.IsRemainder Select n.Coefficient).Max

        '2. get the sum of the regular organ results
        Dim sivalue = (From n In organList Where n.IsRegular Select n.GetRegularWeightedResult).Sum

        '3. get the sum of remainder organ results, remainder organ weightings
        Dim rmivalue = (From n In organList Where n.IsRemainder Select n.GetRemainderWeightedResult).Sum
        Dim rmvsumv = (From n In organList Where n.IsRemainder Select n.RemainderWeighting).Sum

        '4. compare maxivalue to the max remainder value;  if maxivalue is greater, set the rm value to
        '   the sum of the remainder organ results divided by the sum of the weighting values
        Dim rivalue As Decimal = 0
        ' Example with two remainder organs of coefficients 2 and 4 and masses 1 and 1: if the
        ' largest regular coefficient is 5, rivalue = (2 + 4) / 2 = 3.
        If maxivalue > maxirwvalue Then
            rivalue = rmivalue / rmvsumv
        Else

            'if the maxivalue is not greater than the max of the rm values,
            'remove the max rm value organ from the sum of the remainder organs
            'set the rm value to the difference divided by the sum of the non-max rm organ weightings
            Dim maxRmOrgan = (From i In organList Where i.IsRemainder And i.Coefficient = maxirwvalue).First
            ' Same organs with a regular maximum of 3: organ 4 is excluded, leaving 2/1 = 2, so
            ' rivalue = 0.5 * (2 + 4) = 3.
            rmivalue -= maxRmOrgan.GetRemainderWeightedResult
            rmvsumv -= maxRmOrgan.RemainderWeighting

            rivalue = 0.5 * ((rmivalue / rmvsumv) + maxRmOrgan.Coefficient)

        End If

        'uses the unadjusted umcoeff value
        Dim riosum = sivalue + rivalue * 0.05

        organCoeffs.AddRange({rivalue, riosum})

    End Sub

    ''' <summary>
    ''' Remainder organ masses for six ages in days. The names are matched case-insensitively
    ''' against the dose organ header, so a name that differs from the header never contributes.
    ''' </summary>
    Private Function GetRemainderOrganMasses() As List(Of OrganMass)
        Return New List(Of OrganMass) From _
            {New OrganMass("Thymus", 100, 0.0113), _
             New OrganMass("Thymus", 365, 0.0229), _
             New OrganMass("Thymus", 1825, 0.0296), _
             New OrganMass("Thymus", 3650, 0.0314), _
             New OrganMass("Thymus", 5475, 0.0284), _
             New OrganMass("Thymus", 7300, 0.02), _
             New OrganMass("Adrenal", 100, 0.00583), _
             New OrganMass("Adrenal", 365, 0.00352), _
             New OrganMass("Adrenal", 1825, 0.00527), _
             New OrganMass("Adrenal", 3650, 0.00722), _
             New OrganMass("Adrenal", 5475, 0.0105), _
             New OrganMass("Adrenal", 7300, 0.014), _
             New OrganMass("SI_Wall", 100, 0.0326), _
             New OrganMass("SI_Wall", 365, 0.0849), _
             New OrganMass("SI_Wall", 1825, 0.169), _
             New OrganMass("SI_Wall", 3650, 0.286), _
             New OrganMass("SI_Wall", 5475, 0.516), _
             New OrganMass("SI_Wall", 7300, 0.64), _
             New OrganMass("Kidneys", 100, 0.0229), _
             New OrganMass("Kidneys", 365, 0.0629), _
             New OrganMass("Kidneys", 1825, 0.116), _
             New OrganMass("Kidneys", 3650, 0.173), _
             New OrganMass("Kidneys", 5475, 0.248), _
             New OrganMass("Kidneys", 7300, 0.31), _
             New OrganMass("Pancreas", 100, 0.0028), _
             New OrganMass("Pancreas", 365, 0.0103), _
             New OrganMass("Pancreas", 1825, 0.0236), _
             New OrganMass("Pancreas", 3650, 0.03), _
             New OrganMass("Pancreas", 5475, 0.0649), _
             New OrganMass("Pancreas", 7300, 0.1), _
             New OrganMass("Spleen", 100, 0.00911), _
             New OrganMass("Spleen", 365, 0.0255), _
             New OrganMass("Spleen", 1825, 0.0483), _
             New OrganMass("Spleen", 3650, 0.0774), _
             New OrganMass("Spleen", 5475, 0.123), _
             New OrganMass("Spleen", 7300, 0.18), _
             New OrganMass("Uterus", 100, 0.00385), _
             New OrganMass("Uterus", 365, 0.00145), _
             New OrganMass("Uterus", 1825, 0.0027), _
             New OrganMass("Uterus", 3650, 0.00416), _
             New OrganMass("Uterus", 5475, 0.08), _
             New OrganMass("Uterus", 7300, 0.08), _
             New OrganMass("Brain", 100, 0.352), _
             New OrganMass("Brain", 365, 0.884), _
             New OrganMass("Brain", 1825, 1.26), _
             New OrganMass("Brain", 3650, 1.36), _
             New OrganMass("Brain", 5475, 1.41), _
             New OrganMass("Brain", 7300, 1.4), _
             New OrganMass("Muscle", 100, 0.76), _
             New OrganMass("Muscle", 365, 2.5), _
             New OrganMass("Muscle", 1825, 5), _
             New OrganMass("Muscle", 3650, 11), _
             New OrganMass("Muscle", 5475, 22), _
             New OrganMass("Muscle", 7300, 28), _
             New OrganMass("ET_Reg", 100, 0.000742), _
             New OrganMass("ET_Reg", 365, 0.00215), _
             New OrganMass("ET_Reg", 1825, 0.0043), _
             New OrganMass("ET_Reg", 3650, 0.00708), _
             New OrganMass("ET_Reg", 5475, 0.0121), _
             New OrganMass("ET_Reg", 7300, 0.0155)}
    End Function

    ''' <summary>
    ''' Reads fifteen risk values from DcfInhRsk starting at rbsLine, multiplies them by ageFactor,
    ''' and returns them as space-separated scientific text.
    ''' </summary>
    Private Function GetRiskInhalation(riskAgeIndex%, ageFactor As Decimal, size As Decimal, rbsLine As Integer) As String

        'removing size from this function as applied for ingestion coefficients below
        'For decayed nuclides, the child nuclide inhalation value is always zero
        Dim riskList As New List(Of List(Of Decimal))

        riskList.Add(GetRiskInhalationOrganValues(Cap88DcfContext.DcfInhRsk, rbsLine, riskAgeIndex, ageFactor))

        Dim result = ""
        For r As Integer = 0 To riskList(0).Count - 1
            result += riskList(0)(r).ToScientific & " "
        Next
        Return result.Trim
    End Function

    Private Function GetIngestionRisks(startLine As Integer, riskAgeIndex As Integer) As String
        Dim result = ""
        ' Each age occupies a 9-character slot; age index 4 gives column 71. The fifteen values
        ' are returned with a trailing space, which ConvertCoefficientLine trims.
        Dim column As Integer = 35 + riskAgeIndex * 9

        For l As Integer = 0 To 14
            result += General.GetColumnValue(Of Decimal)(Cap88DcfContext.DcfDcfIngsRbs, startLine, column, 8).ToScientific & " "
            startLine += 1
        Next

        Return result

    End Function

    Private Function GetRiskInhalationOrganValues(file As List(Of String), startLine As Integer, riskAgeIndex As Integer, ageFactor As Decimal) As List(Of Decimal)

        Dim results As New List(Of Decimal)

        ' Age index 4 gives column 65, read as 8 characters on each of fifteen consecutive rows.
        Dim column As Integer = 29 + riskAgeIndex * 9
        For l As Integer = startLine To startLine + 14
            results.Add(General.GetColumnValue(Of Decimal)(file, l, column, 8) * ageFactor)
        Next

        Return results


    End Function

    Private Function GetExtRisks(startLine As Integer, riskAgeIndex As Integer) As String
        Dim result = ""
        ' Age index 4 gives column 66 on each of fifteen consecutive rows.
        Dim column As Integer = 30 + riskAgeIndex * 9

        For l As Integer = 0 To 14
            result += General.GetColumnValue(Of Decimal)(Cap88DcfContext.DcfExtRisksRbs, startLine, column, 8).ToScientific & " "
            startLine += 1
        Next

        Return result

    End Function

    ''' <summary>
    ''' Takes space-separated numbers and returns fixed 10-character columns. Only Fgr12iii rows are
    ''' reordered; every source except RiskAny then loses nine organs through
    ''' RemoveUnneededDoseOrgans. The input must use single spaces, because an empty token makes
    ''' CDec throw.
    ''' </summary>
    Private Function ConvertCoefficientLine(lineText$, organSource As CoefficientOrganSource) As String
        Dim parts = lineText.Trim.Split(" ".ToCharArray)
        Dim coeffs = parts.Select(Function(x) CDec(x.Trim)).ToList

        'if the input line has  a value of 99, it gets sterilized; since 99 is not a valid index value
        'to the coeffs array.  Extra index values are added after column 33, so any missing point values
        'have no effect on the current values.
        Dim doseToOrgIndex() As Integer = {1, 22, 2, 3, 4, 7, 8, 9, 10, 12, 13 _
                                           , 99, 99, 99, 99, 99, 99, 99, 99 _
                                           , 24, 15, 16, 0, 17, 18, 19, 20, 21 _
                                           , 5, 11, 23, 6, 14, 25, 26}

        Dim organCoeffs As New List(Of Decimal)

        'put the organ coefficients into the proper index position
        Select Case organSource
            Case CoefficientOrganSource.RiskAny
                organCoeffs = coeffs.ToList
            Case CoefficientOrganSource.DcfIngsDat, CoefficientOrganSource.DcfVaporDat
                organCoeffs = coeffs.ToList
            Case CoefficientOrganSource.Hdb
                organCoeffs = coeffs.ToList
            Case CoefficientOrganSource.Fgr12iii
                ' Builds 35 slots: slot 0 takes coeffs(1), slot 22 takes coeffs(0), and slots 11
                ' to 18 get zero. Those eight zeros are exactly the range removed afterwards, and
                ' slot 33 (coeffs 25) is removed too, leaving 26 values. The input needs at least
                ' 27 numbers.
                For d As Integer = 0 To 34
                    Dim val As Decimal = 0
                    If doseToOrgIndex(d) <> 99 Then val = coeffs(doseToOrgIndex(d))
                    organCoeffs.Add(val)
                Next
        End Select

        'in all cases but dcfRisk, remove organs not used during cap88 processing (effective bone,
        'total body, righ and left colon, ati)
        If organSource <> CoefficientOrganSource.RiskAny Then RemoveUnneededDoseOrgans(organCoeffs)

        ' Each value is padded on the right to a 10-character column, matching the 10-wide column
        ' layout used everywhere else in the file, e.g. "0.000E+00 ".
        Return String.Join("", organCoeffs.Select(Function(x) x.ToScientific.PadRight(10)))
    End Function

    ''' <summary>
    ''' RemoveAt(33) runs first so that index 33 still refers to its original position; the list
    ''' needs at least 34 entries, and it loses nine.
    ''' </summary>
    Private Sub RemoveUnneededDoseOrgans(ByRef list As List(Of String))
        list.RemoveAt(33)
        list.RemoveRange(11, 8)
    End Sub
    Private Sub RemoveUnneededDoseOrgans(ByRef list As List(Of Decimal))
        list.RemoveAt(33)
        list.RemoveRange(11, 8)
    End Sub

    ''' <summary>
    ''' Reads the organ header from DcfDcfIngsDat row index 1 from character 21 onwards, renames
    ''' e_50, splits it into names and pads each to 10 characters. Passing True keeps all organs so
    ''' that positions match unreduced coefficient lists, as
    ''' AddDoseInhalationOrganRemainingEffectiveValue requires.
    ''' </summary>
    Private Function GetDoseOrganList(Optional keepUneededOrgans As Boolean = False) As String
        'remove the e_50 value and replace with 'effective'
        Dim result = Cap88DcfContext.DcfDcfIngsDat(1).Substring(21).Replace("|", "").Trim
        result = result.Replace("e_50", "Effectiv")

        ' Twenty-one collapsing passes leave single spaces, so the split gives one entry per
        ' organ.
        For n As Integer = 0 To 20
            result = result.Replace("  ", " ")
        Next
        Dim parts = result.Split(" "c).ToList

        If Not keepUneededOrgans Then RemoveUnneededDoseOrgans(parts)

        result = ""
        For p As Integer = 0 To parts.Count - 1
            result += parts(p).PadRight(10)
        Next

        Return result
    End Function
    ''' <summary>
    ''' Takes one 10-character name from each of rows 3 to 17, giving fifteen names that match the
    ''' fifteen risk values per row.
    ''' </summary>
    Private Function GetRiskOrganList() As String
        Dim result = ""

        'we need organ name positions 20-169; (a line is 457 characters in length)
        For l As Integer = 3 To 17
            result += Cap88DcfContext.DcfExtRisksRbs(l).Substring(19, 10)
        Next
        Return result
    End Function

    Public Function GetMaxNuclideChain() As Integer
        ' Enumerable.Max throws InvalidOperationException on an empty nuclide list.
        Return Me.Nuclides.Max(Function(x) x.ChainId)
    End Function

    ''' <summary>
    ''' Totals the decay chain lengths of all released nuclides; ValidationRules caps this at 500
    ''' for the current ChainLength.
    ''' </summary>
    Public Function GetDecayedNuclideListCount(Optional maxChain As Integer = -1) As Integer
        Dim result As Integer = 0
        For Each n In Nuclides
            result += n.GetDecayChain(maxChain).Count
        Next
        Return result
    End Function

    ''' <summary>
    ''' Tells ConvertCoefficientLine how to treat a line: only Fgr12iii is remapped, and only
    ''' RiskAny keeps all of its values.
    ''' </summary>
    Public Enum CoefficientOrganSource As Integer
        DcfIngsDat = 0 'dcfpak3\dcffiles\doseorgans.dat (used for gidose/inhformat and gidose/ingformat)
        DcfVaporDat = 1 'dcfpak3\dcffiles\vapor.dat (used for inhales/inhves/inhvesghcg)
        Hdb = 2 'hdb\mc_2005\*.hdb (used for inhinhalation dose)
        Fgr12iii = 3 'dcfpak3\dcffiles\fgr12iii*.dat (used for fgr12iii)
        RiskAny = 4 'riskingsrbs, riskinhalationrbs, riskexposure* (used for rsk)
    End Enum

    ''' <summary>
    ''' Looks up a DefaultValues field by exact, case-sensitive name; GetField's default binding
    ''' includes shared fields. For example, "LidHeight" gives 1000. Unmatched names fall back to
    ''' the listed dotted names, then to 0 for any name starting with "FoodSource" (for example
    ''' "FoodSourceMilk.FractionImported"), then to an empty string. "FoodSourceType" matches a
    ''' field first, so it returns the enum default.
    ''' </summary>
    Public Shared Function GetDefaultValue(propertyName$) As Object

        Dim result As Object

        Dim default1 = New DefaultValues
        Dim field = default1.GetType.GetField(propertyName)

        If field IsNot Nothing Then
            result = field.GetValue(default1)
        Else

            Select Case propertyName
                Case "Nuclides.ReleaseRate" : result = Nuclide.DefaultValues.ReleaseRate
                Case "Sources.Depth" : result = Source.DefaultValues.Depth
                Case "Sources.Height" : result = Source.DefaultValues.Height
                Case "PlumeTypeBuoyant.DefaultValue" : result = 1D

                Case Else
                    If propertyName.StartsWith("FoodSource") Then
                        result = 0
                    Else
                        result = ""
                    End If

            End Select

        End If

        Return result

    End Function

    ''' <summary>
    ''' Describes how this dataset differs from oldFile as appended text. It compares simple
    ''' properties, the food sources, midpoints, sources, the relevant plumes and the nuclides.
    ''' Nuclides are matched by PseudoUniqueKey: old-only ones are reported as removed, new-only
    ''' ones as added, and shared ones are paired by their sorted position.
    ''' </summary>
    Public Function GetChanges(ByVal oldFile As Cap88Pc.Dataset4.Dataset) As String


        Dim result As String = ""

        Dim newFile As Cap88Pc.Dataset4.Dataset = Me

        CompareObjects.CompareSimpleObjectProperties(result, newFile, oldFile)
        CompareObjects.CompareSimpleObjectProperties(result, newFile.FoodSourceMeat, oldFile.FoodSourceMeat, "FoodSourceMeat")
        CompareObjects.CompareSimpleObjectProperties(result, newFile.FoodSourceMilk, oldFile.FoodSourceMilk, "FoodSourceMilk")
        CompareObjects.CompareSimpleObjectProperties(result, newFile.FoodSourceVegetable, oldFile.FoodSourceVegetable, "FoodSourceVegetable")

        CompareObjects.CompareCollectionValues(result, newFile.Midpoints, oldFile.Midpoints, "Midpoint", False, Nothing, True)

        CompareObjects.CompareCollectionValues(result, newFile.Sources, oldFile.Sources, "Source", False, Nothing, True)

        ' The number of plume values compared follows this dataset's own settings: the source
        ' count normally, or all plumes for Fixed or None plume types.
        Dim checkPlumeCount = Sources.Count
        If PlumeType = DatasetPlumeType.Fixed Or PlumeType = DatasetPlumeType.None Then checkPlumeCount = Plumes.Count

        Dim newPlumes = newFile.Plumes.Take(checkPlumeCount).ToList
        Dim oldPlumes = oldFile.Plumes.Take(checkPlumeCount).ToList
        CompareObjects.CompareCollectionValues(result, newPlumes, oldPlumes, "Plume", False, Nothing, True)

        Dim newNuclideCount = newFile.Nuclides.Count
        Dim oldNuclideCount = oldFile.Nuclides.Count
        If newNuclideCount <> oldNuclideCount Then
            CompareObjects.ComparePropertyValues(result, newNuclideCount, oldNuclideCount, "Released Nuclide Count")
        End If

        ' Both lists keep only keys present in the other dataset and are sorted by key, so element
        ' x pairs up correctly when keys are unique within each dataset.
        Dim newNuclides = (From n In newFile.Nuclides Order By n.PseudoUniqueKey Where oldFile.Nuclides.Select(Function(y) y.PseudoUniqueKey).Contains(n.PseudoUniqueKey) Select n).ToList
        Dim oldNuclides = (From n In oldFile.Nuclides Order By n.PseudoUniqueKey Where newFile.Nuclides.Select(Function(y) y.PseudoUniqueKey).Contains(n.PseudoUniqueKey) Select n).ToList

        Dim removedNuclides = (From n In oldFile.Nuclides Where Not (From y In oldNuclides Select y).Contains(n) Select n).ToList
        Dim addedNuclides = (From n In newFile.Nuclides Where Not (From y In newNuclides Select y).Contains(n) Select n).ToList

        Dim s As String

        For Each n In removedNuclides
            s = "Nuclide (" & n.ChainId & "," & n.Name & "," & n.ChemicalForm & "," & n.Size & "," & n.InhalationType.ToString() & ")"
            result += s & " has been removed." + Environment.NewLine
        Next

        For Each n In addedNuclides
            s = "Nuclide (" & n.ChainId & "," & n.Name & "," & n.ChemicalForm & "," & n.InhalationType.ToString() & "," & n.Size & ")"
            result += s & " has been added." + Environment.NewLine
        Next

        For x = 0 To newNuclides.Count - 1
            If oldNuclides.Count > x Then
                Dim newNuc = newNuclides(x)
                Dim oldNuc = oldNuclides(x)

                s = "Nuclide (" & newNuc.ChainId & "," & newNuc.Name & "," & newNuc.ChemicalForm & "," & newNuc.Size & "," & newNuc.InhalationType.ToString() & ")"
                CompareObjects.CompareSimpleObjectProperties(result, newNuc, oldNuc, s)

                Dim newNucRR = newNuc.ReleaseRates
                Dim oldNucRR = oldNuc.ReleaseRates
                s &= " RR"
                ' Release rates of a paired nuclide are compared as a collection, labelled with
                ' the nuclide text plus " RR".
                CompareObjects.CompareCollectionValues(result, newNucRR, oldNucRR, s, False, Nothing, True)

            End If
        Next
        Return result

    End Function

    ''' <summary>
    ''' Adds a violation for each broken rule: version 4 data, text lengths, build-up time, run type
    ''' consistency, midpoint ordering, location ranges, source sizes, plume range, food fractions,
    ''' densities, nuclide counts, release rates and chain length.
    ''' </summary>
    Protected Overrides Sub ValidationRules()

        'version 4 datasets must go thru the Dcf3Gui.frmConvertPak2Dataset process
        If DatasetVersion = 4 Then AddViolation("DatasetVersion", "This dataset is based on DCFPAK2; please save to convert to DCFPAK3")

        ValidateMaxLength("FacilityName", FacilityName, 50)
        ValidateMaxLength("FacilityAddress1", FacilityAddress1, 50)
        ValidateMaxLength("FacilityAddress2", FacilityAddress2, 50)
        ValidateMaxLength("FacilitySourceCategory", FacilitySourceCategory, 50)

        'General
        ValidateRequired("BuildUpTime", BuildUpTime, 0D)
        If BuildUpTime < 0.5D Then AddViolation("BuildUpTime", "Build Up Time must be greater than or equal to 0.5")

        'PopulationId
        If RunType = DatasetRunType.Population Then
            ValidateRequired("PopulationFileName", PopulationFileName)
            ' Population runs must leave the maximum exposed individual settings at their
            ' automatic values: direction auto and midpoint 0.
            ValidateEquality("MaxExposedDirection", "Maximum Exposed Individual Direction", MaxExposedDirection, EqualityComparisonType.EqualTo, PopulationDirection.auto)
            ValidateEquality("MaxExposedMidpoint", "Maximum Exposed Individual Midpoint", MaxExposedMidpoint, EqualityComparisonType.EqualTo, 0)
        ElseIf RunType = DatasetRunType.Individual Then
            If PopulationFileName <> "" Then
                AddViolation("PopulationFileName", "Population File Name must be empty when Run Type is " & DatasetRunType.Individual.ToString & ".")
            End If
        End If

        Dim currentMidpoint As Integer
        Dim previousMidpoint As Integer = 0
        Dim pastFirstZero As Boolean = False
        Dim firstValueZero As Boolean = False
        ' A first midpoint of zero or less is reported once, and the ordering loop is then
        ' skipped.
        If Midpoints.Count > 0 Then
            currentMidpoint = Midpoints(0)
            If currentMidpoint <= 0 Then
                AddViolation("Midpoints", "First Midpoint must be greater than zero.")
                firstValueZero = True
            End If
        End If

        If Not firstValueZero Then
            ' Each midpoint must rise strictly until the first zero, after which all must stay
            ' zero, and the loop stops at the first violation. Examples: [100, 200, 0, 0] passes;
            ' [100, 0, 300] reports midpoint 3; [100, 100] reports midpoint 2.
            For m As Integer = 0 To Midpoints.Count - 1
                currentMidpoint = Midpoints(m)
                If currentMidpoint < 0 Then

                    AddViolation("Midpoints", "Midpoint " & (m + 1) & " cannot be less than zero.")

                    Exit For

                ElseIf currentMidpoint > 80000 Then

                    AddViolation("Midpoints", "Midpoint " & (m + 1) & " cannot be greater than 80000.")

                    Exit For

                ElseIf pastFirstZero And currentMidpoint > 0 Then

                    AddViolation("Midpoints", "Midpoints must be contiguous. Midpoint " & (m + 1) & " is zero between non-zero midpoints.")

                    Exit For

                ElseIf (currentMidpoint = 0 And pastFirstZero) Or (currentMidpoint = 0 And (currentMidpoint + previousMidpoint > 0)) Then

                    pastFirstZero = True

                ElseIf currentMidpoint <= previousMidpoint And (currentMidpoint + previousMidpoint > 0) Then

                    AddViolation("Midpoints", "Midpoints must be ascending.  Midpoint " & (m + 1) & " is less than or equal to the preceding midpoint.")

                    Exit For

                End If
                previousMidpoint = currentMidpoint
            Next
        End If

        'Location
        ValidateRequired("WindFileName", WindFileName)
        ValidateRange("AnnualPrecipitation", AnnualPrecipitation, 0.01, 500)
        ValidateRange("AnnualAmbientTemperature", AnnualAmbientTemperature, -100, 100)
        ValidateRange("LidHeight", LidHeight, 25, 10000)
        ValidateRange("AbsoluteHumidity", AbsoluteHumidity, 0.01, 30)

        Dim depthLabel = "Diameter"
        If SourceType = DatasetSourceType.Area Then depthLabel = "Area"
        For s As Integer = 0 To Sources.Count - 1
            ValidateEquality("Sources.Height", "Source Height", Sources(s).Height, EqualityComparisonType.GreaterThanOrEqualTo, 0)
            ' Depth must be strictly positive and is labelled Area for area sources, Diameter
            ' otherwise.
            ValidateEquality("Sources.Depth", "Source " & depthLabel & " " & (s + 1), Sources(s).Depth, EqualityComparisonType.GreaterThan, 0)
        Next

        'Horizontal plume:  01,02,03,04,05,06,07, 02,01,03,04,05,06,07, etc.
        'Vertical Plume:    08,09,10,11,12,13,14, 09,08,10,11,12,13,14, etc.
        'Buoyant plume:     15,16,17,19,20,21,22, 16,15,17,19,20,21,22, etc.
        For p = 0 To Plumes.Count - 1
            ValidateRange("Plumes", "Plume Value " & (p + 1), Plumes(p), 0, 1.0E+108)
        Next

        'Agricultural data
        ValidateRequired("AgricultureState", AgricultureState)

        ValidateRange("FoodSourceMeat.FractionHomeProduced", "Meat fraction home produced", FoodSourceMeat.FractionHomeProduced, 0, 1)
        ValidateRange("FoodSourceMeat.FractionAssessmentArea", "Meat fraction assessment area", FoodSourceMeat.FractionAssessmentArea, 0, 1)
        ValidateRange("FoodSourceMeat.FractionImported", "Meat fraction imported", FoodSourceMeat.FractionImported, 0, 1)

        ValidateRange("FoodSourceMilk.FractionHomeProduced", "Milk fraction home produced", FoodSourceMilk.FractionHomeProduced, 0, 1)
        ValidateRange("FoodSourceMilk.FractionAssessmentArea", "Milk fraction assessment area", FoodSourceMilk.FractionAssessmentArea, 0, 1)
        ValidateRange("FoodSourceMilk.FractionImported", "Milk fraction imported", FoodSourceMilk.FractionImported, 0, 1)

        ValidateRange("FoodSourceVegetable.FractionHomeProduced", "Vegetable fraction home produced", FoodSourceVegetable.FractionHomeProduced, 0, 1)
        ValidateRange("FoodSourceVegetable.FractionAssessmentArea", "Vegetable fraction assessment area", FoodSourceVegetable.FractionAssessmentArea, 0, 1)
        ValidateRange("FoodSourceVegetable.FractionImported", "Vegetable fraction imported", FoodSourceVegetable.FractionImported, 0, 1)


        ' The total must be exactly 1 in Decimal arithmetic: 0.3333 + 0.3333 + 0.3334 passes,
        ' while three fractions of 0.333 (0.999) fail.
        If FoodSourceMeat.GetTotal <> 1 Then
            AddViolation("FoodSourceMeat.GetTotal", "Agricultural data for meat must sum to 1.")
        End If

        If FoodSourceMilk.GetTotal <> 1 Then
            AddViolation("FoodSourceMilk.GetTotal", "Agricultural data for milk must sum to 1.")
        End If

        If FoodSourceVegetable.GetTotal <> 1 Then
            AddViolation("FoodSourceVegetable.GetTotal", "Agricultural data for vegetable must sum to 1.")
        End If

        ValidateEquality("BeefCattleDensity", BeefCattleDensity, EqualityComparisonType.GreaterThanOrEqualTo, 0)
        ValidateEquality("MilkCattleDensity", MilkCattleDensity, EqualityComparisonType.GreaterThanOrEqualTo, 0)
        ' The check accepts values from 0 to 1 inclusive.
        If VegetableCultivatedLandFraction < 0 Or VegetableCultivatedLandFraction > 1 Then
            AddViolation("VegetableCultivatedLandFraction", "Vegetable Cultivated Land Fraction must be greater than 0, and less than or equal to 1")
        End If

        ValidateRequired("Nuclides", Nuclides.Count, 0)
        ' Counts decayed nuclides at the current ChainLength, so a longer chain length can push a
        ' dataset past 500 without adding released nuclides.
        ValidateEquality("Nuclides", "Total Nuclide Count", GetDecayedNuclideListCount(ChainLength), EqualityComparisonType.LessThanOrEqualTo, 500)

        'Ensure that no nuclide has a release rate less than 1.0E-25 ci/year  (less than 10e-26 ci/year)
        'Ensure at least one release rate >= 1.0e-25
        Dim minimumReleaseRate As Decimal = 0.0000000000000000000000001
        For n = 0 To Nuclides.Count - 1
            Dim rr = Nuclides(n).ReleaseRates
            ' A nuclide is checked for negative rates only if it already has a rate of at least
            ' 1E-25, so it gets at most one of these two messages.
            If rr.Where(Function(a) a >= minimumReleaseRate).Count = 0 Then
                AddViolation("Nuclides", "Nuclide " & Nuclides(n).Name & " must have at least one release rate greater than or equal to 1.0E-25 ci/year")
            ElseIf Nuclides(n).ReleaseRates.Where(Function(a) a < 0).Count > 0 Then
                AddViolation("Nuclides", "Nuclide " & Nuclides(n).Name & " must not have negative release rates.")
            End If
        Next

        'the behaviour in cap88a (DATA4.BAS, line 100) is that a single 1 is put as the 5th value in any
        'chain length of zero.  All of the rest of the values in the position are assumed to be zero.
        ValidateEquality("ChainLength", ChainLength, EqualityComparisonType.GreaterThan, 0)

        ValidateEquality("Nuclides", Nuclides.Count, EqualityComparisonType.LessThan, 120)

    End Sub

    ''' <summary>
    ''' One organ's inhalation coefficient together with its regular and remainder weights, used to
    ''' build the remainder and effective sums.
    ''' </summary>
    Public Class InhalationOrgan
        Public Property OrganName As String
        Public Property Coefficient As Decimal

        Public Property RegularWeighting As Decimal
        Public Property RemainderWeighting As Decimal

        Public Property IsRegular As Boolean
        Public Property IsRemainder As Boolean

        Public Function GetRegularWeightedResult() As Decimal
            Return Coefficient * RegularWeighting
        End Function
        Public Function GetRemainderWeightedResult() As Decimal
            Return Coefficient * RemainderWeighting
        End Function
    End Class

    ''' <summary>
    ''' One row of the remainder organ mass table: organ name, age in days and mass.
    ''' </summary>
    Public Class OrganMass

        Public Sub New(organName$, age%, mass As Decimal)
            Me.OrganName = organName
            Me.Age = age
            Me.Mass = mass
        End Sub

        Public Property OrganName As String
        Public Property Age As Integer
        Public Property Mass As Decimal

    End Class
End Class
End Namespace
