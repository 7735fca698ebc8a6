Namespace Data4
''' <summary>
''' Derived classes implement ValidationRules by calling the Validate helpers below. Each validation
''' pass clears and refills one list held by the instance.
''' </summary>
Public MustInherit Class RuleViolations

    ''' <summary>
    ''' Member names also form the wording of ValidateEquality messages, so renaming a member
    ''' changes the text users see.
    ''' </summary>
    Protected Enum EqualityComparisonType
        EqualTo
        GreaterThan
        GreaterThanOrEqualTo
        LessThan
        LessThanOrEqualTo
    End Enum

    ''' <summary>
    ''' Collection of business rule violations.
    ''' </summary>
    Private _ruleViolations As New List(Of RuleViolation)


#Region "Abstract Methods"

    ''' <summary>
    ''' Defined in the method that inherits from this base abstract class, indicates which properties to validate.
    ''' </summary>
    ''' <remarks>Implemented in an inherited class that uses this base abstract class.</remarks>
    Protected MustOverride Sub ValidationRules()

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Prevent unwanted instances of this class.
    ''' </summary>
    Protected Sub New()
    End Sub

#End Region

#Region "GetRuleViolations (returns collection of Rule Violations)"

    ''' <summary>
    ''' If there are any rule violations then returns a collection of all Rule Violations.
    ''' </summary>
    Public Function GetRuleViolations() As List(Of RuleViolation)

        ' Clearing first means the list holds only violations from this pass. The caller gets the
        ' live list itself, so the next GetRuleViolations or IsValid call empties and refills it;
        ' copy it to keep a snapshot.
        _ruleViolations.Clear()
        ValidationRules()

        Return _ruleViolations

    End Function

    ''' <summary>
    ''' Returns a string comprised of all the rule violations.
    ''' </summary>
    ''' <returns>
    ''' Returns a string comprised of all the rule violations or an empty string.
    ''' </returns>
    Public Function GetRuleViolationsText() As String
        Dim violationText As String = ""

        ' This runs the rules again. Every message, including the last, ends with a newline, and
        ' the result is "" when nothing is broken.
        For Each rv As RuleViolation In GetRuleViolations()
            violationText &= rv.Message & Environment.NewLine
        Next

        Return violationText

    End Function

#End Region

#Region "IsValid (public method)"

    ''' <summary>
    ''' Validates all business rules and returns True if all of the rules pass.
    ''' </summary>
    ''' <returns>Returns True if the values pass validation, otherwise returns False.</returns>
    Public Function IsValid() As Boolean

        ' This re-runs all rules the same way GetRuleViolations does, replacing any list handed
        ' out earlier.
        Me._ruleViolations.Clear()

        Me.ValidationRules()

        Return Me._ruleViolations.Count = 0

    End Function

#End Region

#Region "AddViolation (protected methods)"

    ''' <summary>
    ''' Adds new Rule Violations to the collection based on Property Name.
    ''' </summary>
    Protected Sub AddViolation(ByVal propertyName As String, ByVal message As String)

        Me._ruleViolations.Add(New RuleViolation(propertyName, message))

    End Sub

#End Region

#Region "IsValueEmpty (protected function)"

    Protected Function IsValueEmpty(Of T)(ByVal value As T) As Boolean

        Dim isEmpty As Boolean

        ' Nothing is always empty. Value types, strings and dates count as empty when their
        ' trimmed text is blank, so "  " is empty but 0 is not because its text is "0". Any other
        ' non-null object is never empty.
        If value Is Nothing Then
            isEmpty = True
        ElseIf (value.GetType.IsValueType = True Or TypeOf (value) Is String Or TypeOf (value) Is DateTime) AndAlso value.ToString.Trim = "" Then
            isEmpty = True
        Else
            isEmpty = False
        End If

        Return isEmpty

    End Function

#End Region

