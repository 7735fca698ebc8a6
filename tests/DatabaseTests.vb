Imports Cap88Pc
Imports Cap88Pc.Data4

''' <summary>
''' The version 3 database, its conversion to version 4 through the hidden ConvertDb3To4 tool, and
''' the version 4 tables that the program reads.
''' </summary>
Public Class DatabaseTests
    Inherits TestFolders

    ''' <summary>
    ''' Runs the conversion form with the test folder as its destination, then points the shared
    ''' version 4 document at the file it wrote, so every table built afterwards reads the converted
    ''' data; the Finally puts the shipped document back for the tests that follow.
    ''' </summary>
    <Fact>
    Public Sub ConversionWritesADatabaseThatTheTablesReadBack()
        ' The form is given this folder as its destination, and CreateDirectory does nothing when
        ' the folder is already there.
        Directory.CreateDirectory(_folder)
        ' Cap88Database is shared by all version 4 tables, so the shipped document is kept here to
        ' be restored in the Finally.
        Dim shipped = Cap88DatabaseInits.Cap88Database
        Try
            Using form As New ConvertDb3To4
                form.Show()
                Find(Of TextBox)(form, "txtV4Destination").Text = _folder
                Find(Of Button)(form, "btnRun").PerformClick()
                ' Any "Error" text in the output box counts as a failed conversion.
                Assert.DoesNotContain("Error", Find(Of RichTextBox)(form, "txtOutput").Text)
            End Using

            ' Only tables constructed after this assignment are checked, and each of them reads
            ' the converted file.
            Cap88DatabaseInits.Cap88Database = XDocument.Load(Path.Combine(_folder, "cap88v4.xml"))
            Dim states = New AgriDatas().GetAll
            Assert.Equal("Tennessee", states.Single(Function(x) x.StateAbbr = "TN").StateName)
            ' Equal counts show that the conversion neither dropped nor added a state compared
            ' with the version 3 table.
            Assert.Equal(Data3.Cap88DatabaseContext.AgriDatas.GetAll.Count, states.Count)

            Dim rates = New UsageRates()
            Assert.Equal(6, rates.GetAll.Count)
            Assert.Equal(1367, rates.GetOne(SharedEnums.DatasetPopulationAge.Infant).Inhalation)
            Assert.Equal(493, rates.GetOne(SharedEnums.DatasetPopulationAge.Adult).DrinkingWater)

            Dim shaped = New ShapedNuclides()
            ' Single fails if Kr-85 has anything other than exactly one chemical form.
            Dim blank = shaped.GetOne("Kr-85").ChemicalForms.Single
            Assert.Equal("B", blank.Name)
            Assert.Equal("B", blank.AllowedInhalationTypes.Single.InhalationType)
            Dim particulate = shaped.GetOne("Cs-137").ChemicalForms.Single
            Assert.Equal({"F", "M", "S"}, particulate.AllowedInhalationTypes.Select(Function(x) x.InhalationType))
            ' The first allowed type of the Cs-137 form is F, and its sizes are 0, 1 and 3.
            Assert.Equal({0D, 1D, 3D}, particulate.AllowedInhalationTypes.First.Sizes)
            Dim tritium = shaped.GetOne("H-3").ChemicalForms
            Assert.Equal("G", tritium.Single(Function(x) x.Name = "Elemental Tritium (HT)").AllowedInhalationTypes.Single.InhalationType)
            Assert.Equal(0D, tritium.Single(Function(x) x.Name = "Tritiated Water Vapor (HTO)").AllowedInhalationTypes.Single.Sizes.Single)

            Dim cesium = New DcfDecayParents().GetOne("Cs-137")
            ' Same compares references, so the converted progeny must point back at this very
            ' parent object, not at an equal copy.
            Assert.Same(cesium, cesium.Progeny.Single(Function(x) x.NuclideName = "Ba-137m").Parent)
        Finally
            Cap88DatabaseInits.Cap88Database = shipped
        End Try
    End Sub

    ''' <summary>
    ''' Under de-DE the decimal separator is a comma, so both the version 3 and version 4 tables
    ''' must read the database's point decimals as invariant text.
    ''' </summary>
    <Fact>
    Public Sub TablesReadTheDatabaseDecimalsUnderACommaCulture()
        ' Both databases are loaded before the culture changes.
        Dim v3 = Data3.Cap88DatabaseContext.Cap88Database
        Dim v4 = Cap88DatabaseInits.Cap88Database
        ' Kept so the thread's culture can be restored even if an assertion fails.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Try
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            Assert.Equal(0.014D, New Data3.AgriDatas().GetOne("AL").BeefDensity)
            Assert.Equal(0.00001D, CType(New Data3.NuclideClasses().GetOne("Sr-90", "M"), Data3.NuclideClass).ScavengingCoefficient)
            Assert.Equal(0.014D, New AgriDatas().GetOne("AL").BeefDensity)
            Assert.Equal(0.076D, New AgriSources().GetAll.First.VegetableFractionHomeProduced)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>
    ''' Three version 3 rows for I-131 hold two chemical forms, and the shaped list must group them
    ''' into one entry per form.
    ''' </summary>
    <Fact>
    Public Sub Version3ShapedSizesListEachChemicalFormOnce()
        Dim shipped = Data3.Cap88DatabaseContext.Cap88Database
        Try
            ' A minimal document replaces the shared version 3 data, so GetShapedList sees only
            ' these three rows.
            Data3.Cap88DatabaseContext.Cap88Database = XDocument.Parse("<Data>" &
                "<NuclideSize><NuclideName>I-131</NuclideName><Size>1</Size><ChemicalForm>particulate</ChemicalForm><AllowedFms>F,M</AllowedFms></NuclideSize>" &
                "<NuclideSize><NuclideName>I-131</NuclideName><Size>3</Size><ChemicalForm>particulate</ChemicalForm><AllowedFms>S</AllowedFms></NuclideSize>" &
                "<NuclideSize><NuclideName>I-131</NuclideName><Size>0</Size><ChemicalForm>vapor</ChemicalForm><AllowedFms>V</AllowedFms></NuclideSize></Data>")
            Dim iodine = New Data3.NuclideSizes().GetShapedList.Single
            Assert.Equal({"particulate", "vapor"}, iodine.ChemicalForms.Select(Function(x) x.Name))
            ' The two particulate rows collapse into one form whose sizes keep the order of the
            ' rows, 1 then 3.
            Assert.Equal({1, 3}, iodine.ChemicalForms(0).Sizes.Select(Function(x) x.Size))
        Finally
            Data3.Cap88DatabaseContext.Cap88Database = shipped
        End Try
    End Sub

    <Fact>
    Public Sub UsageRatesAreFoundByAge()
        Dim rate = Cap88DatabaseContext.UsageRates.GetOne(SharedEnums.DatasetPopulationAge.Five)
        Assert.Equal(SharedEnums.DatasetPopulationAge.Five, rate.PopulationAge)
        Assert.Equal(217, rate.DrinkingWater)
    End Sub

    <Fact>
    Public Sub SpecialFormsOfAnElementWithoutThemAreNothing()
        ' An element with no special forms gives Nothing rather than an empty entry.
        Assert.Null(Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne("Cs"))
        Assert.Equal("Iodine Vapor", Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne("I").VaporGasForms.First.ChemicalForm)
    End Sub

End Class
