Imports Zalrera.Logica

Public Class ExpressionEngineTests
    <Fact>
    Public Sub EvaluaUnaExpresion()
        Assert.Equal(14.0, New ExpressionEngine().EvaluateNumericExpression("2*(3+4)"))
    End Sub

    <Fact>
    Public Sub UnaExpresionMalEscritaDaLosErroresDelCompilador()
        ' The expression is left unclosed at "(3+". The exception message is expected to carry the
        ' Visual Basic compiler's error codes, which begin with BC.
        Dim Fallo = Assert.Throws(Of Exception)(Function() New ExpressionEngine().EvaluateNumericExpression("2*(3+"))

        Assert.Contains("BC", Fallo.Message)
    End Sub
End Class
