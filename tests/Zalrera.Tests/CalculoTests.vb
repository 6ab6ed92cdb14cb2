Public Class CalculoTests
    <Fact>
    Public Sub Prueba()
        Assert.Equal(2, 1 + 1)
    End Sub
End Class
