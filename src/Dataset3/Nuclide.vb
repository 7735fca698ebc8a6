Namespace Dataset3
''' <summary>
''' A nuclide of a version 3 dataset: one line of its "--nuclides--" section.
''' </summary>
Public Class Nuclide

#Region " Properties "
    Public Property Name As String = ""
    Public Property ChainId As Integer
    ''' <summary>
    ''' Version 3 form, e.g. "vapor" or "methyl iodide"; GetV4ChemicalForm maps it.
    ''' </summary>
    Public Property ChemicalForm As String = ""
    Public Property Fms As NuclideFmsType
    ''' <summary>
    ''' Whole-number size, as in the version 3 database.
    ''' </summary>
    Public Property Size As Integer
    ''' <summary>
    ''' One release rate per source.
    ''' </summary>
    Public Property ReleaseRates As New List(Of Decimal)
#End Region

End Class
End Namespace
