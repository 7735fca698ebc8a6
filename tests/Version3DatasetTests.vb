Imports Cap88Pc.Conversion.Utilities

''' <summary>
''' Checks that a version 3 dataset text converts to a version 4 dataset with its values carried
''' over, and that a nuclide form the conversion rejects stops it with a fixed message.
''' </summary>
Public Class Version3DatasetTests

    Private Shared Function ReadSample() As String
        ' Both tests start from this sample, which is read from beside the test assembly, so
        ' editing the file changes what both of them expect.
        Return File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Default Files", "Version 3 Datasets", "SampleV3Dataset.dat"))
    End Function

    ''' <summary>
    ''' As MDIParent opens a version 3 dataset.
    ''' </summary>
    Private Shared Function Convert(text As String) As Cap88Pc.Dataset4.Dataset
        ' The text is parsed into a version 3 dataset inside this call, so both parse errors and
        ' conversion errors are raised here.
        Return ConvertDatasetToVersion4(New Cap88Pc.Dataset3.Dataset(text))
    End Function

    <Fact>
    Public Sub SampleVersion3DatasetConvertsToVersion4()
        Dim text = ReadSample()
        ' The version is detected from the raw text, before any parsing, and the sample must
        ' report 3.
        Assert.Equal(3, GetDatasetVersion(text))

        Dim d = Convert(text)

        Assert.Equal("Sample Version 3 Facility", d.FacilityName)
        Assert.Equal("", d.FacilityComment2)
        Assert.Equal(2008, d.FacilityEmissionYear.Value)
        Assert.Equal("TN", d.AgricultureState)
        Assert.Equal(New DateTime(2009, 1, 5, 10, 30, 0), d.LastChangedOn)
        Assert.Equal(Cap88Pc.Dataset4.DatasetRunType.Population, d.RunType)
        Assert.Equal("SampleA.pop", d.PopulationFileName)
        Assert.Equal("SampleA.wnd", d.WindFileName)
        ' Stored direction 0 is one below N, so auto.
        Assert.Equal(Cap88Pc.Dataset4.PopulationDirection.auto, d.MaxExposedDirection)
        ' Midpoints holds 20 entries even though Nrads is 13.
        Assert.Equal(20, d.Midpoints.Count)
        Assert.Equal(75000, d.Midpoints(12))
        Assert.Equal(13, d.Nrads)
        Assert.True(d.CreateDoseAndRiskFactors)
        Assert.False(d.CreateChiQTable)
        Assert.Equal(14.47D, d.AnnualAmbientTemperature)
        Assert.Equal({30D, 20D}, d.Sources.Select(Function(s) s.Height))
        Assert.Equal({1.5D, 0.5D}, d.Sources.Select(Function(s) s.Depth))
        Assert.Equal(Cap88Pc.Dataset4.DatasetPlumeType.Buoyant, d.PlumeType)
        Assert.Equal({100000D, 50000D}, d.Plumes)
        Assert.Equal(Cap88Pc.Dataset4.DatasetFoodSourceType.Entered, d.FoodSourceType)
        Assert.Equal(0.3D, d.FoodSourceMeat.FractionAssessmentArea)
        Assert.Equal(0.0908D, d.VegetableCultivatedLandFraction)
        ' One day in seconds; an unlimited version 3 chain takes the version 4 maximum.
        Assert.Equal(86400, d.DecayStep)
        Assert.Equal(100, d.BuildUpTime)
        Assert.Equal(Cap88Pc.Dataset4.Dataset.DefaultValues.ChainLengthMax, d.ChainLength)
        Assert.Equal(Cap88Pc.Data4.SharedEnums.DatasetPopulationAge.Adult, d.PopulationAge)

        ' Version 3 forms take their version 4 names; a nuclide without chemical forms takes B.
        Assert.Equal({"H-3|1|Tritiated Water Vapor (HTO)|V|0|10,5",
                      "Kr-85|2|B|B|0|200,0",
                      "I-131|3|Iodine Vapor|V|0|0.01,0",
                      "Cs-137|4|Particulate|F|1|0.001,0.002"},
                     d.Nuclides.Select(Function(n) String.Join("|", n.Name, n.ChainId, n.ChemicalForm, n.InhalationType, n.Size, String.Join(",", n.ReleaseRates))))
    End Sub

    <Theory>
    <InlineData("Cs-137, 4, particulate, G, 1, 1, 1", "Error converting dataset: Cs-137 Particulate Inhalation Type G not allowed")>
    <InlineData("Cs-137, 4, particulate, F, 5, 1, 1", "Error converting dataset: Cs-137 Particulate F  Size 5 not allowed.")>
    Public Sub FormTheDatabaseDoesNotAllowStopsTheConversion(nuclideLine As String, message As String)
        Dim text = ReadSample()
        ' Everything up to the nuclides marker is kept and the nuclide section is replaced by a
        ' single line, so only that nuclide decides the outcome. For example, "Cs-137, 4,
        ' particulate, G, 1, 1, 1" gives inhalation type G.
        text = text.Substring(0, text.IndexOf("--nuclides--")) & "--nuclides--" & vbLf & nuclideLine & vbLf

        ' ThrowsAny accepts any exception type, so only the message is checked. The second
        ' expected message, with its double space and final period, must match exactly.
        Dim ex = Assert.ThrowsAny(Of Exception)(Function() Convert(text))
        Assert.Equal(message, ex.Message)
    End Sub

End Class
