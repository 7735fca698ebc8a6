Namespace Data4
Public Class NuclideIndexes
    Inherits Cap88TableBase(Of NuclideIndex)

    ''' <summary>
    ''' Particle sizes (AMAD, micrometres) allowed for particulate forms; 0 selects the finished
    ''' inhalation coefficients.
    ''' </summary>
    Private Shared ReadOnly ParticleSizes As Decimal() = {0D, 1D, 3D}
    Private Shared ReadOnly ParticulateTypes As String() = {InhalationTypes.F, InhalationTypes.M, InhalationTypes.S}

    Public Sub New()
        MyBase.New(Conversion.Utilities.GetListFromElement(Of NuclideIndex)(Cap88DatabaseInits.Cap88Database.Root.Element("NuclideIndex")))
    End Sub

    ''' <summary>
    ''' Reads DC_PAK3.NDX: per line the nuclide name, the ingestion and inhalation form flags
    ''' (Y or N), then the pointers DcfIngsDat, Hdb, Fgr12iiiDat, DcfIngsRbs, Rbs and ExtRisksRbs.
    ''' </summary>
    Public Sub New(ByVal fileText As String)
        For Each parts In GetTextRecords(fileText)
            Add(New NuclideIndex With {
                .NuclideName = parts(0),
                .HasIngestionChemicalForms = parts(1).ToBoolean,
                .HasInhalationOrVaporGasChemicalForms = parts(2).ToBoolean,
                .DcfIngsDat = CInt(parts(3)),
                .Hdb = CInt(parts(4)),
                .Fgr12iiiDat = CInt(parts(5)),
                .DcfIngsRbs = CInt(parts(6)),
                .Rbs = CInt(parts(7)),
                .ExtRisksRbs = CInt(parts(8))})
        Next
    End Sub

    Public Function GetShapedListLong(ByVal forms As ElementSpecialFormsCollection, ByVal vaporGasTypes As NuclideVaporGasTypes) As List(Of ShapedNuclide)
        Return (From index In GetAll() Select GetOneShapedNuclide(forms, vaporGasTypes, index)).ToList
    End Function

    ''' <summary>
    ''' A nuclide without chemical forms gets the blank form only. Any other gets Particulate,
    ''' then its element's special inhalation forms, then the vapor or gas forms that the
    ''' vapor/gas types list for this nuclide, then any ingestion form not yet listed.
    ''' </summary>
    Public Function GetOneShapedNuclide(ByVal forms As ElementSpecialFormsCollection, ByVal vaporGasTypes As NuclideVaporGasTypes, ByVal index As NuclideIndex) As ShapedNuclide
        Dim shaped As New ShapedNuclide With {.NuclideName = index.NuclideName}

        If Not index.HasInternalChemicalForms Then
            shaped.ChemicalForms.Add(NewShapedChemicalForm(ChemicalForms.Blank, {InhalationTypes.Blank}, {0D}))
            Return shaped
        End If

        shaped.ChemicalForms.Add(NewShapedChemicalForm(ChemicalForms.DefaultInhalation, ParticulateTypes, ParticleSizes))
        Dim special As ElementSpecialForms = forms.GetOne(index.ElementName)
        If special IsNot Nothing Then
            For Each form In special.InhalationForms
                shaped.ChemicalForms.Add(NewShapedChemicalForm(form.ChemicalForm, ParticulateTypes, ParticleSizes))
            Next
            For Each form In special.VaporGasForms
                Dim vaporGasType = vaporGasTypes.GetAll.FirstOrDefault(Function(x) x.NuclideName = index.NuclideName And x.ChemicalForm = form.ChemicalForm)
                If vaporGasType IsNot Nothing Then
                    shaped.ChemicalForms.Add(NewShapedChemicalForm(form.ChemicalForm, {vaporGasType.InhalationType}, {0D}))
                End If
            Next
            For Each form In special.IngestionForms
                If Not shaped.ChemicalForms.Any(Function(x) x.Name = form.ChemicalForm) Then
                    shaped.ChemicalForms.Add(NewShapedChemicalForm(form.ChemicalForm, ParticulateTypes, ParticleSizes))
                End If
            Next
        End If
        Return shaped
    End Function

    Private Shared Function NewShapedChemicalForm(ByVal name As String, ByVal types As String(), ByVal sizes As Decimal()) As ShapedChemicalForm
        Dim form As New ShapedChemicalForm With {.Name = name}
        For Each inhalationType In types
            form.AllowedInhalationTypes.Add(New ShapedInhalationType With {.InhalationType = inhalationType, .Sizes = sizes.ToList})
        Next
        Return form
    End Function

End Class
End Namespace
