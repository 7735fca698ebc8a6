' Converts version 3 data into version 4 form in three ways: it gathers v3 database tables and v3
' text files into one XML file, it turns a v3 dataset object into a v4 dataset, and it detects
' dataset versions from file text. Every database table goes through SetXElementFromList, which
' writes each list as a collection element of Record elements with a Type attribute on each value.
' GetListFromElement reads that same layout back into typed lists. The dataset conversion looks up
' each nuclide in the v4 database context, maps chemical forms with GetV4ChemicalForm, and ends by
' passing its result through ConvertDataset4ToVersion5. A final helper builds an HTML table of
' nuclides and their special forms from the v4 context.
Imports Cap88Pc.Dataset4
Imports System.Reflection


Namespace Conversion
Public Module Utilities

#Region "DatabaseV4Conversion"
    ''' <summary>
    ''' Builds the v4 XML database and saves it as cap88v4.xml under the folder that GetValidPath
    ''' returns for v4Path. Each collection becomes a child of one Data root, in the order of the
    ''' calls below, and most of them are read from the DcfPak3Path text files.
    ''' </summary>
    Public Sub ConvertDatabaseVersion3ToVersion4(ByVal v4Path As String)
        Dim DcfPak3Path As String = Cap88Pc.Data4.Cap88DatabaseInits.DcfPak3Path

        ' The declaration marks the document as standalone UTF-8, and Save writes it out with that
        ' declaration.
        Dim doc As New XDocument( _
          New XDeclaration("1.0", "UTF-8", "yes"))

        Dim eData As New XElement("Data")
        doc.Add(eData)

        ' The v3 tables come from the v3 database context, not from text files, and
        ' SetXElementFromList serializes each one through reflection over its public properties.
        Dim v3AgriDatas As List(Of Data3.AgriData) = Cap88Pc.Data3.Cap88DatabaseContext.AgriDatas.GetAll
        SetXElementFromList(eData, v3AgriDatas, "AgriData")

        Dim v3AgriSources As List(Of Data3.AgriSource) = Cap88Pc.Data3.Cap88DatabaseContext.AgriSources.GetAll
        SetXElementFromList(eData, v3AgriSources, "AgriSource")

        ' This is copied from old, when DC_PAK was called for.
        Dim v4Indexes As New Data4.NuclideIndexes(General.ReadTextFile(DcfPak3Path & "\DC_PAK3.NDX"))
        ' The index list is kept in v4Indexes because it is needed again further down to build the
        ' shaped nuclide list.
        SetXElementFromList(eData, v4Indexes.GetAll, "NuclideIndex")

        Dim v3NuclidePointers As List(Of Data3.NuclidePointer) = Cap88Pc.Data3.Cap88DatabaseContext.NuclidePointers.GetAll
        ' Single needs exactly one pointer with each name. If there is none, or more than one, it
        ' throws and the whole conversion stops before anything is saved.
        v3NuclidePointers.Single(Function(x) x.NuclideName = "Ag-108").DefaultFms = "M"
        With v3NuclidePointers.Single(Function(x) x.NuclideName = "K-38")
            .DefaultInhalation = 1
            .GastrointestinalIngestion = 1
        End With

        ' The inner query flattens each pointer to its element and its transfer values. The outer
        ' query repeats the projection with Key fields because VB anonymous types compare by value
        ' only on Key fields, so Distinct can only merge pointers of the same element that have
        ' identical values if those fields are marked Key.
        Dim v4NuclideDefault = (From x In (From p In Cap88Pc.Data3.Cap88DatabaseContext.NuclidePointers.GetAll _
                    Select New With {.ElementName = p.NuclideName.ToElementName, .AtomicWeight = p.Element, _
                                     .GastrointestinalIngestion = p.GastrointestinalIngestion, .DefaultInhalation = p.DefaultInhalation, _
                                     .VegetableXfer = p.Bvs, .ForageXfer = p.Bvas, .MilkXfer = p.Fm, .BeefXfer = p.Ff}) _
                    Select New With {Key .ElementName = x.ElementName, Key .AtomicWeight = x.AtomicWeight, _
                                     Key .GastrointestinalIngestion = x.GastrointestinalIngestion, Key .DefaultInhalation = x.DefaultInhalation, _
                                     Key .VegetableXfer = x.VegetableXfer, Key .ForageXfer = x.ForageXfer, _
                                     Key .MilkXfer = x.MilkXfer, Key .BeefXfer = x.BeefXfer}).Distinct

        ' Sorting by ElementName fixes the order of the NuclideDefault records no matter what
        ' order the pointers come in.
        SetXElementFromList(eData, (From x In v4NuclideDefault Order By x.ElementName), "NuclideDefault")

        Dim v4VaporGasTypes As New Data4.NuclideVaporGasTypes(General.ReadTextFile(DcfPak3Path & "DC_VAPOR.RSK"))
        SetXElementFromList(eData, v4VaporGasTypes.GetAll, "NuclideVaporGasType")
        ' DC_PAK4 -- Uses the old v3 files directly for ElementSpecialForms.

        Dim v4ElementSpecialForms_DcPak As New Data4.ElementSpecialFormsCollection(General.ReadTextFile(DcfPak3Path & "INGEST.TXT"), _
                                                                          General.ReadTextFile(DcfPak3Path & "INHALE.TXT"), _
                                                                          General.ReadTextFile(DcfPak3Path & "VAPORS.TXT"), "")
        ' The special forms and the vapor/gas types must both exist at this point, because the
        ' shaped list built next takes both as inputs.
        SetXElementFromList(eData, v4ElementSpecialForms_DcPak.GetAll, "ElementSpecialForms")
        'DC_PAK4 -- Uses a LONGER version of the cross-checking done in Dataset.that includes VaporGasTypes.
        Dim v4ShapedNuclides As List(Of Data4.ShapedNuclide) = v4Indexes.GetShapedListLong(v4ElementSpecialForms_DcPak, v4VaporGasTypes)
        SetXElementFromList(eData, v4ShapedNuclides, "ShapedNuclide")

        Dim v4DecayParents As New Data4.DcfDecayParents(General.ReadTextFile(DcfPak3Path & "NucList-15.txt"))
        ' "DcfDecayItem.Parent" is matched against DeclaringType.Name, so the Parent property is
        ' left out of every record even when the item's own type is a subclass that inherits it.
        SetXElementFromList(eData, v4DecayParents.GetAll, "DcfDecayParent", "DcfDecayItem.Parent")

        ' Six records, one for each population age, with hard-coded rates. The database conversion
        ' writes them straight out and reads none of them from v3.
        Dim v4UsageRates As New List(Of Data4.UsageRate)
        'Infant
        v4UsageRates.Add(New Data4.UsageRate() With { _
                    .PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Infant, _
                    .DrinkingWater = 77, _
                    .Inhalation = 1367, _
                    .TotalDairy = 278, _
                    .TotalMilk = 132, _
                    .TotalMeat = 26, _
                    .TotalVegetables = 28})
        'Child age 1
        v4UsageRates.Add(New Data4.UsageRate() With {.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.One, _
                    .DrinkingWater = 156, _
                    .Inhalation = 1807, _
                    .TotalDairy = 199, _
                    .TotalMilk = 173, _
                    .TotalMeat = 33, _
                    .TotalVegetables = 33 _
                })
        'Child age 5
        v4UsageRates.Add(New Data4.UsageRate() With {.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Five, _
                    .DrinkingWater = 217, _
                    .Inhalation = 2675, _
                    .TotalDairy = 152, _
                    .TotalMilk = 120, _
                    .TotalMeat = 44, _
                    .TotalVegetables = 43 _
                })
        'Child age 10
        v4UsageRates.Add(New Data4.UsageRate() With {.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Ten, _
                    .DrinkingWater = 237, _
                    .Inhalation = 3728, _
                    .TotalDairy = 152, _
                    .TotalMilk = 113, _
                    .TotalMeat = 64, _
                    .TotalVegetables = 51 _
                })
        'Child age 15
        v4UsageRates.Add(New Data4.UsageRate() With {.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Fifteen, _
                    .DrinkingWater = 317, _
                    .Inhalation = 5568, _
                    .TotalDairy = 124, _
                    .TotalMilk = 90, _
                    .TotalMeat = 77, _
                    .TotalVegetables = 67 _
                })
        'Adults   
        v4UsageRates.Add(New Data4.UsageRate() With {.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Adult, _
                    .DrinkingWater = 493, _
                    .Inhalation = 5263, _
                    .TotalDairy = 93, _
                    .TotalMilk = 53, _
                    .TotalMeat = 84, _
                    .TotalVegetables = 84 _
                })
        SetXElementFromList(eData, v4UsageRates, "UsageRate")
        ' The file name is added directly after GetValidPath, so the path that returns has to end
        ' in a separator.
        doc.Save(General.GetValidPath(v4Path) & "cap88v4.xml")

    End Sub
#End Region

#Region "DatasetV4Conversion"

    ''' <summary>
    ''' Version markers. A v3 file may contain the v3 label anywhere, while v4 and v5 files must
    ''' start with their label. Note that version 5 is marked "4.1".
    ''' </summary>
    Private Const v3PlainTextLabel As String = "--decaystep--"
    Private Const v4TextLabel As String = "4.0"
    Private Const v5TextLabel As String = "4.1"


    ''' <summary>
    ''' Returns 3, 4, 5, or 0 when the text matches nothing. The v3 test runs first and ignores
    ''' case, so text that starts with "4.0" but also contains "--DecayStep--" is reported as 3.
    ''' Text shorter than three characters that lacks the v3 label reaches Substring, which then
    ''' throws.
    ''' </summary>
    Public Function GetDatasetVersion(ByVal fileText As String) As Integer
        Dim result As Integer
        If fileText.ToLower.Contains(v3PlainTextLabel) Then
            result = 3
        ElseIf fileText.Substring(0, 3) = v4TextLabel Then
            result = 4
        ElseIf fileText.Substring(0, 3) = v5TextLabel Then
            result = 5
        Else
            result = 0
        End If
        Return result
    End Function

    ''' <summary>
    ''' This is the inverse of GetDatasetVersion: GetDatasetVersion(GetDatasetVersionFileText(4))
    ''' gives back 4. Any version other than 3, 4 or 5 returns an empty string.
    ''' </summary>
    Public Function GetDatasetVersionFileText(ByVal version As Integer) As String
        Dim result As String = ""
        If version = 3 Then
            result = v3PlainTextLabel
        ElseIf version = 4 Then
            result = v4TextLabel
        ElseIf version = 5 Then
            result = v5TextLabel
        End If

        Return result
    End Function


    'Note: I cannot convert IngestionForms.  This could be argued as weird.  In General, except for ingestion and inhalation Am types,
    'the v3 Form of Ingestion and Inhalation equals the V4Library.ShapedChemicalForm.Name.
    'But  this is variable for ingestion and inhalation.
    Public Function GetV4ChemicalForm(ByVal elementName As String, ByVal v3Form As String) As String
        ' The element name is trimmed but its case is kept, so "c" will not match "C". The form is
        ' trimmed and lowercased, so " Dioxide " matches "dioxide".
        elementName = elementName.Trim
        v3Form = v3Form.Trim.ToLower
        Dim result As String
        Select Case elementName
            ' These elements always map to "B", whatever v3 form is given.
            Case "Ar", "N", "Ne", "O", "Rn", "Xe"
                result = "B"
            ' Example: ("C", "monoxide") gives "Carbon Monoxide (CO)". Any other form of C,
            ' including an empty one, falls back to "Particulate".
            Case "C"
                Select Case v3Form
                    Case "dioxide"
                        result = "Carbon Dioxide (CO2)"
                    Case "monoxide"
                        result = "Carbon Monoxide (CO)"
                    Case Else
                        result = "Particulate"
                End Select
            Case "H"
                Select Case v3Form
                    Case "elemental"
                        result = "Elemental Tritium (HT)"
                    Case "organic"
                        result = "Organically Bound Tritium"
                    Case "vapor"
                        result = "Tritiated Water Vapor (HTO)"
                    Case Else
                        result = "Particulate"
                End Select
            Case "Hg"
                Select Case v3Form
                    Case "inorganic"
                        result = "Inorganic"
                    Case "organic"
                        result = "Organic"
                    Case "vapor"
                        result = "Mercury Vapor"
                    Case Else
                        ' Hg is the only element with no fallback: a form other than inorganic,
                        ' organic or vapor throws instead of becoming "Particulate".
                        Throw New Exception("GetV4Form " & elementName & " v3 form not allowed: " & v3Form)
                End Select
            Case "I"
                Select Case v3Form
                    Case "methyl iodide"
                        result = "Methyl Iodide (CH3I)"
                    Case "vapor"
                        result = "Iodine Vapor"
                    Case Else
                        result = "Particulate"
                End Select
            Case "Ni"
                Select Case v3Form
                    Case "vapor"
                        result = "Nickel Vapor"
                    Case Else
                        result = "Particulate"
                End Select
            Case "Po"
                Select Case v3Form
                    Case "inorganic"
                        result = "Inorganic"
                    Case "organic"
                        result = "Organic"
                    Case Else
                        result = "Particulate"
                End Select
            Case "Ru"
                Select Case v3Form
                    Case "vapor"
                        result = "Ruthenium Vapor"
                    Case Else
                        result = "Particulate"
                End Select
            Case "S"
                Select Case v3Form
                    Case "dioxide"
                        result = "Sulfur Dioxide (SO2)"
                    Case "disulfide"
                        result = "Carbon Disulfide (CS2)"
                    Case Else
                        result = "Particulate"
                End Select
            Case "Te"
                Select Case v3Form
                    Case "vapor"
                        result = "Tellurium Vapor"
                    Case Else
                        result = "Particulate"
                End Select

            ' Elements not listed above are always particulate, whatever their v3 form.
            Case Else
                result = "Particulate"
        End Select

        Return result
    End Function

    ''' <summary>
    ''' Builds a new v4 dataset from a v3 dataset. Any exception raised inside, including the
    ''' rejections of nuclide inhalation types and sizes, is rethrown as a new exception whose
    ''' message starts with "Error converting dataset: ".
    ''' </summary>
    Public Function ConvertDatasetToVersion4(ByVal datasetVersion3 As Dataset3.Dataset) As Dataset4.Dataset
        Dim result As Dataset4.Dataset
        Try
            ' Most fields are copied one for one, and the enums are cast by their numeric value.
            ' Temperature is rounded to two decimals, so 21.4567 becomes 21.46. ChainLength keeps
            ' the v3 value only when LimitChain is set; otherwise it takes the v4 default maximum.
            Dim convertedDataset As New Cap88Pc.Dataset4.Dataset() With { _
                .AbsoluteHumidity = datasetVersion3.AbsoluteHumidity,
                .AnnualAmbientTemperature = Math.Round(datasetVersion3.AnnualAmbientTemperatureCelsius, 2),
                .AnnualPrecipitation = datasetVersion3.AnnualPrecipitation, _
                .BeefCattleDensity = datasetVersion3.BeefCattleDensity, _
                .ChainLength = If(datasetVersion3.LimitChain, datasetVersion3.ChainLength, Cap88Pc.Dataset4.Dataset.DefaultValues.ChainLengthMax),
                .CreateChiQTable = datasetVersion3.CreateChiQTable, _
                .CreateConcentrationTable = datasetVersion3.CreateConcentrationTable, _
                .CreateDoseAndRiskFactors = datasetVersion3.CreateDoseAndRiskFactors, _
                .CreateOrganDoseSummaries = datasetVersion3.CreateOrganDoseSummaries, _
                .FacilityAddress1 = datasetVersion3.FacilityAddress1, _
                .FacilityAddress2 = datasetVersion3.FacilityAddress2, _
                .FacilityCity = datasetVersion3.FacilityCity, _
                .FacilityComment1 = datasetVersion3.FacilityComment1, _
                .FacilityComment2 = datasetVersion3.FacilityComment2, _
                .FacilityEmissionYear = datasetVersion3.FacilityEmissionYear, _
                .FacilityName = datasetVersion3.FacilityName, _
                .FacilitySourceCategory = datasetVersion3.FacilitySourceCategory, _
                .AgricultureState = datasetVersion3.FacilityState, _
                .FacilityZip = datasetVersion3.FacilityZip, _
                .FileNamePrefix = datasetVersion3.FilePrefix, _
               .FoodSourceType = CType(datasetVersion3.FoodSourceType, DatasetFoodSourceType), _
                .IsRadonOnly = datasetVersion3.IsRadonOnly, _
                .LastChangedOn = datasetVersion3.LastChangedOn, _
                .LastRunOn = datasetVersion3.LastRunOn, _
                .LidHeight = datasetVersion3.LidHeight, _
                .MaxExposedMidpoint = datasetVersion3.MaxExposedMidpoint, _
                .Midpoints = datasetVersion3.Midpoints, _
                .MilkCattleDensity = datasetVersion3.MilkCattleDensity, _
                .Nrads = datasetVersion3.Nrads, _
                .Plumes = datasetVersion3.Plumes, _
                .PlumeType = CType(datasetVersion3.PlumeType, DatasetPlumeType), _
                .PopulationFileName = datasetVersion3.PopulationFileName, _
                .RunType = CType(datasetVersion3.RunType, Dataset4.DatasetRunType), _
                .SourceType = CType(datasetVersion3.SourceType, Dataset4.DatasetSourceType), _
                .VegetableCultivatedLandFraction = datasetVersion3.VegetableCultivatedLandFraction, _
                .WindFileName = datasetVersion3.WindFileName}

            ' The three food-source objects are filled field by field on the instances that the
            ' new dataset already has, so they must exist once the v4 Dataset is constructed.
            convertedDataset.FoodSourceMeat.FractionAssessmentArea = datasetVersion3.FoodSourceMeat.FractionAssessmentArea
            convertedDataset.FoodSourceMeat.FractionHomeProduced = datasetVersion3.FoodSourceMeat.FractionHomeProduced
            convertedDataset.FoodSourceMeat.FractionImported = datasetVersion3.FoodSourceMeat.FractionImported

            convertedDataset.FoodSourceMilk.FractionAssessmentArea = datasetVersion3.FoodSourceMilk.FractionAssessmentArea
            convertedDataset.FoodSourceMilk.FractionHomeProduced = datasetVersion3.FoodSourceMilk.FractionHomeProduced
            convertedDataset.FoodSourceMilk.FractionImported = datasetVersion3.FoodSourceMilk.FractionImported

            convertedDataset.FoodSourceVegetable.FractionAssessmentArea = datasetVersion3.FoodSourceVegetable.FractionAssessmentArea
            convertedDataset.FoodSourceVegetable.FractionHomeProduced = datasetVersion3.FoodSourceVegetable.FractionHomeProduced
            convertedDataset.FoodSourceVegetable.FractionImported = datasetVersion3.FoodSourceVegetable.FractionImported


            ' Each v3 nuclide becomes one v4 nuclide, in the same order, with its chain id and
            ' release rates carried over.
            For index As Integer = 0 To datasetVersion3.Nuclides.Count - 1
                Dim nuclide4 As Dataset4.Nuclide
                Dim nuclide3 As Dataset3.Nuclide = datasetVersion3.Nuclides(index)
                Dim elementName As String = nuclide3.Name.ToElementName
                nuclide4 = New Dataset4.Nuclide(nuclide3.Name, nuclide3.ReleaseRates.Count, True) With {.ChainId = nuclide3.ChainId, .ReleaseRates = nuclide3.ReleaseRates}
                Dim shapedNuclide As Data4.ShapedNuclide = Data4.Cap88DatabaseContext.ShapedNuclides.GetOne(nuclide4.Name)
                ' The form is mapped before the branch below, but it is only used when the index
                ' says the nuclide has internal chemical forms.
                Dim chemicalForm As String = GetV4ChemicalForm(elementName, nuclide3.ChemicalForm.Trim)
                ' Nuclides with no internal chemical forms get the fixed triple "B", "B", 0, and
                ' the v3 form, inhalation type and size are all ignored.
                If Not Data4.Cap88DatabaseContext.NuclideIndexes.GetOne(nuclide4.Name).HasInternalChemicalForms() Then
                    nuclide4.ChemicalForm = "B"
                    nuclide4.InhalationType = "B"
                    nuclide4.Size = 0
                Else
                    nuclide4.ChemicalForm = chemicalForm
                    ' The allowed inhalation types are taken from the shaped chemical forms whose
                    ' name matches the mapped form, ignoring case. If no form matches, the list is
                    ' empty and every v3 type is rejected, except for the Po and methyl iodide
                    ' fallbacks.
                    Dim allowedInhalationTypes As List(Of Data4.ShapedInhalationType) = shapedNuclide.ChemicalForms _
                        .Where(Function(s) s.Name.ToLower = nuclide4.ChemicalForm.ToLower) _
                        .SelectMany(Function(x) x.AllowedInhalationTypes).ToList
                    Dim allowedInhalationTypeStrings As List(Of String) = (From x In allowedInhalationTypes Select x.InhalationType).ToList

                    ' The v3 Fms value is compared as a string against the allowed type strings,
                    ' so for example "M" is accepted only when "M" is in the list.
                    Dim v3InhalationType As String = nuclide3.Fms.ToString

                    If allowedInhalationTypeStrings.Contains(v3InhalationType) Then
                        nuclide4.InhalationType = v3InhalationType
                    Else
                        ' Only Po with internal forms and iodine in the methyl iodide form get a
                        ' substitute inhalation type; any other disallowed type stops the
                        ' conversion.
                        If nuclide4.ElementName = "Po" And nuclide4.NuclideIndex.HasInternalChemicalForms Then
                            nuclide4.InhalationType = nuclide4.NuclideDefault.GetDefaultInhalationType(nuclide4.ChemicalForm)
                        ElseIf nuclide4.ElementName = "I" And nuclide4.ChemicalForm = "Methyl Iodide (CH3I)" Then
                            nuclide4.InhalationType = "V"
                        Else
                            Throw New Exception(nuclide4.Name & " " & nuclide4.ChemicalForm & " Inhalation Type " & v3InhalationType & " not allowed")
                        End If
                    End If

                    ' The sizes are read from the allowed inhalation types that equal the chosen
                    ' type, which may be the substitute type set above.
                    Dim allowedSizes As List(Of Decimal) = allowedInhalationTypes _
                        .Where(Function(s) s.InhalationType = nuclide4.InhalationType) _
                        .SelectMany(Function(x) x.Sizes).ToList

                    Dim s4 As Decimal = nuclide3.Size

                    ' The match on Decimal is exact, so a v3 size that differs from the allowed
                    ' values only in a rounding digit is rejected.
                    If allowedSizes.Contains(s4) Then
                        nuclide4.Size = s4
                    Else
                        ' Only Po with internal forms falls back to a default size; for every
                        ' other element an unmatched size throws.
                        If nuclide4.ElementName = "Po" And nuclide4.NuclideIndex.HasInternalChemicalForms Then
                            nuclide4.Size = nuclide4.NuclideDefault.GetDefaultSize(nuclide4.ChemicalForm)
                        Else
                            Throw New Exception(nuclide4.Name & " " & nuclide4.ChemicalForm & " " & nuclide4.InhalationType & "  Size " & s4 & " not allowed.")
                        End If
                    End If
                End If

                convertedDataset.Nuclides.Add(nuclide4)
            Next

            ' Each source keeps only its depth and height. A failure is rethrown with the source
            ' index, and the outer catch then adds its own prefix.
            For index As Integer = 0 To datasetVersion3.Sources.Count - 1
                Dim s3 As Dataset3.Source = datasetVersion3.Sources(index)

                Try
                    convertedDataset.Sources.Add(New Dataset4.Source With {.Depth = s3.Depth, .Height = s3.Height})
                Catch ex As Exception
                    Throw New Exception("Error: Source " & index & " not added: " & ex.Message)
                End Try
            Next
            ' The v3 decay step is in days and v4 stores seconds, so 1.5 days gives 1.5 × 86400 =
            ' 129600.
            convertedDataset.DecayStep = CInt(datasetVersion3.DecayStep * 24 * 60 * 60)
            convertedDataset.BuildUpTime = Convert.ToInt32(datasetVersion3.BuildUpTime)
            ' The v3 direction is shifted down by one, so a v3 value of 1 becomes enum value 0.
            convertedDataset.MaxExposedDirection = CType(datasetVersion3.MaxExposedDirection - 1, Dataset4.PopulationDirection)
            ' The population age is always set to Adult, whatever was in the v3 dataset.
            convertedDataset.PopulationAge = Data4.SharedEnums.DatasetPopulationAge.Adult

            result = ConvertDataset4ToVersion5(convertedDataset)
        Catch ex As Exception
            Throw New Exception("Error converting dataset: " & ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Returns the dataset it is given without changing it, so the caller gets back the same
    ''' instance.
    ''' </summary>
    Public Function ConvertDataset4ToVersion5(ByVal datasetVersion4 As Cap88Pc.Dataset4.Dataset) As Cap88Pc.Dataset4.Dataset

        Return datasetVersion4
    End Function

#End Region


#Region "Xml Conversion Functions"

    Public Function GetListFromV4Table(Of T As New)() As List(Of T)
        'Not used.  Convenience method for serialization.
        Throw New NotImplementedException("NOT USED. Convenience method to return a typed list from the xml database.")
    End Function

    ''' <summary>
    ''' Appends one collection element named collectionName to root, with a Type attribute holding
    ''' the list's runtime type, and adds one Record per item. For class items, each public property
    ''' becomes a child element, unless "DeclaringType.Property" appears in ignoreProperties.
    ''' Properties whose type is a generic List are written as nested collections instead. Non-class
    ''' items become a single Value child.
    ''' </summary>
    Public Sub SetXElementFromList(ByRef root As XElement, ByVal list As Object, ByVal collectionName As String, ByVal ParamArray ignoreProperties As String())
        If Not TypeOf (list) Is IEnumerable Then
            Throw New Exception("Error creating XElement.  Argument for 'list' must implement IEnumerable.")
        Else
            ' The Type attribute records the runtime type of the whole list, such as the full
            ' generic List name. GetListFromElement does not read this attribute back.
            Dim eCollection As New System.Xml.Linq.XElement(collectionName, New XAttribute("Type", list.GetType.FullName))
            root.Add(eCollection)

            For Each item In DirectCast(list, IEnumerable)

                Dim eRecord As New XElement("Record")
                eCollection.Add(eRecord)

                Dim t As Type = item.GetType

                If t.IsClass Then
                    Dim propinfos As PropertyInfo() = t.GetProperties
                    For Each propinfo As PropertyInfo In propinfos
                        If Not ignoreProperties.Contains(propinfo.DeclaringType.Name & "." & propinfo.Name) Then
                            Dim propvalue As Object = propinfo.GetValue(item, Nothing)


                            ' Any property whose type name contains "generic.list" is written by
                            ' recursion, and ignoreProperties is passed along so the same
                            ' exclusions apply at every depth.
                            If propinfo.PropertyType.FullName.ToLower.Contains("generic.list") Then
                                SetXElementFromList(eRecord, propvalue, propinfo.Name, ignoreProperties)
                            Else
                                ' The value is stored as element content, and each element carries
                                ' the full name of the property's declared type so the reader can
                                ' convert the text back.
                                eRecord.Add(New XElement(propinfo.Name, New XAttribute("Type", propinfo.PropertyType.FullName), propvalue))
                            End If
                        End If
                    Next
                Else
                    ' Value-type items, for example integers in a List(Of Integer), become a
                    ' single Value element with the item's own type name.
                    eRecord.Add(New XElement("Value", New XAttribute("Type", t.FullName), item))
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Writes the same layout as SetXElementFromList, but adds the collection as the next sibling
    ''' of the given element instead of as a child. Nested lists inside the records are still
    ''' written as children, through SetXElementFromList.
    ''' </summary>
    Public Sub SetAfterXElementFromList(ByRef sibling As XElement, ByVal list As Object, _
                                        ByVal collectionName As String, ByVal ParamArray ignoreProperties As String())
        If Not TypeOf (list) Is IEnumerable Then
            Throw New Exception("Error creating XElement.  Argument for 'list' must implement IEnumerable.")
        Else
            Dim eCollection As New System.Xml.Linq.XElement(collectionName, New XAttribute("Type", list.GetType.FullName))
            sibling.AddAfterSelf(eCollection)

            For Each item In DirectCast(list, IEnumerable)

                Dim eRecord As New XElement("Record")
                eCollection.Add(eRecord)

                Dim t As Type = item.GetType

                If t.IsClass Then
                    Dim propinfos As PropertyInfo() = t.GetProperties
                    For Each propinfo As PropertyInfo In propinfos
                        If Not ignoreProperties.Contains(propinfo.DeclaringType.Name & "." & propinfo.Name) Then
                            Dim propvalue As Object = propinfo.GetValue(item, Nothing)

                            If propinfo.PropertyType.FullName.ToLower.Contains("generic.list") Then
                                SetXElementFromList(eRecord, propvalue, propinfo.Name, ignoreProperties)
                            Else
                                eRecord.Add(New XElement(propinfo.Name, New XAttribute("Type", propinfo.PropertyType.FullName), propvalue))
                            End If
                        End If
                    Next
                Else
                    eRecord.Add(New XElement("Value", New XAttribute("Type", t.FullName), item))
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Reads the Record layout written by SetXElementFromList back into a List(Of T), one T per
    ''' Record. Each child element is converted using the type named in its Type attribute and is
    ''' then assigned to the property of the same name.
    ''' </summary>
    Public Function GetListFromElement(Of T As New)(ByVal element As XElement) As List(Of T)
        Dim result As New List(Of T)

        For Each eRecord As XElement In element.Elements("Record")
            Dim item As New T

            For Each eProp As XElement In eRecord.Elements
                ' Type.GetType with a name that is not assembly-qualified only finds types in the
                ' calling assembly or in mscorlib, so the written type names must resolve from
                ' here.
                Dim propType As Type = Type.GetType(eProp.Attribute(XName.Get("Type")).Value)
                Dim name As String = eProp.Name.LocalName
                Dim value As Object
                If propType.IsEnum Then
                    value = [Enum].Parse(propType, eProp.Value)
                ElseIf (propType.FullName.ToLower.Contains("generic.list")) Then
                    Dim getListFromElementMethod As Reflection.MethodInfo = GetType(Utilities).GetMethod("GetListFromElement")
                    ' Example: "System.Collections.Generic.List`1[[Ns.Foo, Asm, ...]], mscorlib,
                    ' ..." is trimmed to "Ns.Foo, Asm, ..." and then cut at the first comma to
                    ' "Ns.Foo". That inner type is then used to call this method again through
                    ' reflection on the nested collection element.
                    Dim qualifiedName As String = propType.AssemblyQualifiedName.Replace("System.Collections.Generic.List`1[[", "")
                    qualifiedName = qualifiedName.Substring(0, qualifiedName.IndexOf(","))
                    Dim innerT As Type = Type.GetType(qualifiedName)
                    value = getListFromElementMethod.MakeGenericMethod(New Type() {innerT}).Invoke(Nothing, New Object() {eProp})
                Else
                    ' Values are parsed with the invariant culture, so numbers written as "1.5"
                    ' read back the same way on any system. Strings are trimmed after conversion.
                    value = Convert.ChangeType(eProp.Value, propType, Globalization.CultureInfo.InvariantCulture)
                    If TypeOf (value) Is String Then value = value.ToString.Trim
                End If

                If item.GetType.IsClass Then
                    Dim propInfo As PropertyInfo = item.GetType.GetProperty(name)
                    ' When the recorded type differs from the property's declared type, the value
                    ' is converted a second time, for example an Integer into a Decimal property.
                    ' Enums are left as parsed.
                    If Not propType.IsEnum AndAlso Not propType.Equals(propInfo.PropertyType) Then
                        value = Convert.ChangeType(value, propInfo.PropertyType)
                    End If
                    ' Read-only properties are skipped quietly, so values recorded for them are
                    ' dropped.
                    If propInfo.CanWrite Then propInfo.SetValue(item, value, Nothing)

                Else
                    ' For value-type T, each Record holds one Value element, and the item is
                    ' replaced by that converted value.
                    item = CType(value, T)

                End If
            Next

            result.Add(item)
        Next
        Return result

    End Function

#End Region


#Region " Database Help "
    ''' <summary>
    ''' Returns an HTML table with one row per v4 nuclide index: the name, Yes/No for internal
    ''' chemical forms, and the ingestion, inhalation and vapor/gas special forms of its element,
    ''' each followed by a break tag.
    ''' </summary>
    Public Function GetHtmlNuclideListForHelp() As String
        Dim v4Indexes As Data4.NuclideIndexes = Cap88Pc.Data4.Cap88DatabaseContext.NuclideIndexes
        Dim html As String = "<table class=""centered-columns"">"
        html += "<tr><th>Name</th><th>Int</th><th>Special Ing Forms</th><th>Special Inh Forms</th><th>Special Gas/Vapor Forms</th></tr>"

        For Each index As Data4.NuclideIndex In v4Indexes.GetAll

            ' Special forms are looked up by element, so every isotope of one element shows the
            ' same three lists.
            Dim sfList As Data4.ElementSpecialForms = Cap88Pc.Data4.Cap88DatabaseContext.ElementSpecialFormsCollection.GetOne(index.ElementName)

            Dim row As String = "<tr>"
            row += "<td>" & index.NuclideName & "</td><td>" & index.HasInternalChemicalForms.ToBooleanString("YesNo") & "</td>"

            If sfList IsNot Nothing Then
                row += "<td>"
                For Each item As Cap88Pc.Data4.ElementSpecialForm In sfList.IngestionForms
                    row += item.ChemicalForm & "<br />"
                Next
                row += "</td><td>"

                For Each item As Data4.ElementSpecialForm In sfList.InhalationForms
                    row += item.ChemicalForm & "<br />"
                Next
                row += "</td><td>"
                For Each item As Data4.ElementSpecialForm In sfList.VaporGasForms
                    row += item.ChemicalForm & "<br />"
                Next
                row += "</td></tr>"
            Else
                ' Elements with no special-forms entry still get three empty cells, which keeps
                ' every row at five columns.
                row += "<td></td><td></td><td></td></tr>"
            End If

            html += row
        Next
        html += "</table>"
        ' The line breaks are added only at the end: one before the header row and one after each
        ' closing row tag, so each row sits on its own line in the output.
        html = html.Replace("<tr><th>", Environment.NewLine & "<tr><th>")
        html = html.Replace("</tr>", "</tr>" & Environment.NewLine)
        Return html
    End Function

#End Region

End Module
End Namespace
