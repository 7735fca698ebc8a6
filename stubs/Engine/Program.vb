' Stand-in for the report engine, the separate program (a Fortran program in a real installation)
' that the dataset editor runs from the Fortran folder to generate a dataset's reports. The real
' engine can't be had here. This one does no dose or risk computation: its reports are plain
' listings of the values it reads.
'
' Usage: Engine.exe <dataset file>
' It reads the dataset file (the fixed-column layout Dataset.GetFileText writes) and the
' population and wind files the dataset names, found beside it, and writes its reports to the
' Output subfolder, named after the dataset file: <name>.syn, .gen and .wea always, and .sum,
' .fac, .con and .chi when the dataset's Create... flags ask for them. A form feed starts each
' new page. Exit code 0 on success, 1 on a missing argument or an unreadable file.
Module Program

    Private _lines As String()
    Private _folder As String

    Function Main(args As String()) As Integer
        If args.Length < 1 Then
            Console.Error.WriteLine("Usage: Engine <dataset file>")
            Return 1
        End If
        Try
            Dim datasetFile = args(0)
            _lines = File.ReadAllText(datasetFile).Replace(vbCr, "").Split(ControlChars.Lf)
            _folder = Path.GetDirectoryName(Path.GetFullPath(datasetFile))
            Dim outputFolder = Path.Combine(_folder, "Output")
            Directory.CreateDirectory(outputFolder)
            Dim basePath = Path.Combine(outputFolder, Path.GetFileNameWithoutExtension(datasetFile))

            File.WriteAllText(basePath & ".syn", Synopsis())
            File.WriteAllText(basePath & ".gen", General())
            File.WriteAllText(basePath & ".wea", Weather())
            ' Line 22 holds the flags T/F at columns 1, 11, 21 and 31.
            If Text(22, 1, 10) = "T" Then File.WriteAllText(basePath & ".sum", DoseSummaries())
            If Text(22, 11, 10) = "T" Then File.WriteAllText(basePath & ".fac", DoseFactors())
            If Text(22, 21, 10) = "T" Then File.WriteAllText(basePath & ".con", Concentrations())
            If Text(22, 31, 10) = "T" Then File.WriteAllText(basePath & ".chi", ChiQ())
            Return 0
        Catch ex As Exception
            Console.Error.WriteLine("Engine: " & ex.Message)
            Return 1
        End Try
    End Function

    ''' <summary>The trimmed text of a 1-based line and column; "" past the end.</summary>
    Private Function Text(lineNumber As Integer, Optional column As Integer = 1, Optional width As Integer = 0) As String
        If lineNumber > _lines.Length Then Return ""
        Dim line = _lines(lineNumber - 1)
        If column > line.Length Then Return ""
        If width = 0 OrElse column - 1 + width > line.Length Then Return line.Substring(column - 1).Trim()
        Return line.Substring(column - 1, width).Trim()
    End Function

    Private Function Columns(lineNumber As Integer, count As Integer, Optional firstColumn As Integer = 1) As List(Of String)
        Return Enumerable.Range(0, count).Select(Function(i) Text(lineNumber, firstColumn + i * 10, 10)).ToList()
    End Function

    Private Function Named(value As String, ParamArray names() As String) As String
        Dim index As Integer
        If Integer.TryParse(value, index) AndAlso index >= 0 AndAlso index < names.Length Then Return names(index)
        Return value
    End Function

    Private ReadOnly Property SourceCount As Integer
        Get
            Return CInt(Val(Text(29)))
        End Get
    End Property

    Private ReadOnly Property NuclideCount As Integer
        Get
            Return CInt(Val(Text(45)))
        End Get
    End Property

    Private Function Heading(title As String) As String
        Return title & Environment.NewLine & New String("="c, title.Length) & Environment.NewLine & Environment.NewLine &
            "Facility: " & Text(5) & Environment.NewLine & "Dataset last changed: " & Text(3) & Environment.NewLine & Environment.NewLine
    End Function

    ''' <summary>The lines of a file the dataset names (line 15 or 23), read beside the dataset.</summary>
    Private Function NamedFileLines(lineNumber As Integer) As String()
        Dim name = Text(lineNumber).Split("\"c, "/"c).Last()
        Dim fileName = Path.Combine(_folder, name)
        If name = "" OrElse Not File.Exists(fileName) Then Return Nothing
        Return File.ReadAllText(fileName).Replace(vbCr, "").TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
    End Function

    Private Function Listing(title As String, lines As String()) As String
        If lines Is Nothing Then Return title & ": file not found" & Environment.NewLine
        Return title & " (" & lines.Length & " lines)" & Environment.NewLine & String.Join(Environment.NewLine, lines.Select(Function(l) "  " & l)) & Environment.NewLine
    End Function

    Private Function Synopsis() As String
        Dim s As New Text.StringBuilder(Heading("SYNOPSIS"))
        s.AppendLine("Address: " & Text(6) & " " & Text(7))
        s.AppendLine("City: " & Text(8) & "  Zip: " & Text(9))
        s.AppendLine("Source category: " & Text(10))
        s.AppendLine("Emission year: " & Text(11))
        s.AppendLine("Comments: " & Text(12) & " " & Text(13))
        s.AppendLine("Run type: " & Named(Text(14), "Individual", "Population"))
        s.AppendLine("Population age: " & Text(16))
        s.AppendLine("Build-up time (years): " & Text(17))
        s.AppendLine("Max exposed direction, midpoint: " & Text(19) & ", " & Text(20))
        s.Append(ControlChars.FormFeed)
        s.AppendLine("RELEASED NUCLIDES")
        s.AppendLine(String.Format("{0,-8}{1,-10}{2,-40}{3,-6}{4,10}", "Chain", "Nuclide", "Chemical form", "Type", "Size"))
        For n = 1 To NuclideCount
            Dim line = 45 + n
            s.AppendLine(String.Format("{0,-8}{1,-10}{2,-40}{3,-6}{4,10}", Text(line, 1, 10), Text(line, 11, 10), Text(line, 21, 40), Text(line, 61, 10), Text(line, 71, 10)))
        Next
        Return s.ToString()
    End Function

    Private Function General() As String
        Dim s As New Text.StringBuilder(Heading("GENERAL DATA"))
        s.AppendLine("Source type: " & Named(Text(28), "Stack", "Area") & "  Sources: " & SourceCount)
        s.AppendLine("Heights (m): " & String.Join(" ", Columns(30, SourceCount)))
        s.AppendLine("Depths (m):  " & String.Join(" ", Columns(31, SourceCount)))
        s.AppendLine("Plume type: " & Named(Text(32), "Buoyant", "Momentum", "Fixed", "None"))
        s.AppendLine("Plume values: " & String.Join(" ", Columns(33, 7)))
        s.AppendLine("Food source type: " & Text(34))
        s.AppendLine("Vegetable fractions: " & String.Join(" ", Columns(35, 3)))
        s.AppendLine("Milk fractions:      " & String.Join(" ", Columns(36, 3)))
        s.AppendLine("Meat fractions:      " & String.Join(" ", Columns(37, 3)))
        s.AppendLine("Agriculture state: " & Text(38))
        s.AppendLine("Beef cattle density: " & Text(39) & "  Milk cattle density: " & Text(40))
        s.AppendLine("Vegetable cultivated land fraction: " & Text(41))
        s.AppendLine("Decay step: " & Text(42) & "  Chain length: " & Text(43) & "  Radon only: " & Text(44))
        s.AppendLine("Midpoints (m): " & String.Join(" ", Columns(21, 20).Where(Function(m) Val(m) <> 0)))
        s.Append(ControlChars.FormFeed)
        s.Append(Listing("Population file " & Text(15), If(Text(15) = "", New String() {}, NamedFileLines(15))))
        Return s.ToString()
    End Function

    Private Function Weather() As String
        Dim s As New Text.StringBuilder(Heading("WEATHER DATA"))
        s.AppendLine("Annual precipitation (cm/y): " & Text(24))
        s.AppendLine("Annual ambient temperature (C): " & Text(25))
        s.AppendLine("Lid height (m): " & Text(26))
        s.AppendLine("Absolute humidity (g/m3): " & Text(27))
        s.Append(ControlChars.FormFeed)
        s.Append(Listing("Wind file " & Text(23), NamedFileLines(23)))
        Return s.ToString()
    End Function

    ''' <summary>Each nuclide's release rates by source (Ci/y) and their total.</summary>
    Private Function DoseSummaries() As String
        Dim s As New Text.StringBuilder(Heading("DOSE AND RISK SUMMARIES"))
        s.AppendLine("Release rates (Ci/y) by source")
        For n = 1 To NuclideCount
            Dim rates = Columns(45 + n, SourceCount, 81)
            s.AppendLine(String.Format("{0,-10}{1}  Total {2:0.000E+00}", Text(45 + n, 11, 10), String.Join(" ", rates.Select(Function(r) r.PadLeft(10))), rates.Sum(Function(r) Val(r))))
        Next
        Return s.ToString()
    End Function

    ''' <summary>The properties of each decay chain item in the coefficient section after the nuclides.</summary>
    Private Function DoseFactors() As String
        Dim s As New Text.StringBuilder(Heading("DOSE AND RISK FACTORS"))
        s.AppendLine("Usage rates (vegetables, dairy, milk, meat, drinking water, inhalation): " & String.Join(" ", Columns(45 + NuclideCount + 1, 6)))
        s.AppendLine(String.Format("{0,-10}{1,-40}{2,-6}{3,10}{4,10}{5,10}{6,10}", "Nuclide", "Chemical form", "Type", "T1/2 (s)", "Dep.vel.", "Inh.", "Ing."))
        ' After the nuclides: the usage rates line and two organ header lines, then per nuclide a count
        ' line and ten lines per decay chain item.
        Dim line = 45 + NuclideCount + 4
        For n = 1 To NuclideCount
            Dim items = CInt(Val(Text(line, 1, 10)))
            For i = 0 To items - 1
                Dim p = line + 1 + i * 10
                s.AppendLine(String.Format("{0,-10}{1,-40}{2,-6}{3,10}{4,10}{5,10}{6,10}", Text(p, 1, 10), Text(p, 11, 40), Text(p, 51, 10), Text(p, 71, 10), Text(p, 81, 10), Text(p, 111, 10), Text(p, 121, 10)))
            Next
            line += 1 + items * 10
        Next
        Return s.ToString()
    End Function

    ''' <summary>The midpoint distances and each nuclide's total release (Ci/y).</summary>
    Private Function Concentrations() As String
        Dim s As New Text.StringBuilder(Heading("CONCENTRATION TABLE"))
        s.AppendLine("Distance (m): " & String.Join(" ", Columns(21, 20).Where(Function(m) Val(m) <> 0)))
        For n = 1 To NuclideCount
            Dim total = Columns(45 + n, SourceCount, 81).Sum(Function(r) Val(r))
            s.AppendLine(String.Format("{0,-10}{1,-40}Total release {2:0.000E+00}", Text(45 + n, 11, 10), Text(45 + n, 21, 40), total))
        Next
        Return s.ToString()
    End Function

    ''' <summary>The plume values and the midpoint distances, and the wind file's lines.</summary>
    Private Function ChiQ() As String
        Dim s As New Text.StringBuilder(Heading("CHI/Q TABLE"))
        s.AppendLine("Plume type: " & Named(Text(32), "Buoyant", "Momentum", "Fixed", "None") & "  Values: " & String.Join(" ", Columns(33, 7)))
        s.AppendLine("Lid height (m): " & Text(26))
        s.AppendLine("Distance (m): " & String.Join(" ", Columns(21, 20).Where(Function(m) Val(m) <> 0)))
        s.Append(ControlChars.FormFeed)
        s.Append(Listing("Wind file " & Text(23), NamedFileLines(23)))
        Return s.ToString()
    End Function

End Module
