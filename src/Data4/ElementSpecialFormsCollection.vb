Namespace Data4
Public Class ElementSpecialFormsCollection
    Inherits Cap88TableBase(Of ElementSpecialForms)

    Public Sub New()
        MyBase.New(Conversion.Utilities.GetListFromElement(Of ElementSpecialForms)(Cap88DatabaseInits.Cap88Database.Root.Element("ElementSpecialForms")))
    End Sub

    ''' <summary>
    ''' Reads INGEST.TXT, INHALE.TXT and VAPORS.TXT: per line the element name, then the chemical
    ''' form, which may contain blanks. Version "4.1" also counts the vapor and gas forms among
    ''' the inhalation forms, after the element's own inhalation forms.
    ''' </summary>
    Public Sub New(ByVal ingestText As String, ByVal inhaleText As String, ByVal vaporsText As String, ByVal version As String)
        AddForms(ingestText, Function(x) x.IngestionForms)
        AddForms(inhaleText, Function(x) x.InhalationForms)
        AddForms(vaporsText, Function(x) x.VaporGasForms)
        If version = "4.1" Then
            For Each forms In GetAll()
                forms.InhalationForms.AddRange(forms.VaporGasForms)
            Next
        End If
    End Sub

    Private Sub AddForms(ByVal fileText As String, ByVal formList As Func(Of ElementSpecialForms, List(Of ElementSpecialForm)))
        For Each parts In GetTextRecords(fileText)
            Dim forms As ElementSpecialForms = GetOne(parts(0))
            If forms Is Nothing Then
                forms = New ElementSpecialForms With {.ElementName = parts(0)}
                Add(forms)
            End If
            formList(forms).Add(New ElementSpecialForm With {.ChemicalForm = String.Join(" ", parts.Skip(1))})
        Next
    End Sub

    ''' <summary>
    ''' Returns Nothing for an element that has no special forms.
    ''' </summary>
    Public Overrides Function GetOne(ByVal elementName As String) As ElementSpecialForms
        Return GetAll().FirstOrDefault(Function(x) x.RecordId = elementName)
    End Function

    ''' <summary>
    ''' Puts the elements in the order their nuclides first appear in the index; elements the
    ''' index lacks keep their order at the end.
    ''' </summary>
    Public Sub resequenceInhalation(ByVal indexes As NuclideIndexes)
        Dim elementOrder As List(Of String) = indexes.GetAll.Select(Function(x) x.ElementName).Distinct.ToList
        Dim resequenced As List(Of ElementSpecialForms) = GetAll.OrderBy(Function(x) If(elementOrder.Contains(x.ElementName), elementOrder.IndexOf(x.ElementName), Integer.MaxValue)).ToList
        Clear()
        resequenced.ForEach(AddressOf Add)
    End Sub

End Class
End Namespace
