Namespace Data4
Public MustInherit Class Cap88TableBase(Of T As ICap88RecordId)
    Private _records As New List(Of T)

    ''' <summary>
    ''' Starts with no records; derived tables fill it through Add.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal records As List(Of T))
        ' The list is held as given, not copied; GetAll hands out this same list.
        _records = records
    End Sub

    Public Sub Add(ByVal item As T)
        _records.Add(item)
    End Sub
    Public Sub Clear()
        _records.Clear()
    End Sub

    Public Overridable Function GetOne(ByVal recordId As String) As T
        ' The comparison is ordinal and case-sensitive; Single throws when nothing matches or the
        ' key is duplicated.
        Return (From r In _records Where r.RecordId = recordId).Single
    End Function
    Public Overridable Function GetAll() As List(Of T)
        Return _records
    End Function

    ''' <summary>
    ''' Splits a text data file into its value lines, leaving out blank lines and comment lines
    ''' that start with "#"; each line comes back as its whitespace-separated parts.
    ''' </summary>
    Protected Shared Function GetTextRecords(ByVal fileText As String) As List(Of String())
        Return (From line In fileText.Split(New Char() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                Where line.Trim <> "" AndAlso Not line.Trim.StartsWith("#")
                Select System.Text.RegularExpressions.Regex.Split(line.Trim, "\s+")).ToList
    End Function

End Class
End Namespace
