Imports System.Reflection

Namespace Data4
''' <summary>
''' One line of DC_PAK3.NDX: which chemical forms a nuclide has, and where its lines start in the
''' dose and risk coefficient files. Every pointer is a 1-based line number.
''' </summary>
Public Class NuclideIndex
    Implements ICap88RecordId

    Public Property NuclideName As String

    ''' <summary>
    ''' The text of the name before the "-", so "Cs-137" gives "Cs".
    ''' </summary>
    Public ReadOnly Property ElementName As String
        Get
            Return NuclideName.ToElementName
        End Get
    End Property

    Public Property HasIngestionChemicalForms As Boolean
    Public Property HasInhalationOrVaporGasChemicalForms As Boolean

    ''' <summary>
    ''' False for a nuclide, such as a noble gas, that takes no chemical form at all.
    ''' </summary>
    Public ReadOnly Property HasInternalChemicalForms As Boolean
        Get
            Return HasIngestionChemicalForms Or HasInhalationOrVaporGasChemicalForms
        End Get
    End Property

    Public Property DcfIngsDat As Integer
    Public Property Hdb As Integer
    Public Property Fgr12iiiDat As Integer
    Public Property DcfIngsRbs As Integer
    Public Property Rbs As Integer
    Public Property ExtRisksRbs As Integer

    ''' <summary>
    ''' Replaces the children of a database record with this index's values, in the layout the
    ''' database writer uses.
    ''' </summary>
    Public Sub FillRecord(ByVal record As XElement)
        record.ReplaceNodes(From p As PropertyInfo In Me.GetType.GetProperties
                            Select New XElement(p.Name, New XAttribute("Type", p.PropertyType.FullName), p.GetValue(Me, Nothing)))
    End Sub

    Public Function RecordId() As String Implements ICap88RecordId.RecordId
        Return NuclideName
    End Function
End Class
End Namespace
