Imports System.Reflection

''' <summary>
''' Builds the change lists the editors show: one line for each value that differs between the
''' edited object and the one it was loaded as, naming the property and its old and new value.
''' Nothing is added when nothing differs.
''' </summary>
Public Module CompareObjects

    ''' <summary>
    ''' Compares every public simple property (a value type or String; lists and other classes are
    ''' left to the caller). Each label is prefix.PropertyName, or the name alone with no prefix.
    ''' </summary>
    Public Sub CompareSimpleObjectProperties(ByRef result As String, ByVal newObj As Object, ByVal oldObj As Object, Optional ByVal prefix As String = "")
        For Each prop In newObj.GetType.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
            If prop.GetIndexParameters.Length > 0 OrElse Not prop.CanRead OrElse Not IsSimpleType(prop.PropertyType) Then Continue For
            Dim label = If(prefix = "", prop.Name, prefix & "." & prop.Name)
            ComparePropertyValues(result, prop.GetValue(newObj, Nothing), prop.GetValue(oldObj, Nothing), label)
        Next
    End Sub

    ''' <summary>
    ''' Compares the lists element by element in order; element i is labelled "label i" (1-based).
    ''' Class elements are compared by their simple properties.
    ''' </summary>
    ''' <param name="compareCount">Add a line when the two lists differ in length.</param>
    Public Sub CompareCollectionValues(ByRef result As String, ByVal newList As IEnumerable, ByVal oldList As IEnumerable, ByVal label As String,
                                       ByVal ignoreCase As Boolean, ByVal valueFormat As String, ByVal compareCount As Boolean)
        Dim newItems = newList.Cast(Of Object).ToList
        Dim oldItems = oldList.Cast(Of Object).ToList

        If compareCount AndAlso newItems.Count <> oldItems.Count Then
            result &= label & " count changed from " & oldItems.Count & " to " & newItems.Count & "." & Environment.NewLine
        End If

        For i As Integer = 0 To Math.Min(newItems.Count, oldItems.Count) - 1
            Dim itemLabel = label & " " & (i + 1)
            If newItems(i) IsNot Nothing AndAlso Not IsSimpleType(newItems(i).GetType) Then
                CompareSimpleObjectProperties(result, newItems(i), oldItems(i), itemLabel)
            Else
                ComparePropertyValues(result, newItems(i), oldItems(i), itemLabel)
            End If
        Next
    End Sub

    Public Sub ComparePropertyValues(ByRef result As String, ByVal newValue As Object, ByVal oldValue As Object, ByVal label As String)
        If Not AreEqual(newValue, oldValue) Then
            result &= label & " changed from '" & If(oldValue, "").ToString & "' to '" & If(newValue, "").ToString & "'." & Environment.NewLine
        End If
    End Sub

    Private Function IsSimpleType(ByVal type As Type) As Boolean
        Return type Is GetType(String) OrElse type.IsValueType
    End Function

    ''' <summary>
    ''' Text that is Nothing equals empty text; other values are compared with Equals.
    ''' </summary>
    Private Function AreEqual(ByVal newValue As Object, ByVal oldValue As Object) As Boolean
        If TypeOf newValue Is String OrElse TypeOf oldValue Is String Then
            Return String.Equals(If(TryCast(newValue, String), ""), If(TryCast(oldValue, String), ""))
        End If
        Return Object.Equals(newValue, oldValue)
    End Function

End Module
