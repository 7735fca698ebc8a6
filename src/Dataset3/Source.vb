Namespace Dataset3
Public Class Source

#Region " Properties "
    ''' <summary>
    ''' Depth (Meters)
    ''' </summary>
    ''' <remarks>
    ''' Non-zero default value.
    ''' </remarks>
    Public Property Depth As Decimal = DefaultValues.Depth
    ''' <summary>
    ''' Height (Meters)
    ''' </summary>
    ''' <remarks>
    ''' Non-zero default value.
    ''' </remarks>
    Public Property Height As Decimal = DefaultValues.Height
#End Region

#Region " Data Members "
    ''' <summary>
    ''' Shared ReadOnly values give every new Source a non-zero start of depth 1 and height 10
    ''' meters without needing a constructor.
    ''' </summary>
    Public Structure DefaultValues
        Public Shared ReadOnly Depth As Decimal = 1
        Public Shared ReadOnly Height As Decimal = 10
    End Structure
#End Region
End Class
End Namespace
