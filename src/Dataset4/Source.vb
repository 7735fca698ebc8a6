Imports Cap88Pc.Data4

Namespace Dataset4
    ''' <summary>
    ''' Holds a source's depth and height as Decimal values; the setters store any value as given,
    ''' with no range check.
    ''' </summary>
    Public Class Source

        Private _Depth As Decimal
        Public Property Depth As Decimal
            Get
                Return _Depth
            End Get
            Set(ByVal value As Decimal)
                _Depth = value
            End Set
        End Property

        Private _Height As Decimal
        Public Property Height As Decimal
            Get
                Return _Height
            End Get
            Set(ByVal value As Decimal)
                _Height = value
            End Set
        End Property

        ''' <summary>
        ''' New sources start at depth 1 and height 10.
        ''' </summary>
        Public Sub New()
            ' Goes through the property setters, so construction and later assignment share one
            ' path.
            Me.Depth = DefaultValues.Depth
            Me.Height = DefaultValues.Height
        End Sub

        ''' <summary>
        ''' Only its Shared ReadOnly values are read; they are fixed when the type initializes and
        ''' cannot be reassigned afterward.
        ''' </summary>
        Public Structure DefaultValues
            Public Shared ReadOnly Depth As Decimal = 1
            Public Shared ReadOnly Height As Decimal = 10
        End Structure

    End Class

End Namespace
