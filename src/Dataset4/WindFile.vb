Namespace Dataset4
''' <summary>
''' A wind file (.wnd): the weather station's details, which the editor shows, followed by the
''' wind data, which it keeps as they are. It loads from and saves to the fixed-line text format
''' and supplies validation rules through RuleViolations.
''' </summary>
''' <remarks>
''' Layout, one value per line from line 1: StationName, State, Latitude, Longitude, TimeZone,
''' RecordPeriod, AveragePeriodTemperature, Comments. Every later line is the wind data
''' (WindFileBody).
''' </remarks>
Public Class WindFile
    Inherits Cap88Pc.Data4.RuleViolations
    Implements Cap88Pc.Data4.ICap88RecordId

    ''' <summary>
    ''' Shared ReadOnly fields, read by name through GetDefaultValue.
    ''' </summary>
    Public Structure DefaultValues
        Public Shared ReadOnly Latitude As Decimal = 0
        Public Shared ReadOnly Longitude As Decimal = 0
        Public Shared ReadOnly AveragePeriodTemperature As Decimal = 10
    End Structure

    ''' <summary>
    ''' Lines before the wind data.
    ''' </summary>
    Private Const HeaderLineCount As Integer = 8

    Public Property FileListId As String = ""
    Public Property FileName As String = ""
    Public ReadOnly Property FileNameOnly As String
        Get
            Return IO.Path.GetFileName(FileName)
        End Get
    End Property

    ''' <summary>
    ''' The list's id of the file.
    ''' </summary>
    Public Function RecordId() As String Implements Cap88Pc.Data4.ICap88RecordId.RecordId
        Return FileListId
    End Function

    Public Property StationName As String = ""
    Public Property State As String = ""
    Public Property Latitude As Decimal
    Public Property Longitude As Decimal
    Public Property TimeZone As Integer
    Public Property RecordPeriod As String = ""
    Public Property AveragePeriodTemperature As Decimal
    Public Property Comments As String = ""
    ''' <summary>
    ''' The wind data lines, written back unchanged.
    ''' </summary>
    Public Property WindFileBody As List(Of String) = New List(Of String)

    Public Sub New()
        Latitude = WindFile.DefaultValues.Latitude
        Longitude = WindFile.DefaultValues.Longitude
        AveragePeriodTemperature = WindFile.DefaultValues.AveragePeriodTemperature
    End Sub

    Public Sub New(ByVal fileText As String, ByVal fileName As String)
        Me.Load(fileText, fileName)
    End Sub

    ''' <summary>
    ''' Reads the fixed-line text that GetFileText writes.
    ''' </summary>
    Public Sub Load(ByVal fileText As String, ByVal fileName As String)

        Me.FileName = fileName

        fileText = fileText.Replace(Chr(13), "")
        Dim lines = fileText.Split(Chr(10)).ToList
        ' The line end that closes the file makes no body line.
        If lines.Count > HeaderLineCount AndAlso lines.Last = "" Then lines.RemoveAt(lines.Count - 1)

        StationName = GetColumnValue(Of String)(lines, 1, 1)
        State = GetColumnValue(Of String)(lines, 2, 1)
        Latitude = GetColumnValue(Of Decimal)(lines, 3, 1)
        Longitude = GetColumnValue(Of Decimal)(lines, 4, 1)
        TimeZone = GetColumnValue(Of Integer)(lines, 5, 1)
        RecordPeriod = GetColumnValue(Of String)(lines, 6, 1)
        AveragePeriodTemperature = GetColumnValue(Of Decimal)(lines, 7, 1)
        Comments = GetColumnValue(Of String)(lines, 8, 1)

        WindFileBody = lines.Skip(HeaderLineCount).ToList

    End Sub

    ''' <summary>
    ''' Writes the file in exactly the layout Load reads.
    ''' </summary>
    Public Function GetFileText() As String

        Dim lines As New List(Of String)

        SetColumnValue(lines, 1, 1, StationName, Justfication.Left)
        SetColumnValue(lines, 2, 1, State, Justfication.Left)
        SetColumnValue(lines, 3, 1, Latitude.ToString, Justfication.Left)
        SetColumnValue(lines, 4, 1, Longitude.ToString, Justfication.Left)
        SetColumnValue(lines, 5, 1, TimeZone, Justfication.Left)
        SetColumnValue(lines, 6, 1, RecordPeriod, Justfication.Left)
        SetColumnValue(lines, 7, 1, AveragePeriodTemperature.ToString, Justfication.Left)
        SetColumnValue(lines, 8, 1, Comments, Justfication.Left)

        lines.AddRange(WindFileBody)

        Return String.Join(Environment.NewLine, lines) & Environment.NewLine

    End Function

    ''' <summary>
    ''' Unknown names return an empty string.
    ''' </summary>
    Public Shared Function GetDefaultValue(ByVal propertyName As String) As Object

        Dim default1 = New DefaultValues
        Dim field = default1.GetType.GetField(propertyName)

        If field IsNot Nothing Then Return field.GetValue(default1)
        Return ""

    End Function

    Public Function GetChanges(ByVal oldFile As WindFile) As String

        Dim result As String = ""

        CompareObjects.CompareSimpleObjectProperties(result, Me, oldFile)

        Return result

    End Function

    Protected Overrides Sub ValidationRules()

        ValidateRange("Latitude", Latitude, -90D, 90D)
        ValidateRange("Longitude", Longitude, -180D, 180D)

    End Sub

End Class
End Namespace
