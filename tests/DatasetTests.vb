Imports System.Globalization
Imports Cap88Pc.Data4
Imports Cap88Pc.Dataset4

''' <summary>
''' The version 4 dataset: its coefficient section drawn from the DCF files, its round trip
''' through GetFileText and Load, the decay chain of its nuclides and its validation rules.
''' </summary>
Public Class DatasetTests

    ''' <summary>
    ''' A dataset that passes every rule: one source, Cs-137 at size 1 released at 1 Ci/y.
    ''' </summary>
    Private Shared Function NewDataset() As Dataset
        ' Every field is set to a value that satisfies the validation rules, so a test can break
        ' exactly one rule and expect a single violation.
        Dim ds As New Dataset With {.FacilityName = "Sample Facility", .PopulationFileName = "SampleA.pop",
                                    .WindFileName = "SampleA.wnd", .AgricultureState = "CO", .ChainLength = 1,
                                    .LastChangedOn = New DateTime(2024, 3, 5, 15, 4, 0), .FacilityEmissionYear = 2023}
        ds.Midpoints.AddRange({500, 1000, 3000})
        ' Seventeen zeros after the three nonzero midpoints make twenty in all; trailing zeros do
        ' not break the contiguity rule.
        ds.Midpoints.AddRange(Enumerable.Repeat(0, 17))
        ds.Sources.Add(New Source With {.Height = 20, .Depth = 2})
        ds.Plumes.AddRange({1D, 2D, 3D, 4D, 5D, 6D, 7D})
        ' Each food source sums to 0.7 + 0.2 + 0.1 = 1, which is what the food fraction rule
        ' requires.
        For Each food In {ds.FoodSourceVegetable, ds.FoodSourceMilk, ds.FoodSourceMeat}
            food.FractionHomeProduced = 0.7D
            food.FractionAssessmentArea = 0.2D
            food.FractionImported = 0.1D
        Next
        ds.Nuclides.Add(NewNuclide("Cs-137", 1D))
        Return ds
    End Function

    Private Shared Function NewNuclide(name As String, releaseRate As Decimal) As Nuclide
        Dim nuclide = New Nuclide(name, 1, True) With {.ChainId = 1}
        ' Only the first release rate is set, and one rate of at least 1.0E-25 is enough to pass
        ' the release rate rule.
        nuclide.ReleaseRates(0) = releaseRate
        Return nuclide
    End Function

    ''' <summary>
    ''' The ten lines GetFileText writes for a chain item, from the line that starts with its name.
    ''' </summary>
    Private Shared Function ChainItemLines(text As String, name As String) As List(Of String)
        ' Carriage returns are stripped first, so the split works on both CRLF and LF text.
        Dim lines = text.Replace(vbCr, "").Split(vbLf(0)).ToList
        ' The range starts one line above the line holding the name padded to ten characters and
        ' takes eleven lines, so index 0 is the preceding line (the tests expect it to read 1 for
        ' I-131 and 2 for Cs-137) and index 1 is the name line.
        Return lines.GetRange(lines.FindIndex(Function(l) l.StartsWith(name.PadRight(10))) - 1, 11)
    End Function

    Private Shared Function Values(text As String) As List(Of Decimal)
        ' NumberStyles.Float with the invariant culture accepts exponent forms such as 1.000e-02
        ' under any thread culture.
        Return text.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Decimal.Parse(x, NumberStyles.Float, CultureInfo.InvariantCulture)).ToList
    End Function

    ''' <summary>
    ''' The value in columns start to start + width - 1, or to the end of a shorter line.
    ''' </summary>
    Private Shared Function Column(line As String, start As Integer, width As Integer) As Decimal
        ' Start is one-based, and the width is clipped to what is left of the line; for example,
        ' start 111 and width 10 on a 115-character line read characters 111 to 115. Single
        ' requires exactly one number in that slice.
        Return Values(line.Substring(start - 1, Math.Min(width, line.Length - start + 1))).Single
    End Function

    ''' <summary>
    ''' Builds three nuclides that take different paths through the DCF tables, namely a vapor form,
    ''' a particulate form and a nuclide without chemical forms, then checks the written lines
    ''' against the raw table lines they come from.
    ''' </summary>
    <Fact>
    Public Sub GetFileTextWritesTheCoefficientLinesOfTheDcfFiles()
        Dim ds = NewDataset()
        ds.Nuclides(0).Size = 1D
        ds.Nuclides.Add(New Nuclide("I-131", 1, True) With {.ChainId = 2, .ChemicalForm = "Iodine Vapor", .InhalationType = "V", .Size = 0D})
        ds.Nuclides.Add(New Nuclide("Kr-85", 1, True) With {.ChainId = 3})
        Dim text = ds.GetFileText()

        ' Headers: 26 dose organs (35 less the nine left out), 15 risk organs.
        Dim lines = text.Replace(vbCr, "").Split(vbLf(0)).ToList
        ' The dose header is the line that begins with the adrenal organ, and it must hold 26
        ' names ending in Effectiv.
        Dim doseHeader = lines.First(Function(l) l.StartsWith("adrenal"))
        Assert.Equal(26, doseHeader.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Length)
        Assert.EndsWith("Effectiv", doseHeader.Trim)
        Assert.StartsWith("esophagus stomach", lines(lines.IndexOf(doseHeader) + 1))

        ' I-131, Iodine Vapor at size 0: the inhalation dose comes from vapor.dat, the ingestion
        ' dose from doseorgans.dat, the risks from the three risk files.
        Dim index = Cap88DatabaseContext.NuclideIndexes.GetOne("I-131")
        Dim iodine = ChainItemLines(text, "I-131")
        Assert.Equal("1", iodine(0).Trim)
        Dim vaporLine = Cap88DcfContext.DcfInhDose.First(Function(l) l.StartsWith("I-131   7300 V"))
        Assert.Equal(Column(vaporLine, 16, 7), Column(iodine(1), 111, 10))
        ' Organ values begin after column 23. Vapor values 0, 19 and 34 land at written positions
        ' 0, 11 and 25, so the last of the 35 becomes the 26th column.
        Dim vaporValues = Values(vaporLine.Substring(23))
        Dim inhalation = Values(iodine(4))
        Assert.Equal(26, inhalation.Count)
        Assert.Equal({vaporValues(0), vaporValues(19), vaporValues(34)}, {inhalation(0), inhalation(11), inhalation(25)})
        ' Adding 5 and subtracting 1 turns the fifth line of the nuclide's block from a one-based
        ' position into a zero-based list index; the next assertion confirms that this line is
        ' I-131's.
        Dim ingestionLine = Cap88DcfContext.DcfDcfIngsDat(index.DcfIngsDat + 5 - 1)
        Assert.StartsWith("I-131   7300", ingestionLine)
        Assert.Equal(Column(ingestionLine, 14, 7), Column(iodine(1), 121, 10))
        Assert.Equal(Values(ingestionLine.Substring(21))(0), Values(iodine(3))(0))
        Assert.Equal(Column(Cap88DcfContext.DcfDcfIngsRbs(index.DcfIngsRbs + 15 - 1), 71, 8), Values(iodine(7))(0))
        Dim inhalationRisk = Cap88DcfContext.DcfInhRsk.FindIndex(Function(l) l.StartsWith("I-131   V Iodine"))
        Assert.Equal(Column(Cap88DcfContext.DcfInhRsk(inhalationRisk + 14), 65, 8), Values(iodine(8))(14))
        Assert.Equal(Column(Cap88DcfContext.DcfExtRisksRbs(index.ExtRisksRbs + 15 - 1), 66, 8), Values(iodine(10))(0))

        ' Cs-137, Particulate F at size 1: the nine HDB files weighted by the deposition fractions
        ' of size 1 for the adult. Its chain brings Ba-137m with its branching fraction.
        index = Cap88DatabaseContext.NuclideIndexes.GetOne("Cs-137")
        Dim cesium = ChainItemLines(text, "Cs-137")
        Assert.Equal("2", cesium(0).Trim)
        Dim hdbLine = index.Hdb + 5 - 1
        Assert.Equal(Column(Cap88DcfContext.DcfEt1Hdb(hdbLine), 16, 7), Column(cesium(1), 111, 10))
        Dim dep = Cap88DcfContext.DcfDcfPak2Dep
        Dim adult = dep.FindIndex(Function(l) l.StartsWith("Adult"))
        ' The character position of the size 1 column in the line after "Adult" is used to cut a
        ' nine-character field from each of the nine deposition lines that follow.
        Dim sizeColumn = dep(adult + 1).IndexOf("1.000e+00")
        Dim hdbFiles = HdbTables()
        ' For each HDB file r, the first organ value is multiplied by the deposition fraction on
        ' line adult + 2 + r, and the nine products are summed.
        Dim firstOrgan = Enumerable.Range(0, 9).Sum(Function(r) Values(hdbFiles(r)(hdbLine).Substring(23))(0) * Values(dep(adult + 2 + r).Substring(sizeColumn, 9))(0))
        ' Passing the sum through ToScientific rounds it the way GetFileText writes it, so both
        ' sides compare at the written precision.
        Assert.Equal(Values(firstOrgan.ToScientific)(0), Values(cesium(4))(0))
        Assert.Equal(26, Values(cesium(4)).Count)
        Dim barium = ChainItemLines(text, "Ba-137m")
        Assert.Equal(0.947D, Values(barium(2))(0))

        ' Kr-85 has no chemical forms: element defaults and zero doses, but its external lines.
        index = Cap88DatabaseContext.NuclideIndexes.GetOne("Kr-85")
        Dim krypton = ChainItemLines(text, "Kr-85")
        ' With no chemical forms, the ingestion column falls back to the Kr element default.
        Assert.Equal(Cap88DatabaseContext.NuclideDefaults.GetOne("Kr").GastrointestinalIngestion, Column(krypton(1), 121, 10))
        Assert.True(Values(krypton(4)).All(Function(x) x = 0))
        ' Fgr12iiiDat minus 1 gives the zero-based line, and Substring(8) skips the name field, so
        ' the second number on that line is the one compared.
        Assert.Equal(Values(Cap88DcfContext.DcfFgr12iii1Dat(index.Fgr12iiiDat - 1).Substring(8))(1), Values(krypton(5))(0))
        Assert.Equal(Values(Cap88DcfContext.DcfFgr12iii3Dat(index.Fgr12iiiDat - 1).Substring(8))(1), Values(krypton(6))(0))
    End Sub

    ''' <summary>The nine HDB files, in the order of the deposition fractions' lines.</summary>
    Private Shared Function HdbTables() As List(Of String)()
        Return {Cap88DcfContext.DcfAiHdb, Cap88DcfContext.DcfBbeGelHdb, Cap88DcfContext.DcfBbeSolHdb, Cap88DcfContext.DcfBbeSeqHdb,
                Cap88DcfContext.DcfBbiGelHdb, Cap88DcfContext.DcfBbiSolHdb, Cap88DcfContext.DcfBbiSeqHdb, Cap88DcfContext.DcfEt1Hdb, Cap88DcfContext.DcfEt2Hdb}
    End Function

    <Fact>
    Public Sub EffectiveInhalationDoseTakesTheLargestRemainderOrganOutOfTheMean()
        ' Every organ of the adult Cs-137 line is 1E-9 but brain, a remainder organ, at 99E-9. The
        ' remainder is then half of brain plus the others' mean, 50, and the effective dose the
        ' regular weights, 0.95, plus 0.05 of that: 3.45 times an organ's dose.
        Dim ds = NewDataset()
        ds.Nuclides(0).Size = 1D
        Dim hdbLine = Cap88DatabaseContext.NuclideIndexes.GetOne("Cs-137").Hdb + 5 - 1
        ' The HDB tables are shared lists that the loop below edits in place, so the original
        ' lines are saved for the Finally.
        Dim shipped = HdbTables().Select(Function(f) f(hdbLine)).ToList
        Try
            For Each hdbFile In HdbTables()
                Dim organs = Enumerable.Repeat("1E-9", 33).ToArray
                organs(2) = "99E-9"
                ' The first 23 characters (the nuclide's identifying fields) are kept and only the
                ' 33 organ values are replaced.
                hdbFile(hdbLine) = hdbFile(hdbLine).Substring(0, 23) & String.Join(" ", organs)
            Next
            Dim inhalation = Values(ChainItemLines(ds.GetFileText(), "Cs-137")(4))
            ' A range is used because the ratio is computed from written, rounded values, so 3.45
            ' comes back only approximately.
            Assert.InRange(inhalation.Last / inhalation(0), 3.44D, 3.46D)
        Finally
            For r = 0 To 8
                HdbTables()(r)(hdbLine) = shipped(r)
            Next
        End Try
    End Sub

    <Fact>
    Public Sub GetFileTextFailsForANuclideMissingFromTheInhalationDoseFile()
        Dim ds = NewDataset()
        ds.Nuclides(0) = NewNuclide("Ag-108", 1D)
        Dim shipped = Cap88DcfContext.DcfInhDose
        Try
            ' A filtered copy is assigned rather than the shared list being changed, so restoring
            ' the saved reference undoes it.
            Cap88DcfContext.DcfInhDose = shipped.Where(Function(l) Not l.StartsWith("Ag-108")).ToList
            Dim ex = Assert.Throws(Of Exception)(Function() ds.GetFileText())
            Assert.Equal("did not find nuclide of proper form", ex.Message)
        Finally
            Cap88DcfContext.DcfInhDose = shipped
        End Try
    End Sub

    <Fact>
    Public Sub DatasetSurvivesGetFileTextThenLoad()
        Dim ds = NewDataset()
        ds.Nuclides.Add(New Nuclide("H-3", 1, True) With {.ChainId = 2, .ChemicalForm = "Tritiated Water Vapor (HTO)", .InhalationType = "V"})
        ' The release rate is set on index 1, which is the H-3 nuclide added just above.
        ds.Nuclides(1).ReleaseRates(0) = 0.25D

        Dim loaded = New Dataset(ds.GetFileText())
        Assert.Equal("", loaded.GetChanges(ds))

        ' After a real change, GetChanges reports the old and new chemical form by name.
        loaded.Nuclides(1).ChemicalForm = "Elemental Tritium (HT)"
        Assert.Contains(".ChemicalForm changed from 'Tritiated Water Vapor (HTO)' to 'Elemental Tritium (HT)'.", loaded.GetChanges(ds))
    End Sub

    <Fact>
    Public Sub DecayChainOfAChainParent()
        Dim cesium = New Nuclide("Cs-137", 1, True)
        ' An argument of -1 returns the whole chain; 0 stops at the parent and 1 adds one
        ' generation, which for Cs-137 gives the same two nuclides.
        Dim chain = cesium.GetDecayChain(-1)
        Assert.Equal({"Cs-137", "Ba-137m"}, chain.Select(Function(x) x.Name))
        Assert.Equal({0.947D}, chain(1).BranchingCoefficients)
        Assert.Equal(Cap88DatabaseContext.DcfDecayParents.GetOne("Ba-137m").HalfLifeInSeconds, chain(1).HalfLifeInSeconds)
        Assert.Single(cesium.GetDecayChain(0))
        Assert.Equal(2, cesium.GetDecayChain(1).Count)
    End Sub

    Private Shared Function Violations(ds As Dataset) As List(Of String)
        ' Each violation is flattened to "Property: Message" so that a whole list can be compared
        ' in one assertion.
        Return ds.GetRuleViolations().Select(Function(x) x.PropertyName & ": " & x.Message).ToList
    End Function

    <Fact>
    Public Sub ValidationOfMidpoints()
        Dim ds = NewDataset()
        ' The baseline passes every rule, so each following assertion isolates the rule it breaks.
        Assert.Empty(Violations(ds))

        ds.Midpoints(0) = 0
        Assert.Equal({"Midpoints: First Midpoint must be greater than zero."}, Violations(ds))
        ds.Midpoints(0) = 500
        ds.Midpoints(1) = 0
        Assert.Equal({"Midpoints: Midpoints must be contiguous. Midpoint 3 is zero between non-zero midpoints."}, Violations(ds))
        ds.Midpoints(1) = 500
        ' With 500 then 500, the second midpoint is not greater than the first.
        Assert.Equal({"Midpoints: Midpoints must be ascending.  Midpoint 2 is less than or equal to the preceding midpoint."}, Violations(ds))
        ds.Midpoints(1) = 80001
        Assert.Equal({"Midpoints: Midpoint 2 cannot be greater than 80000."}, Violations(ds))
    End Sub

    <Fact>
    Public Sub ValidationOfFoodFractions()
        Dim ds = NewDataset()
        ds.FoodSourceMeat.FractionHomeProduced = 0.3333D
        ds.FoodSourceMeat.FractionAssessmentArea = 0.3333D
        ds.FoodSourceMeat.FractionImported = 0.3333D
        ' 0.3333 × 3 = 0.9999, which is not 1, so the meat sum is reported; raising one fraction
        ' to 0.3334 makes the sum exactly 1.
        Assert.Equal({"FoodSourceMeat.GetTotal: Agricultural data for meat must sum to 1."}, Violations(ds))
        ds.FoodSourceMeat.FractionImported = 0.3334D
        Assert.Empty(Violations(ds))
        ds.FoodSourceMilk.FractionImported = 1.1D
        ' Milk now sums to 0.7 + 0.2 + 1.1 = 2, and two violations are expected for milk.
        Assert.Equal(2, Violations(ds).Where(Function(x) x.StartsWith("FoodSourceMilk.")).Count)
    End Sub

    <Fact>
    Public Sub ValidationOfReleaseRatesAndChainLength()
        Dim ds = NewDataset()
        ' This rate is 1E-26, below the 1.0E-25 floor; the 1E-25 set next passes because the rule
        ' is greater than or equal.
        ds.Nuclides(0).ReleaseRates(0) = 0.00000000000000000000000001D
        Assert.Equal({"Nuclides: Nuclide Cs-137 must have at least one release rate greater than or equal to 1.0E-25 ci/year"}, Violations(ds))
        ds.Nuclides(0).ReleaseRates(0) = 0.0000000000000000000000001D
        Assert.Empty(Violations(ds))
        ' A negative second rate gives its own message, even though the first rate still meets the
        ' floor.
        ds.Nuclides(0).ReleaseRates.Add(-1D)
        Assert.Equal({"Nuclides: Nuclide Cs-137 must not have negative release rates."}, Violations(ds))

        ds = NewDataset()
        ' A chain length of zero gives exactly one violation, on ChainLength.
        ds.ChainLength = 0
        Assert.Equal({"ChainLength"}, ds.GetRuleViolations().Select(Function(x) x.PropertyName))
    End Sub

End Class
