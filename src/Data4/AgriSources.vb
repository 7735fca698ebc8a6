Namespace Data4
Public Class AgriSources
    Inherits Cap88TableBase(Of AgriSource)

    Public Sub New()
        ' Fills the table from the database's AgriSource element, keyed by food source type name.
        MyBase.New(Conversion.Utilities.GetListFromElement(Of AgriSource)(Cap88DatabaseInits.Cap88Database.Root.Element("AgriSource")))
    End Sub

End Class
End Namespace
