Namespace Dataset3
''' <summary>
''' Population file of a version 3 dataset: the distances that PopulationDistance.Midpoint reads
''' back through its PopulationFile reference.
''' </summary>
Public Class PopulationFile

#Region " Properties "
    Public Property Distances As New List(Of PopulationDistance)
#End Region

End Class
End Namespace
