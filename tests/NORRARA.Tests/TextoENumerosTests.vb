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

    <Fact>
    Public Sub Validacoes_InscricaoEstadualPeloDigito()
        ' MG: the first check digit of a sum that is a multiple of ten is 0.
        Assert.True(Validacoes.Verifica_InscEst("0623079000306", "MG"))
        ' SP: 110042490114 is valid; a wrong ninth digit is refused even with a last digit that fits it.
        Assert.True(Validacoes.Verifica_InscEst("110042490114", "SP"))
        Assert.False(Validacoes.Verifica_InscEst("110042495112", "SP"))
    End Sub

End Class
