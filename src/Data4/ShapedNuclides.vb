Namespace Data4
Public Class ShapedNuclides
    Inherits Cap88TableBase(Of ShapedNuclide)

    Public Sub New()
        ' Fills from the database's ShapedNuclide element; NuclideDefault reads these for default
        ' inhalation types and sizes.
        MyBase.New(Conversion.Utilities.GetListFromElement(Of ShapedNuclide)(Cap88DatabaseInits.Cap88Database.Root.Element("ShapedNuclide")))
    End Sub

End Class
End Namespace
