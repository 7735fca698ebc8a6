''' <summary>
''' How SetColumnValue places a value inside its column width.
''' </summary>
Public Enum Justfication
    Left
End Enum

''' <summary>
''' Helpers every part calls: the message log, file and folder handling, version text, and the
''' fixed-column reading and writing of the data files. Lines and columns are 1-based.
''' </summary>
Public Module General

    ''' <summary>
    ''' Appends a dated entry to MessageLog.txt in the MessageLogsFolder setting: the message, then
    ''' the exception's type, message and stack when one is given. A failure to write is ignored.
    ''' </summary>
    Public Sub WriteToLog(ByVal message As String, ByVal ex As Exception)
        Try
            Dim entry As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & "  " & message & Environment.NewLine
            If ex IsNot Nothing Then
                entry &= ex.GetType.FullName & ": " & ex.Message & Environment.NewLine & ex.StackTrace & Environment.NewLine
            End If
            IO.File.AppendAllText(GetValidPath(My.Settings.MessageLogsFolder) & "MessageLog.txt", entry)
        Catch
            ' Logging never raises an error of its own.
        End Try
    End Sub

    Public Function ReadTextFile(ByVal fileName As String) As String
        Return IO.File.ReadAllText(fileName)
    End Function

    ''' <summary>
    ''' Returns the folder with exactly one trailing "\", so a file name can be appended directly.
    ''' </summary>
    Public Function GetValidPath(ByVal path As String) As String
        Return path.TrimEnd("\"c, "/"c) & "\"
    End Function

    ''' <summary>
    ''' Every control inside parent, at any depth.
    ''' </summary>
    Public Function GetControls(ByVal parent As Control) As List(Of Control)
        Dim result As New List(Of Control)
        For Each child As Control In parent.Controls
            result.Add(child)
            result.AddRange(GetControls(child))
        Next
        Return result
    End Function

    Public Function IsInteger(ByVal text As String) As Boolean
        Dim value As Integer
        Return Integer.TryParse(text, value)
    End Function

    ''' <summary>
    ''' The assembly version as "major.minor.build", e.g. "4.1.0".
    ''' </summary>
    Public Function GetAssemblyMajorMinorBuild() As String
        Dim version = Reflection.Assembly.GetExecutingAssembly.GetName.Version
        Return version.Major & "." & version.Minor & "." & version.Build
    End Function

    Public Function GetFullFileVersion() As String
        Return FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).FileVersion
    End Function

    Public Function GetFullAssemblyVersion() As String
        Return Reflection.Assembly.GetExecutingAssembly.GetName.Version.ToString
    End Function

    ''' <summary>
    ''' Converts each name to the member of enum T with that name.
    ''' </summary>
    Public Function EnumNamesToList(Of T)(ByVal names As List(Of String)) As List(Of T)
        Return names.ConvertAll(Function(n) CType([Enum].Parse(GetType(T), n), T))
    End Function

    ''' <summary>
    ''' Cuts text into pieces of width characters; the last piece may be shorter.
    ''' </summary>
    Public Function SplitByColumn(ByVal text As String, ByVal width As Integer) As List(Of String)
        Dim result As New List(Of String)
        For i As Integer = 0 To text.Length - 1 Step width
            result.Add(text.Substring(i, Math.Min(width, text.Length - i)))
        Next
        Return result
    End Function

    ''' <summary>
    ''' Copies every file and subfolder of sourceDir into targetDir. Existing files are replaced
    ''' only when overwrite is True.
    ''' </summary>
    Public Sub CopyFolder(ByVal sourceDir As String, ByVal targetDir As String, ByVal overwrite As Boolean)
        IO.Directory.CreateDirectory(targetDir)
        For Each sourceFile In IO.Directory.GetFiles(sourceDir)
            Dim targetFile = IO.Path.Combine(targetDir, IO.Path.GetFileName(sourceFile))
            If overwrite OrElse Not IO.File.Exists(targetFile) Then IO.File.Copy(sourceFile, targetFile, True)
        Next
        For Each sourceSubDir In IO.Directory.GetDirectories(sourceDir)
            CopyFolder(sourceSubDir, IO.Path.Combine(targetDir, IO.Path.GetFileName(sourceSubDir)), overwrite)
        Next
    End Sub

    ''' <summary>
    ''' Reads the text of line lineNumber from column startColumn, width characters long or to the
    ''' end of the line when no width is given, trims it and converts it to T. Text past the end
    ''' of the line reads as "".
    ''' </summary>
    ''' <remarks>
    ''' Enums read by name or by number; numbers accept the exponent form that ToScientific writes, e.g.
    ''' "1.000e+01", and whole-number types round it as CInt does. A blank or non-numeric text
    ''' read as a number throws.
    ''' </remarks>
    Public Function GetColumnValue(Of T)(ByVal lines As List(Of String), ByVal lineNumber As Integer, ByVal startColumn As Integer, Optional ByVal width As Integer = 0) As T
        Dim line = lines(lineNumber - 1)
        Dim text = ""
        If startColumn - 1 < line.Length Then
            If width > 0 Then
                text = line.Substring(startColumn - 1, Math.Min(width, line.Length - startColumn + 1))
            Else
                text = line.Substring(startColumn - 1)
            End If
        End If
        Return CType(ConvertColumnText(text.Trim, GetType(T)), T)
    End Function

    Private Function ConvertColumnText(ByVal text As String, ByVal targetType As Type) As Object
        If targetType Is GetType(String) Then Return text
        If targetType.IsEnum Then
            If IsInteger(text) Then Return [Enum].ToObject(targetType, CInt(text))
            Return [Enum].Parse(targetType, text)
        End If
        If targetType Is GetType(DateTime) Then Return DateTime.Parse(text)
        Return Convert.ChangeType(Decimal.Parse(text, Globalization.NumberStyles.Float), targetType)
    End Function

    Public Sub SetColumnValue(ByVal lines As List(Of String), ByVal lineNumber As Integer, ByVal startColumn As Integer, ByVal value As Object, ByVal justification As Justfication)
        SetColumnValue(lines, lineNumber, startColumn, 0, value, justification)
    End Sub

    ''' <summary>
    ''' Writes value into line lineNumber from column startColumn, adding lines and padding the
    ''' line with spaces as far as needed. With a width the text is padded on the right or
    ''' cut to exactly width characters; without one it is written as it is. Text already to the
    ''' right of the written part stays.
    ''' </summary>
    ''' <remarks>
    ''' Nothing is written as "", an enum by name, any other value by its ToString (a Decimal in
    ''' full, e.g. "12.50").
    ''' </remarks>
    Public Sub SetColumnValue(ByVal lines As List(Of String), ByVal lineNumber As Integer, ByVal startColumn As Integer, ByVal width As Integer, ByVal value As Object, ByVal justification As Justfication)
        Do While lines.Count < lineNumber
            lines.Add("")
        Loop

        Dim text As String
        If value Is Nothing Then
            text = ""
        Else
            text = value.ToString
        End If

        If width > 0 Then
            text = text.PadRight(width).Substring(0, width)
        End If

        Dim line = lines(lineNumber - 1).PadRight(startColumn - 1)
        Dim rest = ""
        If line.Length > startColumn - 1 + text.Length Then rest = line.Substring(startColumn - 1 + text.Length)
        lines(lineNumber - 1) = line.Substring(0, startColumn - 1) & text & rest
    End Sub

End Module
