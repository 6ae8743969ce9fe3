''' <summary>Números (corte e valor por extenso) e dígitos da inscrição estadual.</summary>
Public Class TextoENumerosTests

    <Fact>
    Public Sub Numeros_CortaEEscreveOValorPorExtenso()
        Dim cultura = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Try
            Assert.Equal(3.45, Numeros.TruncaValor(3.456, 2))
            Assert.Equal("DEZESSEIS REAIS", Numeros.Numero_Extenso("16"))
            Assert.Equal("CEM REAIS", Numeros.Numero_Extenso("100"))
            Assert.Equal("UM MIL E UM REAIS", Numeros.Numero_Extenso("1001"))
            Assert.StartsWith("TRÊS BILHÕES", Numeros.Numero_Extenso("3000000000"))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = cultura
        End Try
    End Sub

End Class
