' Holds the loaded XML database and the table objects built from it as module-wide state. The
' module constructor loads the file from the Data3 folder under the application's base directory
' before building the tables, because each table reads Cap88Database while it is constructed.
Namespace Data3
Public Module Cap88DatabaseContext
    Public Property DbFile As String
    Public Property Cap88Database As XDocument


    Public Property AgriDatas As AgriDatas
    Public Property AgriSources As AgriSources
    Public Property NuclideClasses As NuclideClasses
    Public Property NuclidePointers As NuclidePointers
    Public Property NuclideSizes As NuclideSizes
    Public Property ShapedNuclideSizes As List(Of ShapedNuclideSize)

    Sub New()
        DbFile = AppDomain.CurrentDomain.BaseDirectory & "\Data3\cap88v3.xml"
        Cap88Database = XDocument.Load(DbFile)

        AgriDatas = New AgriDatas()
        AgriSources = New AgriSources()
        NuclideClasses = New NuclideClasses()
        NuclidePointers = New NuclidePointers()
        NuclideSizes = New NuclideSizes()
        ' Derived from NuclideSizes, so it must be rebuilt after it.
        ShapedNuclideSizes = NuclideSizes.GetShapedList()
    End Sub


    ''' <summary>
    ''' Rebuilds every table from the Cap88Database currently in memory. It does not load the file
    ''' again.
    ''' </summary>
    Sub ReloadTables()
        AgriDatas = New AgriDatas()
        AgriSources = New AgriSources()
        NuclideClasses = New NuclideClasses()
        NuclidePointers = New NuclidePointers()
        NuclideSizes = New NuclideSizes()
        ShapedNuclideSizes = NuclideSizes.GetShapedList()
    End Sub
End Module
End Namespace
