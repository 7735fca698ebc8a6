' Loads each NuclideSize element under the database root into a flat table of records and regroups
' those rows into a nuclide, then chemical form, then size tree. GetShapedList builds the grouping
' with nested LINQ queries and then copies it into ShapedNuclideSize, ChemicalForm and
' ChemicalFormSize objects. RuleViolation pairs a property name with a message.
Imports Cap88Pc.Dataset3


Namespace Data3
Partial Public Class NuclideSizes
    Inherits Cap88TableBase(Of NuclideSize)

    Public Sub New()
        ' The rows are read once, here. A missing child element makes .Value throw, and a
        ' non-numeric Size makes CInt throw.
        MyBase.New(Cap88DatabaseContext.Cap88Database.Root.Elements("NuclideSize").Select(RecordFromElement).ToList())
    End Sub

    ''' <summary>
    ''' Reads elements named after the properties; AllowedFms holds comma-separated letters.
    ''' </summary>
    Private Shared ReadOnly RecordFromElement As Func(Of XElement, NuclideSize) =
        Function(x) New NuclideSize With {
            .NuclideName = x.Element("NuclideName").Value,
            .Size = CInt(x.Element("Size").Value),
            .ChemicalForm = x.Element("ChemicalForm").Value,
            .AllowedFms = x.Element("AllowedFms").Value}

    ''' <summary>
    ''' Example: rows (A, X, 1), (A, X, 2) and (A, Y, 1) give one nuclide A with form X holding
    ''' sizes 1 and 2, and form Y holding size 1. Identical rows give repeated sizes.
    ''' </summary>
    Public Function GetShapedList() As List(Of ShapedNuclideSize)
        Dim allSizes = GetAll()

        ' The query is deferred and runs during the loops below. Each inner Where rescans
        ' allSizes, so the work grows with the square of the row count.
        Dim shaped =
            From nuclideName In
                (From nucSize In allSizes
                         Select nucSize.NuclideName).Distinct()
            Select New With {
                .NuclideName = nuclideName,
                .ChemicalForms =
                    From chemicalFormName In
                        (From nucSize In allSizes
                         Where nucSize.NuclideName = nuclideName
                         Select nucSize.ChemicalForm).Distinct()
                    Select New With {
                        .ChemicalFormName = chemicalFormName,
                        .Sizes =
                            From nucSize In allSizes
                            Where nucSize.NuclideName = nuclideName And nucSize.ChemicalForm = chemicalFormName
                            Select New With {.Size = nucSize.Size, .AllowedFms = nucSize.AllowedFms.Split(","c).ToList()}
                    }
            }

        Dim listOfShapedNucSize As New List(Of ShapedNuclideSize)
        For Each nuclide In shaped

            Dim shapedNucSize As New ShapedNuclideSize With {.NuclideName = nuclide.NuclideName}

            For Each form In nuclide.ChemicalForms

                Dim chemicalForm As New ChemicalForm With {.Name = form.ChemicalFormName}
                For Each size In form.Sizes
                    Dim cFormSize As New ChemicalFormSize With {.Size = size.Size}
                    ' The comma split keeps any spaces, so "P, Q" gives the name " Q".
                    cFormSize.AllowedFms = General.EnumNamesToList(Of NuclideFmsType)(size.AllowedFms)
                    chemicalForm.Sizes.Add(cFormSize)
                Next

                shapedNucSize.ChemicalForms.Add(chemicalForm)
            Next
            listOfShapedNucSize.Add(shapedNucSize)
        Next
        Return listOfShapedNucSize

    End Function

End Class

Public Class RuleViolation
    Public Property Message As String
    Public Property PropertyName As String

    Public Sub New()

    End Sub

    Public Sub New(propertyName As String, message As String)
        Me.PropertyName = propertyName
        Me.Message = message
    End Sub
End Class

Public Class ShapedNuclideSize
    Public Property NuclideName As String
    Public Property ChemicalForms As New List(Of ChemicalForm)
End Class

Public Class ChemicalForm
    Public Property Name As String
    Public Property Sizes As New List(Of ChemicalFormSize)
End Class

Public Class ChemicalFormSize
    Public Property Size As Integer
    Public Property AllowedFms As New List(Of NuclideFmsType)
End Class


End Namespace