#Region "IsValueInRange (protected methods)"

    ''' <summary>
    ''' Validates whether or not the value is within the set range.
    ''' </summary>
    ''' <returns>True for the value submitted is within the range provided, otherwise returns False.</returns>
    Protected Function IsValueInRange(ByVal value As Object, ByVal fromValue As Object, ByVal toValue As Object) As Boolean

        ' Only base types are compared. Integer and Decimal both derive from ValueType, so mixing
        ' them passes, while a String against an Integer throws. A value of Nothing throws here
        ' before any comparison.
        If value.GetType.BaseType IsNot fromValue.GetType.BaseType Or value.GetType.BaseType IsNot toValue.GetType.BaseType Then
            Throw New Exception("Error validing range. All arguments must be of the same type")
        End If

        Dim isInRange As Boolean

        Try
            ' The Object operands are compared late-bound and both bounds are inclusive: 1 to 10
            ' accepts 1 and 10. A comparison that fails is logged and treated as out of range, so
            ' ValidateRange records a violation instead of throwing.
            isInRange = (value >= fromValue And value <= toValue)
        Catch ex As Exception
            WriteToLog("Error IsValueInRange. " & ex.Message, Nothing)
            isInRange = False
        End Try

        Return isInRange

    End Function

#End Region

#Region "Validate (protected methods)"

    ''' <summary>
    ''' Evaluates the submiteed value and if the value is empty, adds a rule violation.
    ''' </summary>
    Protected Sub ValidateRequired(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As Object, ByVal invalidValue As Object)

        ' Nothing and "" are swapped for invalidValue so they count as missing. Whitespace is not
        ' trimmed, so " " passes.
        If String.IsNullOrEmpty(value) = True Then
            value = invalidValue
        End If

        ' The check compares text. With invalidValue 0, a value of 0 gives "0" = "0" and is
        ' reported as required.
        If value.ToString = invalidValue.ToString Then AddViolation(propertyName, propertyLabel & " is required")

    End Sub

    ''' <summary>
    ''' Evaluates the submiteed value and if the value is empty, adds a rule violation.
    ''' </summary>
    Protected Sub ValidateRequired(ByVal propertyName As String, ByVal value As Object, ByVal invalidValue As Object)

        ValidateRequired(propertyName, propertyName.ToLabelFromPropertyName, value, invalidValue)

    End Sub

    ''' <summary>
    ''' Evaluates whether or not the submiteed value is empty and if so, adds a rule violation.
    ''' </summary>
    Protected Sub ValidateRequired(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As Object)

        ValidateRequired(propertyName, propertyLabel, value, "")

    End Sub

    ''' <summary>
    ''' Evaluates whether or not the submiteed value is empty and if so, adds a rule violation.
    ''' </summary>
    Protected Sub ValidateRequired(ByVal propertyName As String, ByVal value As Object)

        ValidateRequired(propertyName, propertyName.ToLabelFromPropertyName, value, "")

    End Sub

    ''' <summary>
    ''' Validates that the value returned is within the accepted range.
    ''' </summary>
    Protected Sub ValidateRange(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As Object, ByVal fromValue As Object, ByVal toValue As Object)
        If Not IsValueInRange(value, fromValue, toValue) Then
            AddViolation(propertyName, propertyLabel & " must be from " & fromValue.ToString & " to " & toValue.ToString & ".")
        End If
    End Sub

    ''' <summary>
    ''' Validates that the value returned is within the accepted range.
    ''' </summary>
    Protected Sub ValidateRange(ByVal propertyName As String, ByVal value As Object, ByVal fromValue As Object, ByVal toValue As Object)
        ValidateRange(propertyName, propertyName.ToLabelFromPropertyName, value, fromValue, toValue)
    End Sub

    ''' <summary>
    ''' Validates the length of the submiteed value. Adds a rule violation if not between the supplied lengths.
    ''' </summary>
    Protected Sub ValidateLength(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As String, ByVal minLength As Integer, ByVal maxLength As Integer)
        ' Both limits are inclusive. The value must not be Nothing because Length is read
        ' directly.
        If value.Length > maxLength Or value.Length < minLength Then
            AddViolation(propertyName, propertyLabel & " must be between " & minLength & " and " & maxLength & " characters long.")
        End If
    End Sub

    ''' <summary>
    ''' Validates the length of the submiteed value. Adds a rule violation if not between the supplied lengths.
    ''' </summary>
    Protected Sub ValidateLength(ByVal propertyName As String, ByVal value As String, ByVal minLength As Integer, ByVal maxLength As Integer)
        ValidateLength(propertyName, propertyName.ToLabelFromPropertyName, value, minLength, maxLength)
    End Sub

    ''' <summary>
    ''' Validates the maximum length of the submiteed value. Adds a rule violation if greaterthan supplied maximum length.
    ''' </summary>
    Protected Sub ValidateMaxLength(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As String, ByVal maxLength As Integer)
        If value.Length > maxLength Then
            AddViolation(propertyName, propertyLabel & " cannot exceed " & maxLength & " characters.")
        End If
    End Sub

    ''' <summary>
    ''' Validates the maximum length of the submiteed value. Adds a rule violation if greaterthan supplied maximum length.
    ''' </summary>
    Protected Sub ValidateMaxLength(ByVal propertyName As String, ByVal value As String, ByVal maxLength As Integer)
        ValidateMaxLength(propertyName, propertyName.ToLabelFromPropertyName, value, maxLength)
    End Sub

    ''' <summary>
    ''' Validates the fixed length of the submiteed value. Adds a rule violation if not fixed length.
    ''' </summary>
    Protected Sub ValidateFixedLength(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As String, ByVal fixedLength As Integer)
        If value.Length <> fixedLength Then
            AddViolation(propertyName, propertyLabel & " must be " & fixedLength & " characters long.")
        End If
    End Sub

    ''' <summary>
    ''' Validates the fixed length of the submiteed value. Adds a rule violation if not fixed length.
    ''' </summary>
    Protected Sub ValidateFixedLength(ByVal propertyName As String, ByVal value As String, ByVal fixedLength As Integer)
        ValidateFixedLength(propertyName, propertyName.ToLabelFromPropertyName, value, fixedLength)
    End Sub

    ''' <summary>
    ''' Validates the equality of the submiteed value based on the condition tested.
    ''' </summary>
    Protected Sub ValidateEquality(ByVal propertyName As String, ByVal propertyLabel As String, ByVal value As Object, ByVal comparisonType As EqualityComparisonType, ByVal comparisonValue As Object)
        Dim comparisonText As String = ""
        ' Starting at False means a comparison type outside the cases below is reported as a
        ' violation.
        Dim validEquality As Boolean = False

        Try
            Select Case comparisonType
                Case RuleViolations.EqualityComparisonType.EqualTo
                    validEquality = value = comparisonValue
                Case RuleViolations.EqualityComparisonType.GreaterThan
                    validEquality = value > comparisonValue
                Case RuleViolations.EqualityComparisonType.GreaterThanOrEqualTo
                    validEquality = value >= comparisonValue
                Case RuleViolations.EqualityComparisonType.LessThan
                    validEquality = value < comparisonValue
                Case RuleViolations.EqualityComparisonType.LessThanOrEqualTo
                    validEquality = value <= comparisonValue
            End Select
        Catch ex As Exception
            ' Unlike IsValueInRange, a failed comparison throws rather than adding a violation,
            ' and the original exception is not kept.
            Throw New Exception("Error: unable to compare values for equality.  Are they allowed types?")
        End Try

        If Not validEquality Then
            ' The wording comes from the enum member name. It goes through the same label
            ' conversion used for property names and is then lowercased.
            comparisonText = System.Enum.GetName(GetType(EqualityComparisonType), comparisonType).ToLabelFromPropertyName()
            comparisonText = propertyLabel & " must be " & comparisonText.ToLower() & " " & comparisonValue.ToString()
            AddViolation(propertyName, comparisonText)
        End If
    End Sub

    ''' <summary>
    ''' Validates the equality of the submiteed value based on the condition tested.
    ''' </summary>
    Protected Sub ValidateEquality(ByVal propertyName As String, ByVal value As Object, ByVal comparisonType As EqualityComparisonType, ByVal comparisonValue As Object)
        ValidateEquality(propertyName, propertyName.ToLabelFromPropertyName(), value, comparisonType, comparisonValue)
    End Sub

#End Region

End Class
End Namespace
