Namespace Data4
Public Module Cap88DatabaseInits
    Public Property DbFile As String
    Public Property DBFileVersion4 As String
    Public Property DcfPak3Path As String
    Public Property Cap88Database As XDocument

    Sub New()
        ' Built from the executable's folder. DcfPak3Path ends in "\" because file names are
        ' appended to it directly.
        DBFileVersion4 = AppDomain.CurrentDomain.BaseDirectory & "\Data4\cap88v4.xml"
        DbFile = DBFileVersion4
        DcfPak3Path = AppDomain.CurrentDomain.BaseDirectory & "\Data4\DcfPak3\"
        Cap88Database = XDocument.Load(DbFile)
    End Sub
End Module
End Namespace
