Namespace Dataset4
''' <summary>
''' Food source percents.
''' </summary>
Public Class FoodSource

#Region " Properties "
    ''' <summary>
    ''' Fraction of home produced food consumed.
    ''' </summary>
    Public Property FractionHomeProduced As Decimal = Decimal.Zero
    ''' <summary>
    ''' Fraction of locally produced food consumed.
    ''' </summary>
    Public Property FractionAssessmentArea As Decimal = Decimal.Zero
    ''' <summary>
    ''' Fraction of imported food consumed.
    ''' </summary>
    Public Property FractionImported As Decimal = Decimal.Zero
#End Region

    ''' <summary>
    ''' Get the total fraction.
    ''' </summary>
    Public Function GetTotal()
        ' Sums the three shares as given, with nothing checking that each is non-negative or that
        ' they add to one, e.g. 0.5 + 0.3 + 0.2 = 1.0.
        Return FractionHomeProduced + FractionAssessmentArea + FractionImported
    End Function

End Class
End Namespace
