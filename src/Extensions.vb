Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

Public Module Extensions
    ''' <summary>
    ''' Extends conversion to scientific notation from a numeric value, with fixed precision of 4.
    ''' </summary>
    ''' <param name="value">Required. Numeric value to convert, will be converted to decimal.</param>
    ''' <returns>String.</returns>
    <Extension> Function ToScientific(value As Decimal) As String
        ' Four significant digits means 1234 gives "1.234e+03".
        Return ToScientific(value, 4)
    End Function
    Function ToScientific(value As String) As String
        ' CDec parses with the current culture and throws if the text is not numeric.
        Return ToScientific(CDec(value))
    End Function
    <Extension> _
    Function ToScientific(value As Integer) As String
        Return ToScientific(CDec(value))
    End Function
    <Extension> Function ToScientific(value As Decimal, precision As Integer) As String
        ' Precision counts significant digits including the leading one. The Case Else branch
        ' covers 5.
        If precision < 2 Or precision > 5 Then Throw New Exception("Precision must be between 2 and 5")
        Dim myS As String
        Select Case precision
            Case Is = 2
                myS = value.ToString("0.0e+00")
            Case Is = 3
                myS = value.ToString("0.00e+00")
            Case Is = 4
                myS = value.ToString("0.000e+00")
            Case Else
                myS = value.ToString("0.0000e+00")
        End Select
        Return myS
    End Function
    ''' <summary>
    ''' Safely returns the last character in a string, and will handle Nothing or empty string.
    ''' </summary>
    ''' <param name="s"></param>
    ''' <returns></returns>
    <Extension> Public Function LastOrEmpty(s As String) As String
        If String.IsNullOrEmpty(s) Then Return ""
        ' Takes the final Char. The input is non-empty here, so a character always exists.
        s = s.LastOrDefault
        If s Is Nothing Then s = ""
        Return s
    End Function
    ''' <summary>
    ''' Assuming a 'Name=Value' pair from CAP88 Ui, return Value
    ''' </summary>
    ''' <param name="s">String to be tested.</param>
    ''' <returns>Everything to the right of the equal 
    '''          or Nothing if invalid.</returns>
    <Extension()>
    Public Function ToUiSettingValue(ByVal s As String) As String
        ' A Nothing input throws at Contains. Only the first "=" splits, so "a=b=c" gives "b=c".
        If s.Contains("=") = False Then Return Nothing
        Return (s.Substring(s.IndexOf("=") + 1).Trim)
    End Function
    <Extension()>
    Public Function ToUiSettingName(ByVal s As String) As String
        ' Same split rule as the value: "a=b=c" gives "a".
        If s.Contains("=") = False Then Return Nothing
        Return (s.Substring(0, s.IndexOf("=")).Trim)
    End Function
    <Extension()>
    Public Function ToUiSetting(ByVal s As Object, settingName As String) As String
        If s Is Nothing Then Throw New Exception("UI Setting value cannot be null.")
        ' The name is checked but written untrimmed. A Nothing name throws at Trim.
        If settingName.Trim = "" Then Throw New Exception("UI Setting Name cannot be empty")
        Return settingName & "=" & s.ToString
    End Function
    <Extension>
    Public Function RoundArithmetic(d As Decimal, places As Integer) As Decimal
        ' 2.345 at 2 places gives 2.35, where the default banker's rounding would give 2.34.
        Return Decimal.Round(d, places, MidpointRounding.AwayFromZero)
    End Function
    ''' <summary>
    ''' Converts a camel case name such as 'NuclideId' into a label relatvie to the UI.
    ''' </summary>
    ''' <param name="propertyName"></param>
    ''' <returns></returns>
    <Extension> Public Function ToLabelFromPropertyName(propertyName As String) As String
        Dim myReturn As String = ""
        ' The zero-width lookahead splits before each capital without consuming it. "NuclideId"
        ' gives "", "Nuclide", "Id", and the empty first part is removed by Trim.
        Dim myPattern As String = "(?=[A-Z])"
        Dim myParts() As String = Regex.Split(propertyName, myPattern)
        For Each myPart As String In myParts
            myReturn += myPart & " "
        Next
        myReturn = myReturn.Trim
        ' The match is case-sensitive and drops only a trailing "Id" word. The second Trim removes
        ' the space left before it.
        If myReturn.EndsWith("Id") Then
            myReturn = myReturn.Substring(0, myReturn.Length - 2)
        End If
        Return myReturn.Trim
    End Function
    ''' <summary>
    ''' Convert a string 'T' or 'F' to Boolean. Also takes string representations
    ''' of True, False, Yes, and No.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <returns></returns>
    <Extension> Public Function ToBoolean(ByVal value As String) As Boolean
        ' Matching is exact and case-sensitive, so "t", "true", "yes" and Nothing all give False.
        ' "-1" is accepted as the integer form of True.
        Select Case value
            Case Is = "T", "True", "Y", "Yes", "1", "-1"
                Return True
            Case Else
                Return False
        End Select
    End Function
    ''' <summary>
    ''' Reads a decimal as the database files hold it: with the invariant culture, in plain or
    ''' exponent form.
    ''' </summary>
    <Extension> Public Function ToInvariantDecimal(ByVal value As String) As Decimal
        Return Decimal.Parse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
    End Function
    ''' <summary>
    ''' Returns the string equivalent of a Boolean value in various formats
    ''' </summary>
    ''' <param name="value">Boolean Value</param>
    ''' <param name="format">"TF", "YesNo" or "TrueFalse"; any other value gives "1" or "0"</param>
    ''' <returns></returns>
    <Extension> Public Function ToBooleanString(ByVal value As Boolean, ByVal format As String) As String
        Select Case format
            Case Is = "TF"
                Return IIf(value, "T", "F")
            Case Is = "YesNo"
                Return IIf(value, "Yes", "No")
            Case Is = "TrueFalse"
                Return IIf(value, "True", "False")
            Case Else
                Return IIf(value, "1", "0")
        End Select
    End Function
    ''' <summary>
    ''' Returns a fixed width string by truncting to length and right padding.
    ''' </summary>
    ''' <param name="value"></param>
    ''' <param name="totalLength"></param>
    ''' <returns></returns>
    <Extension> Public Function CutRight(value As String, totalLength As Integer) As String
        ' Cutting to totalLength - 1 keeps at least one trailing space. For example, "ABCDEFGH"
        ' with length 5 gives "ABCD ".
        If value.Length > totalLength - 1 Then
            value = value.Substring(0, totalLength - 1)
        End If
        Return value.PadRight(totalLength)
    End Function
    <Extension> Public Function ToBooleanString(ByVal value As Boolean) As String
        ' "10" is not a named format, so this gives "1" or "0".
        Return ToBooleanString(value, "10")
    End Function
    <Extension> Public Function ToElementName(ByVal value As String) As String
        ' Returns the trimmed text before the first "-", so "Cs-137" gives "Cs". Text without "-"
        ' throws.
        Return value.Substring(0, value.IndexOf("-")).Trim
    End Function
    ''' <summary>
    ''' Returns True if value is Checked And Enabled
    ''' </summary>
    ''' <param name="chkBox"></param>
    ''' <returns></returns>
    <Extension> Public Function CheckedAndEnabled(chkBox As CheckBox) As Boolean
        Return chkBox.Checked And chkBox.Enabled
    End Function

    <Extension> Public Function AppendNewLine(value As String) As String
        Return value & Environment.NewLine
    End Function


End Module
