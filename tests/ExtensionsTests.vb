Public Class ExtensionsTests
    <Fact>
    Public Sub ElementNameIsTheTextBeforeTheDash()
        Assert.Equal("Ag", Cap88Pc.ToElementName("Ag-108"))
    End Sub
End Class
