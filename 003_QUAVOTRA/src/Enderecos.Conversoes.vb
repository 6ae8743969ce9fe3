''' <summary>
''' QUAVOTRA's Enderecos and 001's NORRARA.Enderecos are near twins (the same address record and
''' helpers). An address of either kind converts to the other here, field by
''' field, so an address read by 004's address helpers (EnderecoService.LoadEndereco, which keep
''' NORRARA.Enderecos.DadosEndereco) fills a QUAVOTRA address and the other way round.
''' </summary>
Partial Public NotInheritable Class Enderecos

    Partial Public Structure DadosEndereco

        Public Shared Widening Operator CType(ByVal Endereco As DadosEndereco) As NORRARA.Enderecos.DadosEndereco
            Return New NORRARA.Enderecos.DadosEndereco With {
                .Rua = Endereco.Rua, .Numero = Endereco.Numero, .Complemento = Endereco.Complemento,
                .Bairro = Endereco.Bairro, .Cidade = Endereco.Cidade, .CEP = Endereco.CEP, .UF = Endereco.UF,
                .Pais = Endereco.Pais, .Obs = Endereco.Obs, .CodigoIBGE = Endereco.CodigoIBGE}
        End Operator

        Public Shared Widening Operator CType(ByVal Endereco As NORRARA.Enderecos.DadosEndereco) As DadosEndereco
            Return New DadosEndereco With {
                .Rua = Endereco.Rua, .Numero = Endereco.Numero, .Complemento = Endereco.Complemento,
                .Bairro = Endereco.Bairro, .Cidade = Endereco.Cidade, .CEP = Endereco.CEP, .UF = Endereco.UF,
                .Pais = Endereco.Pais, .Obs = Endereco.Obs, .CodigoIBGE = Endereco.CodigoIBGE}
        End Operator

    End Structure

End Class
